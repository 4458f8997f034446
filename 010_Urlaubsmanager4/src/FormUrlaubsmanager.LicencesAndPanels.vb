' Partial part of the main ribbon form that handles license storage, Exchange public-folder
' lookups, moving panels between the main layout and pop-up windows, timeline refreshes after
' organisational changes, and the user photo. License data is stored as zip archives, either as
' blobs in the License table or as a local file. The stored route unzips and decrypts with
' Cryptor. The local-file route first checks an RSA signature against a key shipped in the same
' archive. Several handlers share the central layout tlpCalendarControl and the side panels
' esplOrganisation and esplCurrentEntries, swapping which control owns that space. The
' organisation handlers always reload the authorised units first, so that the timeline and tree
' rebuilds that follow see the new permissions.
Imports EvroLor
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.Controls
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.DotNetBar
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Text
Imports System.IO
Imports System.Net.Mail
Imports EvroLor.Common
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.ComponentModel
Imports EvroLor.UM4Exceptions
Imports Microsoft.Exchange.WebServices.Data
Imports QuavaTor.Businnes
Imports System.Data.SqlClient
Imports System.Configuration
Imports ExceptionReporter.WinForms
Imports DynamicReports
Imports ReportHelpers
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel
Imports EvrolorRSAEncryption
Imports System.Windows.Threading


Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


#Region "License"

    ''' <summary>
    ''' Returns True only when the DELETE ran without an exception. Any failure is shown in a
    ''' message box and returns False.
    ''' </summary>
    Public Function DeleteLicense() As Boolean

        Dim deleted As Boolean = False

        Try

            Dim statement As String = "DELETE FROM License"

            Dim connString As String = String.Empty

            ' Opens the executable's own config file (ConfigurationUserLevel.None), not the
            ' per-user settings, so the connection string used is the one deployed with the
            ' program.
            Dim connFile As ConnectionStringsSection = CType(ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).GetSection("connectionStrings"), ConnectionStringsSection)

            Dim crypter As New Cryptor

            If connFile.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") IsNot Nothing Then

                connString = connFile.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString

            End If

            ' A plain connection string is recognised by its case-sensitive "Data Source" prefix.
            ' Any other value is taken to be encrypted and passed through Cryptor.Decrypt.
            If Not connString.StartsWith("Data Source") Then
                connString = crypter.Decrypt(connString)
            End If

            Dim con As New SqlConnection(connString)
            Dim cmd As New SqlCommand(statement, con)
            con.Open()
            ' The statement has no WHERE clause, so every row of License is removed.
            cmd.ExecuteNonQuery()
            con.Close()

            deleted = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            deleted = False
        End Try

        Return deleted

    End Function

    ''' <summary>
    ''' Reads the licData blob of every License row, treating each blob as a zip archive. Each row's
    ''' decrypted text overwrites result, so with several rows only the last one with content is
    ''' returned. On an error the message is shown and whatever result held so far is returned,
    ''' which may be empty.
    ''' </summary>
    Public Shared Function DownloadLicAsString() As String

        Dim result As String = String.Empty

        Try

            Dim statement As String = "SELECT licData FROM License"

            Dim connString As String = String.Empty

            Dim connFile As ConnectionStringsSection = CType(ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).GetSection("connectionStrings"), ConnectionStringsSection)

            Dim crypter As New Cryptor

            If connFile.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") IsNot Nothing Then

                connString = connFile.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString

            End If

            If Not connString.StartsWith("Data Source") Then
                connString = crypter.Decrypt(connString)
            End If

            Dim con As New SqlConnection(connString)
            Dim cmd As New SqlCommand(statement, con)
            con.Open()
            Dim myReader As SqlDataReader = cmd.ExecuteReader()
            While (myReader.Read())
                ' DirectCast needs the column to hold a byte array; a DBNull value throws
                ' InvalidCastException, which ends in the Catch.
                Dim bytes As Byte() = DirectCast(myReader("licData"), Byte())
                Dim iStream As New MemoryStream(bytes)
                Dim fOutputStream As New MemoryStream
                Dim fZipStream As New ZipInputStream(DirectCast(iStream, Stream))
                Dim fEntry As ZipEntry = fZipStream.GetNextEntry()
                While fEntry IsNot Nothing
                    Dim name As String = fEntry.Name
                    ' In VB the bound is the upper index, so this buffer has 4097 elements rather
                    ' than 4096.
                    Dim fbuf As Byte() = New Byte(4096) {}
                    ' Matching uses Contains, not equality, so any entry whose name includes
                    ' "lic.mu" is copied. Several matching entries are appended into the same
                    ' output stream in archive order.
                    If name.Contains("lic.mu") Then
                        StreamUtils.Copy(fZipStream, fOutputStream, fbuf)
                    End If
                    fEntry = fZipStream.GetNextEntry()
                End While
                Dim lictext As String = String.Empty
                ' Rewinding is required; after the copies the position sits at the end, and
                ' ReadToEnd would return an empty string.
                fOutputStream.Position = 0
                ' ASCII decoding turns any byte above 127 into '?'.
                Dim fReaderFrom As New StreamReader(DirectCast(fOutputStream, Stream), Encoding.ASCII)

                lictext = fReaderFrom.ReadToEnd()

                fReaderFrom.Close()

                ' Decryption is skipped when no matching entry produced text, leaving result
                ' unchanged for this row.
                If lictext IsNot String.Empty Then

                    result = crypter.Decrypt(lictext)

                End If

            End While
            myReader.Close()
            con.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Extracts three fixed entries from a local zip file: "lic.mu" (license text), "lpk.xu"
    ''' (public key) and "lsv.mu" (signature). It verifies the signature over the license text and
    ''' decrypts only after that succeeds. A failed copy or a bad signature shows a message and
    ''' returns Nothing. Calls outside the Try blocks, such as opening the file, are not caught here
    ''' and reach the caller.
    ''' </summary>
    Public Shared Function ReadLicFile(filename As String) As String

        Dim licStream As FileStream = File.OpenRead(filename)
        Dim zip As New ZipFile(licStream)

        ' This buffer has exactly 4096 elements and is reused for all three copies.
        Dim buffer As Byte() = New Byte(4096 - 1) {}

        '' Extract a file.
        Dim entry As ZipEntry = zip.GetEntry("lic.mu")
        Dim licecODEData As New MemoryStream()
        Dim licencedData As Stream = zip.GetInputStream(entry)
        Try
            StreamUtils.Copy(licencedData, licecODEData, buffer)
        Catch ex As Exception
            licecODEData.Dispose()
            licencedData.Dispose()
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
        ' Rewinding is needed before reading, as in the other two extractions below.
        licecODEData.Seek(0, SeekOrigin.Begin)
        ' The StreamReader uses its default UTF-8 decoding, unlike the ASCII reader in
        ' DownloadLicAsString.
        Dim licence As String = New StreamReader(licecODEData).ReadToEnd()
        licecODEData.Dispose()

        '' Extract the string info.
        entry = zip.GetEntry("lpk.xu")
        Dim publicKeyData As New MemoryStream()
        Dim publicKey As Stream = zip.GetInputStream(entry)
        Try
            StreamUtils.Copy(publicKey, publicKeyData, buffer)
        Catch ex As Exception
            publicKeyData.Dispose()
            publicKey.Dispose()
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
        publicKeyData.Seek(0, SeekOrigin.Begin)
        Dim pubKey As String = New StreamReader(publicKeyData).ReadToEnd()
        publicKeyData.Dispose()

        '' Extract the string info.
        entry = zip.GetEntry("lsv.mu")
        Dim signedData As New MemoryStream()
        Dim signature As Stream = zip.GetInputStream(entry)
        Try
            StreamUtils.Copy(signature, signedData, buffer)
        Catch ex As Exception
            signedData.Dispose()
            signature.Dispose()
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
        signedData.Seek(0, SeekOrigin.Begin)
        Dim signStr As String = New StreamReader(signedData).ReadToEnd()
        signedData.Dispose()

        ' The verifier is built from the key found in the same archive as the license and
        ' signature.
        Dim veri As New EvrolorRSAVerifier(pubKey)

        If Not veri.VerifyText(licence, signStr) Then
            MessageBox.Show("FEHLERHAFTE SIGNATUR ODER LIZENZ")
            Return Nothing
        End If

        Dim enc As New Cryptor

        ' The text that is decrypted is the same text that was verified, so the signature covers
        ' the encrypted form of the license.
        Dim liclicence As String = enc.Decrypt(licence)

        licStream.Dispose()

        Return liclicence

    End Function

    ''' <summary>
    ''' Returns True whenever File.Delete does not throw. A file that does not exist in an existing
    ''' directory therefore also gives True. Errors are swallowed without a message, unlike the
    ''' other license methods.
    ''' </summary>
    Public Shared Function DeleteLocalLicFile(filename As String) As Boolean

        Dim deleted As Boolean = False

        Try
            File.Delete(filename)
            deleted = True

        Catch ex As Exception
            deleted = False
        End Try

        Return deleted

    End Function

#End Region


    Private Sub FormUrlaubsmanager_KeyUp(sender As Object, e As KeyEventArgs)

        ' F11 reuses the fullscreen button's click handler, passing Nothing for both arguments.
        If e.KeyCode = Keys.F11 Then biFullscreen_Click(Nothing, Nothing)

    End Sub

#Region "Exvhange"

    ''' <summary>
    ''' Collects every public folder depth-first and keeps only those whose FolderClass is
    ''' "IPF.Appointment", i.e. calendar folders. FolderView(Int32.MaxValue) requests all children
    ''' in one page. ExchangeFolderList is passed where a List(Of Folder) is expected, so it has
    ''' List semantics here. An error at the root level is not caught and reaches the caller.
    ''' </summary>
    Public Function GetPublicFolders(ByVal service As ExchangeService) As ExchangeFolderList
        Dim total As New ExchangeFolderList

        Dim folderView As New FolderView(Int32.MaxValue)

        Dim findResults As FindFoldersResults = service.FindFolders(WellKnownFolderName.PublicFoldersRoot, folderView)

        For Each f As Folder In findResults
            total.Add(f)
            GetPublicSubFolders(service, f.Id, total)
        Next

        Dim publicAppointments As New ExchangeFolderList

        publicAppointments.AddRange(total.FindAll(Function(fd As Folder) fd.FolderClass = "IPF.Appointment"))

        Return publicAppointments

    End Function

    ''' <summary>
    ''' Each level's results are added before recursing into them, so a parent always precedes its
    ''' children in the list. A ServiceResponseException for one folder is swallowed: that folder's
    ''' subtree adds nothing, and its siblings are still walked.
    ''' </summary>
    Private Sub GetPublicSubFolders(ByVal service As ExchangeService, ByVal parentFolderID As FolderId, ByVal completeListOfFolderIDs As List(Of Folder))

        Dim view As New FolderView(Int32.MaxValue)

        Try

            Dim findResults As FindFoldersResults = service.FindFolders(parentFolderID, view)

            completeListOfFolderIDs.AddRange(findResults)

            For Each subFolder As Folder In findResults
                GetPublicSubFolders(service, subFolder.Id, completeListOfFolderIDs)
            Next

        Catch ex As ServiceResponseException
        End Try

    End Sub

    ''' <summary>
    ''' Converts an EWS folder ID to the hex entry format through _exService, which must already be
    ''' connected. The CType throws if ConvertId returns anything other than an
    ''' AlternatePublicFolderId.
    ''' </summary>
    Public Function EwsIDToHexID(id As String) As String

        Dim result As String = String.Empty

        Dim fID As AlternatePublicFolderId = New AlternatePublicFolderId()
        fID.Format = IdFormat.EwsId
        fID.FolderId = id

        fID = CType(_exService.ConvertId(fID, IdFormat.HexEntryId), AlternatePublicFolderId)

        Return fID.FolderId

    End Function

    ''' <summary>
    ''' Inverse of EwsIDToHexID: converts a hex entry ID back to an EWS ID, with the same dependency
    ''' on _exService.
    ''' </summary>
    Public Function HexIDToEwsID(id As String) As String

        Dim result As String = String.Empty

        Dim fID As AlternatePublicFolderId = New AlternatePublicFolderId()
        fID.Format = IdFormat.HexEntryId
        fID.FolderId = id

        fID = CType(_exService.ConvertId(fID, IdFormat.EwsId), AlternatePublicFolderId)

        Return fID.FolderId

    End Function


#End Region


#Region "Pop Out/In"


    ''' <summary>
    ''' Docks the panel into the central area in place of whatever was there, and hides both side
    ''' panels. Adding the control here also removes it from the pop-up form that held it, since a
    ''' WinForms control has only one parent. The panel stays hidden while it is re-parented and
    ''' while ButtonsChecked runs, and is shown last.
    ''' </summary>
    Private Sub PopInPanel(pPanel As IPopUpAblePanel)

        Me.Cursor = Cursors.WaitCursor

        ' Opened = False marks the panel as docked before ButtonsChecked reads the state.
        pPanel.Opened = False

        Me.tlpCalendarControl.Controls.Clear()

        Me.esplOrganisation.Expanded = False
        Me.esplOrganisation.Visible = False

        Me.esplCurrentEntries.Expanded = False
        Me.esplCurrentEntries.Visible = False

        CType(pPanel, UserControl).Visible = False

        Me.tlpCalendarControl.Controls.Add(CType(pPanel, Control))

        ButtonsChecked()

        Me.Cursor = Cursors.Default

        CType(pPanel, UserControl).Visible = True

    End Sub


    ''' <summary>
    ''' Reverses PopInPanel: the timeline gets the central area back, the side panels are
    ''' re-expanded, and the panel moves into a new FormPanelPopUp sized to the panel.
    ''' </summary>
    Private Sub PopOutPanel(pPanel As IPopUpAblePanel)

        Me.Cursor = Cursors.WaitCursor

        Me.esplCurrentEntries.Visible = False
        Me.esplOrganisation.Visible = False

        Me.tlpCalendarControl.Controls.Clear()

        tlpCalendarControl.Controls.Add(Me.timeLineMain)

        Me.esplOrganisation.Expanded = True
        Me.esplOrganisation.Visible = True

        Me.esplCurrentEntries.Expanded = True
        Me.esplCurrentEntries.Visible = True

        CType(pPanel, UserControl).Visible = False

        ' Opened is set before the move, so ButtonsChecked sees the popped-out state.
        pPanel.Opened = True

        ' A new pop-up form is created on every pop-out and is not kept in a field.
        Dim pp As New FormPanelPopUp
        pp.Size = CType(pPanel, UserControl).Size
        ' Shown before the panel moves in, so that the panel's existing window moves with it.
        pp.Show()
        pp.Controls.Add(CType(pPanel, Control))

        CType(pPanel, UserControl).Visible = True

        ButtonsChecked()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves dtlpOrgUserInfo into a new FormOrgviewPopUp stored in frmOrgView and swaps the
    ''' visibility of the two pop buttons. frmOrgView must be a WithEvents field for its FormClosing
    ''' handler below to fire.
    ''' </summary>
    Private Sub btnPopUpOut_Click(sender As Object, e As EventArgs) Handles btnPopUpOut.Click

        Me.esplOrganisation.Expanded = False
        Me.esplOrganisation.Visible = False

        Me.btnPopUpOut.Visible = False

        Me.btnPopUpIn.Visible = True

        frmOrgView = New FormOrgviewPopUp
        frmOrgView.Controls.Add(Me.dtlpOrgUserInfo)

        frmOrgView.Show()

    End Sub

    Private Sub btnPopUpIn_Click(sender As Object, e As EventArgs) Handles btnPopUpIn.Click
        ' The control is moved back before Close. A form closed after Show disposes its child
        ' controls, so closing first would dispose dtlpOrgUserInfo.
        Me.pnlOrganisation.Controls.Add(dtlpOrgUserInfo)
        Me.btnPopUpOut.Visible = True
        Me.btnPopUpIn.Visible = False
        Me.esplOrganisation.Expanded = True
        Me.esplOrganisation.Visible = True
        frmOrgView.Close()

    End Sub

    ''' <summary>
    ''' Also covers the user closing the pop-up window directly. FormClosing runs before disposal,
    ''' so the control can still be rescued. The Contains check skips re-adding when
    ''' btnPopUpIn_Click has already moved it back.
    ''' </summary>
    Private Sub frmOrgView_FormClosing(sender As Object, e As EventArgs) Handles frmOrgView.FormClosing
        If Not Me.pnlOrganisation.Controls.Contains(dtlpOrgUserInfo) Then Me.pnlOrganisation.Controls.Add(dtlpOrgUserInfo)
        Me.btnPopUpOut.Visible = True
        Me.btnPopUpIn.Visible = False
        Me.esplOrganisation.Expanded = True
        Me.esplOrganisation.Visible = True
    End Sub

#End Region

    Private Sub FormUrlaubsmanager_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Minimising saves the timeline's first visible cell, and any other resize restores it.
        ' For example, restoring from minimised scrolls back to where the user was.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.timeLineMain.SaveFirstDisplayedCell()
        Else
            Me.timeLineMain.LoadFirstDisplayedCell()
        End If
        ' Update forces an immediate repaint after the restore.
        Me.Update()
    End Sub

    Private Sub btnChangePassword_Click(sender As Object, e As EventArgs) Handles btnChangePassword.Click
        Dim frmNewPw As New FormChangeOwnPassword
        frmNewPw.ShowDialog()
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim frmUpdate As New FormUpdateControlNew
        frmUpdate.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the entry overview in substitution mode for the first selected user (if any) and for
    ''' the year of the timeline's start date.
    ''' </summary>
    Private Sub btnSubstituteAppointments_Click(sender As Object, e As EventArgs) Handles btnSubstituteAppointments.Click
        Dim frm As New FormEntryOverview
        If Me.timeLineMain.SelectedUsers.Count > 0 Then
            frm.User = Me.timeLineMain.SelectedUsers(0)
        End If
        frm.Text = My.Resources.WORD_EntryOverView
        frm.Year = Me.timeLineMain.StartDate.Year

        frm.ShowSubstitutions = True

        ' Edits made in the dialog reach CalendarEntryChanged while the dialog is still open.
        AddHandler frm.EntriesChanged, AddressOf CalendarEntryChanged

        frm.ShowDialog()
    End Sub

    Private Sub biHome_Click(sender As Object, e As EventArgs) Handles biHome.Click

        ' Acts only when the timeline is not already in the central area. The user editor closes
        ' itself if it is shown; otherwise the global settings view is closed.
        If Not Me.tlpCalendarControl.Controls.Contains(Me.timeLineMain) Then
            If Me.tlpCalendarControl.Controls.Contains(Me.eUser) Then
                eUser.CloseThis()
            Else
                GlobalSettingsClose(False, False, False)
            End If
        End If

    End Sub
    Private Sub btnAuth_Click(sender As Object, e As EventArgs) Handles btnAuth.Click
        Dim frm As New FormLoginConfig

        AddHandler frm.Saved, AddressOf LoginSettingsSaved

        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Standalone login mode disables user switching, and any other mode enables it.
    ''' </summary>
    Private Sub LoginSettingsSaved(standaloneEnabled As Boolean)
        Me.btnSwitchUser.Enabled = Not standaloneEnabled
    End Sub


    ''' <summary>
    ''' After a unit is edited, its rows and its users' rows leave the timeline, and the timeline is
    ''' reloaded for the current date range, so only users still permitted come back.
    ''' </summary>
    Private Sub pnlOrganisationTreeview_UnitEdited(unit As OrganisationalUnit) Handles pnlOrganisationTreeview.UnitEdited

        Program.UM4.LoadAuthOrgUnits()

        Me.timeLineMain.OrgUnits.RemoveAll(Function(ou) ou.ID = unit.ID)

        Me.timeLineMain.removeOrgUnitRows(unit)

        ' Entfernt Nutzer welche aufgrund der geänderten Unit-Berechtigung nicht mehr angezeigt werden sollen

        For Each u As AbsenceUser In Me.timeLineMain.Users.FindAll(Function(r) r.OrgUnit.ID = unit.ID).Distinct(New UserIdEqualsComparer)

            Me.timeLineMain.Users.Remove(u)

            Me.timeLineMain.removeUserRows(u)

        Next

        UpdateTimeLine(Me.timeLineMain.StartDate, Me.timeLineMain.EndDate, False, True)

        Me.timeLineMain.FullReload()

        Me.pnlEmployeeInformation.RefreshInformation()

    End Sub

    ''' <summary>
    ''' Same removal as UnitEdited, but without reloading the timeline; only the employee panel is
    ''' refreshed.
    ''' </summary>
    Private Sub pnlOrganisationTreeview_UnitDeleted(unit As OrganisationalUnit) Handles pnlOrganisationTreeview.UnitDeleted

        Program.UM4.LoadAuthOrgUnits()

        Me.timeLineMain.OrgUnits.RemoveAll(Function(ou) ou.ID = unit.ID)

        Me.timeLineMain.removeOrgUnitRows(unit)

        ' Entfernt Nutzer welche aufgrund der geänderten Unit-Berechtigung nicht mehr angezeigt werden sollen

        For Each u As AbsenceUser In Me.timeLineMain.Users.FindAll(Function(r) r.OrgUnit.ID = unit.ID).Distinct(New UserIdEqualsComparer).ToList

            Me.timeLineMain.Users.Remove(u)

            Me.timeLineMain.removeUserRows(u)

        Next

        Me.pnlEmployeeInformation.RefreshInformation()

    End Sub

    ''' <summary>
    ''' Rebuilds the organisation tree while keeping the user's checked units. The checked set is
    ''' captured before ReloadOrganisationalUnits and re-applied without triggering an automatic
    ''' timeline refresh.
    ''' </summary>
    Private Sub ReloadRootName()

        Program.UM4.LoadAuthOrgUnits()

        BuildOrganisationTree()

        Dim unitList As OrganisationalUnitList = Me.pnlOrganisationTreeview.CheckedUnits

        Me.pnlOrganisationTreeview.ReloadOrganisationalUnits()

        ' Nothing entries map to ID 0; for example, checked units [Nothing, unit 5] become the ID
        ' list [0, 5].
        Me.pnlOrganisationTreeview.CheckUnitsWithoutAutoRefresh(unitList.Select(Function(ou) If(ou Is Nothing, 0, ou.ID)).ToList)

        Me.timeLineMain.ReloadRootName()

        Me.pnlEmployeeInformation.RefreshInformation()

    End Sub


    ''' <summary>
    ''' Combines the tree rebuild of ReloadRootName with the unit and user removal of the UnitEdited
    ''' handler, then reloads the timeline.
    ''' </summary>
    Private Sub UnitChanged(unit As OrganisationalUnit)

        Program.UM4.LoadAuthOrgUnits()

        BuildOrganisationTree()

        Dim unitList As OrganisationalUnitList = Me.pnlOrganisationTreeview.CheckedUnits

        Me.pnlOrganisationTreeview.ReloadOrganisationalUnits()

        Me.pnlOrganisationTreeview.CheckUnitsWithoutAutoRefresh(unitList.Select(Function(ou) If(ou Is Nothing, 0, ou.ID)).ToList)

        ' Entfernt Nutzer welche aufgrund der geänderten Unit-Berechtigung nicht mehr angezeigt werden sollen

        Me.timeLineMain.OrgUnits.RemoveAll(Function(ou) ou.ID = unit.ID)

        Me.timeLineMain.removeOrgUnitRows(unit)

        For Each u As AbsenceUser In Me.timeLineMain.Users.FindAll(Function(r) r.OrgUnit.ID = unit.ID).Distinct(New UserIdEqualsComparer).ToList

            Me.timeLineMain.Users.Remove(u)

            Me.timeLineMain.removeUserRows(u)

        Next

        UpdateTimeLine(Me.timeLineMain.StartDate, Me.timeLineMain.EndDate, False, True)

        Me.timeLineMain.FullReload()

        Me.pnlEmployeeInformation.RefreshInformation()

    End Sub


    Private Sub pnlEmployeeInformation_EntriesEdited(calentries As CalendarEntryList) Handles pnlEmployeeInformation.EntriesEdited

        CalendarEntryChanged(calentries)

    End Sub

    Private Sub pnlEmployeeInformation_UserEdited(e As UserManagement.User) Handles pnlEmployeeInformation.UserEdited
        UserSaved(e)
    End Sub


    ''' <summary>
    ''' The photo is shown only when PICTURE_DO_NOT_SHOW is exactly "0"; an empty or any other value
    ''' hides the box. A user-defined photo takes precedence over the common one. If neither mode is
    ''' enabled, the box stays visible but empty.
    ''' </summary>
    Private Sub LoadPhoto()

        Me.pbPhoto.BackgroundImage = Nothing

        If Program.UM4.GetGlobalParameter("PICTURE_DO_NOT_SHOW") Is String.Empty Then

            Me.pbPhoto.Visible = False

            Exit Sub

        End If

        If Not Program.UM4.GetGlobalParameter("PICTURE_DO_NOT_SHOW") = "0" Then Me.pbPhoto.Visible = False : Exit Sub

        Me.pbPhoto.Visible = True

        ' ''---------------------------------------------------------------------------------------------------------------
        ' ''PICTURE_SHOW_USER_DEFINED?
        ' ''Spezifisches Foto wird angezeigt, welches der Mitarbeiter in Appdata abgelegt hat (Packages writeable)
        ' ''---------------------------------------------------------------------------------------------------------------

        If Not Program.UM4.GetGlobalParameter("PICTURE_SHOW_USER_DEFINED") = "0" Then

            ' The user-defined photo is read from a fixed path under the roaming AppData folder.
            If My.Computer.FileSystem.FileExists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\EvroLor Solutions\UrlaubsManager 4\Photo\MyPhoto.jpg") Then

                Dim filename As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\EvroLor Solutions\UrlaubsManager 4\Photo\MyPhoto.jpg"

                ' Copying the bitmap and disposing the one loaded from the file releases the file
                ' lock that a file-based Bitmap keeps, so MyPhoto.jpg can be replaced while it is
                ' shown.
                Using bmpTemp As New Bitmap(filename)

                    Me.pbPhoto.BackgroundImage = New Bitmap(bmpTemp)

                End Using

                ResizePicturBox()

            End If

            ' The photo menu is attached even when no file exists yet.
            Me.pbPhoto.ContextMenuStrip = Me.menuPhoto

            Exit Sub

        End If


        ' ''---------------------------------------------------------------------------------------------------------------
        ' ''PICTURE_SHOW_COMMON?
        ' ''Gemeinsames Foto wird angezeigt, welches über Pfad in den Einstellungen angegeben wird (Packages nur lesend)
        ' ''---------------------------------------------------------------------------------------------------------------

        If Not Program.UM4.GetGlobalParameter("PICTURE_SHOW_COMMON") = "0" Then

            ' Wenn kein benutzerdefiniertes anzeigen aktiviert PICTURE_SHOW_COMMON

            Dim path As String = Program.UM4.GetGlobalParameter("PICTURE_COMMON_PATH")

            ' A missing or unreadable common photo is ignored, leaving the box visible and empty.
            Try

                Using bmpTemp As New Bitmap(path)

                    Me.pbPhoto.BackgroundImage = New Bitmap(bmpTemp)

                End Using

                ResizePicturBox()


                ' Removes the photo menu used in user-defined mode, so it is not offered for the
                ' common photo.
                Me.pbPhoto.ContextMenuStrip = Nothing

            Catch ex As Exception

            End Try

            Exit Sub

        End If

    End Sub

End Class
