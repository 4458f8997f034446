' Status-bar panel that shows the logged-in user's name, organisational unit and gender icon, and
' on load starts background checks that decide whether the update and datebar buttons appear. One
' worker reads a remote info file and compares its version with the running application. A second
' worker runs only for users holding the datebar administration authorisation and scans a remote
' list for recent entries. Worker results set button visibility on the UI thread. A Yes from the
' datebar dialog is passed to the host through DatebarDownloadRequested. The panel also exposes a
' pulsing restart prompt and a loading indicator.
Imports EvroLor.UserManagement
Imports System.Windows.Forms
Imports System.Net
Imports System.IO
Imports System.ComponentModel

Public Class PanelStatusBar

#Region "Events"
    Public Event DatebarDownloadRequested()
#End Region

#Region "Vars"
    ''' <summary>
    ''' The info file address is updatePath &amp; updateFilename, so the filename keeps its leading
    ''' slash to form a valid path.
    ''' </summary>
    Dim updatePath As String = "http://www.updates.example/updates/um4/1.0"
    Dim updateFilename As String = "/update.txt"
    Const downloadPath As String = "http://www.updates.example/updates/um4/datebars/"
    Const listFileName As String = "list.txt"
#End Region

#Region "Updates"
    ''' <summary>
    ''' Reads Program.UM4.LoggedUser, so a user must be logged in before this is called.
    ''' </summary>
    Public Sub UpdateUserData()
        '--Gender
        lblGenderIcon.ImageIndex = 0
        lblEmployeeName.Text = Program.UM4.LoggedUser.FirstName & " " & Program.UM4.LoggedUser.SurName
        lblOrgUnitName.Text = Program.UM4.LoggedUser.OrgUnit.Name
        ' The icon was reset to index 0 first, so calling again for a different user does not keep
        ' the female icon.
        If Program.UM4.LoggedUser.Gender = Gender.female Then
            lblGenderIcon.ImageIndex = 1
        End If
    End Sub
#End Region

#Region "Buttons Click"

    Private Sub btnUpdateText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateText.Click
        Dim fUpdate As New FormUpdateControlNew
        fUpdate.ShowDialog()
    End Sub

    Private Sub btnUpdateIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateIcon.Click
        Dim fUpdate As New FormUpdateControlNew
        fUpdate.ShowDialog()
    End Sub

    Private Sub btnDownloadDatebarsText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadDatebarsText.Click
        Dim fDatebar As FormDatebarNotifier = New FormDatebarNotifier()
        fDatebar.FromStatusbar = True
        fDatebar.ShowDialog()

        ' Only Yes and No act; any other result, such as closing the dialog, leaves both datebar
        ' buttons as they were.
        Select Case fDatebar.DialogResult
            Case DialogResult.Yes
                RaiseEvent DatebarDownloadRequested()
            Case DialogResult.No
                btnDownloadDatebarsText.Visible = False
                btnDownloadDatebarsIcon.Visible = False
        End Select
    End Sub

    Private Sub btnDownloadDatebarsIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadDatebarsIcon.Click
        Dim fDatebar As FormDatebarNotifier = New FormDatebarNotifier()
        fDatebar.FromStatusbar = True
        fDatebar.ShowDialog()

        Select Case fDatebar.DialogResult
            Case DialogResult.Yes
                RaiseEvent DatebarDownloadRequested()
            Case DialogResult.No
                btnDownloadDatebarsText.Visible = False
                btnDownloadDatebarsIcon.Visible = False
        End Select
    End Sub
#End Region

#Region "Functions"

    ''' <summary>
    ''' When DISABLE_AUTOMATIC_UPDATES is "1" neither worker starts, so the datebar check is skipped
    ''' as well. The layout is recalculated because button visibility may have changed.
    ''' </summary>
    Private Sub PanelStatusBar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'add button update when update is available
        If Program.UM4.GetGlobalParameter("DISABLE_AUTOMATIC_UPDATES") = "1" Then
            btnUpdateIcon.Visible = False
            btnUpdateText.Visible = False
        Else
            bwSearchUpdate.RunWorkerAsync()
            If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
                bwSearchDatebars.RunWorkerAsync()
            End If
        End If
        StatusBar.RecalcLayout()
    End Sub

    ''' <summary>
    ''' Sucht nach einem Update.
    ''' </summary>
    Private Function searchForUpdate() As Boolean
        Dim retValue As Boolean = False
        Dim updateinfofile As String = updatePath & updateFilename
        Try
            'Download Update Info
            Dim wc As New WebClient()
            Dim sR As New StreamReader(wc.OpenRead(updateinfofile))
            Dim updateinfo As String = sR.ReadToEnd()
            sR.Close()
            If updateinfo <> String.Empty Then
                ' Lines are split on CR only; any trailing LF is removed later by GetValue, so
                ' CRLF files also parse.
                Dim updateLines() As String = Split(updateinfo, vbCr)
                ' The first line must read PRODUCT:URLAUBSMANAGER4 and the second must carry the
                ' version after its colon. If the file is shorter or the version is malformed, the
                ' exception is caught below and the result is False.
                If GetValue(0, updateLines(0), ":") = "PRODUCT" And GetValue(1, updateLines(0), ":") = "URLAUBSMANAGER4" Then
                    ' For example, a second line VERSION:1.2.0 against a running version of 1.1.0
                    ' compares as greater and yields True.
                    If New Version(GetValue(1, updateLines(1), ":")) > New Version(Application.ProductVersion) Then
                        'New Update Found
                        retValue = True
                    Else
                        'No Update Available
                        retValue = False
                    End If
                Else
                    retValue = False
                End If
            End If

        Catch ex As WebException
            retValue = False
        Catch ex As Exception
            retValue = False
        End Try
        Return retValue
    End Function

    Private Function getDlInfo() As Boolean

        Dim datebarlist As String = downloadPath + listFileName

        Dim vonDatum As Date = Date.MaxValue
        Dim downloadAvaiable As Boolean = False
        Application.DoEvents()
        Try
            ' The download is copied into memory so the WebClient and network stream are closed
            ' before parsing.
            Dim oStream As New MemoryStream
            Using oWC As New WebClient()
                Application.DoEvents()
                Using netStream As Stream = oWC.OpenRead(datebarlist)
                    netStream.CopyTo(oStream)
                End Using
            End Using
            oStream.Seek(0, SeekOrigin.Begin)
            Dim sr As New StreamReader(oStream)
            ' Peek returns -1 at end of stream, which ends the loop.
            Do Until sr.Peek <= 0 'solang nicht am Ende
                Dim sHelp As String = sr.ReadLine()
                ' Lines starting with ## are skipped. Lines without # are ignored.
                If Not sHelp.StartsWith("##") Then
                    If sHelp.StartsWith("#") Then 'Kommentarzeile
                        'Neue Datebars anzeigen, die nicht älter als 1M sind
                        If sHelp.StartsWith("#DATE%") Then
                            ' Takes the text after the first %, parsed with the current culture.
                            ' An unparsable date is caught below and returns False.
                            vonDatum = Date.Parse(sHelp.Split("%"c)(1))
                        End If
                        ' Checked on every # line. Because vonDatum starts at Date.MaxValue, a #
                        ' line seen before any #DATE% line also counts as recent. A date three
                        ' weeks old is later than one month ago and sets True.
                        If vonDatum > Date.Today.AddMonths(-1) Then
                            downloadAvaiable = True
                        End If
                    End If
                End If
            Loop
        Catch wEx As WebException
            Return False
        Catch ex As Exception
            Return False
        End Try
        Return downloadAvaiable
    End Function
    ''' <summary>
    ''' Returns the field at Index after stripping CR and LF. GetValue(1, "PRODUCT:X") gives "X". An
    ''' index past the last field returns an empty string instead of throwing.
    ''' </summary>
    Private Function GetValue(ByVal Index As Short, ByVal Line As String, Optional ByVal Separator As String = ":") As String
        Dim retValue As String = String.Empty
        Line = Replace(Line, vbCr, String.Empty)
        Line = Replace(Line, vbLf, String.Empty)
        Try
            retValue = Split(Line, Separator)(Index)
        Catch ex As Exception
        End Try
        Return retValue
    End Function

#End Region

#Region "BackgroundWorker"

    Private Sub bwSearchUpdate_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSearchUpdate.DoWork
        ' Runs on a worker thread and returns a Boolean; searchForUpdate catches its own
        ' exceptions, so a result is always set.
        e.Result = searchForUpdate()
    End Sub

    Private Sub bwSearchUpdate_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSearchUpdate.RunWorkerCompleted
        ' RunWorkerCompleted runs on the UI thread, so the buttons can be changed here.
        btnUpdateIcon.Visible = CBool(e.Result)
        btnUpdateText.Visible = CBool(e.Result)
    End Sub

    Private Sub bwSearchDatebars_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSearchDatebars.DoWork
        e.Result = getDlInfo()
    End Sub

    Private Sub bwSearchDatebars_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSearchDatebars.RunWorkerCompleted
        btnDownloadDatebarsIcon.Visible = CBool(e.Result)
        btnDownloadDatebarsText.Visible = CBool(e.Result)
    End Sub

#End Region

    ''' <summary>
    ''' The getter reports the item's visibility. The setter always sets bold and relayouts, and
    ''' pulses the item only when it is shown.
    ''' </summary>
    Public Property ShowRestartRequest() As Boolean
        Get
            Return biRestart.Visible
        End Get
        Set(ByVal value As Boolean)
            biRestart.Visible = value
            biRestart.FontBold = True
            StatusBar.RecalcLayout()
            If value Then
                biRestart.HotFontBold = True
                biRestart.Pulse(0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the label and starts the progress indicator; HideLoadingIndicator reverses both steps.
    ''' </summary>
    Public Sub ShowLoadingIndicator()
        Me.lblLoading.Visible = True
        Me.cpiStatus.Visible = True
        Me.cpiStatus.Start()
    End Sub
    Public Sub HideLoadingIndicator()
        Me.lblLoading.Visible = False
        Me.cpiStatus.Visible = False
        Me.cpiStatus.Stop()
    End Sub

End Class
