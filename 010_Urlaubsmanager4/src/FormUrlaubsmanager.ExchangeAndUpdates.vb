' Connects the form to Exchange Web Services, saves and restores the user's organisation-unit
' selection, drives two timers, and opens the user-administration and global-settings panels.
' InitEWSService builds the shared _exService from global parameters and then refreshes the
' public-folder list on a background thread. Checked units are written to the "UM4_CheckedUnits"
' user setting as a semicolon list and read back by LoadLastUnits, so both methods must agree on
' that format. tmrUpdate polls for changed entries through UpdateData, and tmrSyncCheck starts
' SyncOutlook on a worker thread through CheckSyncData. The panel close handlers put timeLineMain
' back into tlpCalendarControl and reload the tree and timeline when data changed.
Imports System.Threading
Imports System.Collections.Generic
Imports System.Drawing
Imports System.ComponentModel

Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Imports log4net

Imports Microsoft.Exchange.WebServices.Autodiscover
Imports Microsoft.Exchange.WebServices.Data

Imports DevComponents.DotNetBar
Imports DevComponents.Schedule
Imports DevComponents.AdvTree

Imports EvroLor
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports EvroLor.Tools
Imports EvroLor.Tools.Outlook

Imports System.Net.Mail
Imports EvroLor.Common



Partial Public Class FormUrlaubsmanager
    Inherits Office2007RibbonForm

    'Neue Variable um festzulegen, nach welcher Zeit die am Timeline eingetragenen Abwesenheitseinträge angezeigt werden


    ''' <summary>
    ''' Einen EWS Service initialisieren
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitEWSService()

        ' The Exchange version comes from the EWS_SERVER_VERSION global parameter; a value outside
        ' the listed cases leaves serverVersion at the enum's zero value.
        Log.Info("InitEWSService +")
        Try
            ' This callback is process-wide, so it applies to every HTTPS connection the process
            ' makes, not only EWS; it accepts a certificate only when there are no SSL policy
            ' errors.
            ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

            Dim serverVersion As ExchangeVersion
            Select Case UM4.GetGlobalParameter("EWS_SERVER_VERSION")
                Case "Exchange2007_SP1" : serverVersion = ExchangeVersion.Exchange2007_SP1
                Case "Exchange2010" : serverVersion = ExchangeVersion.Exchange2010
                Case "Exchange2010_SP1" : serverVersion = ExchangeVersion.Exchange2010_SP1
                Case "Exchange2010_SP2" : serverVersion = ExchangeVersion.Exchange2010_SP2
                Case "Exchange2013" : serverVersion = ExchangeVersion.Exchange2013
                Case "Exchange2013_SP1" : serverVersion = ExchangeVersion.Exchange2013_SP1
            End Select

            _exService = New ExchangeService(serverVersion)
            _exService.Credentials = New WebCredentials(UM4.GetGlobalParameter("EWS_USERNAME"), UM4.GetGlobalParameter("EWS_PASSWORD"))

            Dim ewsurl As String = UM4.GetGlobalParameter("EWS_SERVER")
            ' An empty EWS_SERVER parameter switches to autodiscovery with EWS_USERNAME as the
            ' address; otherwise the URL is built from ewsProtocol, the host name and ewsPath,
            ' e.g. host "srv" gives ewsProtocol & "://srv" & ewsPath.
            If ewsurl = String.Empty Then
                _exService.AutodiscoverUrl(UM4.GetGlobalParameter("EWS_USERNAME"), AddressOf RedirectionUrlValidationCallback)
            Else
                _exService.Url = New Uri(String.Format("{0}://{1}{2}", ewsProtocol, ewsurl, ewsPath))
            End If

            ' The folder list is fetched on a background thread so the form does not wait for
            ' Exchange, and the thread cannot keep the process alive; it only starts once
            ' _exService is fully set up.
            Dim refreshFolderListThread As New Thread(AddressOf RefreshExchangePublicFolders)
            refreshFolderListThread.IsBackground = True
            refreshFolderListThread.Start()

        Catch ex As Exception
            Log.Debug(ex.Message)
            ' On any setup failure the service is left as Nothing, so later users of _exService
            ' have to expect a missing service.
            _exService = Nothing
        End Try
        Log.Info("InitEWSService -")
    End Sub

    Private Shared Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal policyErrors As SslPolicyErrors) As Boolean
        Return policyErrors = SslPolicyErrors.None
    End Function

    Public Sub RefreshExchangePublicFolders()
        Try
            ' The list is cleared before refilling, and any error leaves it empty rather than
            ' partly filled.
            Log.Info("Exchange public folders refresh ... vorher " & ExchangePublicFolders.Count)
            ExchangePublicFolders.Clear()
            ExchangePublicFolders.AddRange(GetPublicFolders(_exService))
            Log.Info("... nachher " & ExchangePublicFolders.Count)
        Catch ex As Exception
            ExchangePublicFolders.Clear()
        End Try
    End Sub

    Private Shared Function RedirectionUrlValidationCallback(ByVal redirectionUrl As String) As Boolean
        ' The default for the validation callback is to reject the URL.
        Dim result As Boolean = False

        Dim redirectionUri As Uri = New Uri(redirectionUrl)

        ' Autodiscover redirects are followed only to https URLs; an http redirect is rejected.
        If redirectionUri.Scheme = "https" Then
            result = True
        End If

        Return result
    End Function

    Private Sub LoadLastUnits()

        ' initialUnitLoading stays True for the whole restore and is reset afterwards even when
        ' the catch block runs.
        initialUnitLoading = True

        Try
            'Nach dem Checken alle OrgUnits laden
            Dim input As String = UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_CheckedUnits")
            ' An empty setting checks unit 0 as the default; the stored value ";" is not empty, so
            ' it restores with no units checked instead of falling back to unit 0.
            If String.IsNullOrEmpty(input) Then
                pnlOrganisationTreeview.CheckUnit(0, Nothing)
            Else
                ' For example "3;7;" yields 3 and 7; a non-numeric part makes Integer.Parse throw
                ' when the query is first enumerated, and the catch then skips the timeline
                ' reload.
                Dim unitIDs As IEnumerable(Of Integer) = From numstr In input.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                                                         Where Not String.IsNullOrWhiteSpace(numstr)
                                                         Select Integer.Parse(numstr)

                If unitIDs.Any Then
                    For Each unit In unitIDs
                        pnlOrganisationTreeview.CheckUnit(unit, Nothing)
                    Next
                End If

                'Uncheck units which Are loaded by the database but Is Not Set In the unitIDs yet.
                'This case can happen If an organisation unit has been added during the same process chain
                'In this case it's already cached And by checking every unit by its ID the unit would be checked by mistake.
                For Each cu In pnlOrganisationTreeview.CheckedUnits
                    ' Units already checked in the tree but missing from the stored list are
                    ' unchecked, so the tree matches the saved selection exactly.
                    If cu IsNot Nothing Then
                        If Not unitIDs.Contains(cu.ID) Then
                            pnlOrganisationTreeview.UnCheckUnit(cu.ID, Nothing)
                        End If
                    End If
                Next
            End If

            'Loading the current events to the timeline
            UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, True)
            ' The timeline is filled first and sorted afterwards, so the sort sees the loaded
            ' rows.
            timeLineMain.FullReloadWithColors()

            'Sorting values after having loaded the events to the timeline
            SortTimeLine()
        Catch ex As Exception
            Log.Debug(ex.Message)
        End Try

        initialUnitLoading = False

    End Sub

    Private Sub SaveCheckedUnits()
        'Geprüfte Units abspeichern
        Dim result As String = Nothing
        Dim delimiter As String = ";"

        ' IDs are taken from the timeline's units rather than from the tree, and ID 0 is left out
        ' here so it can be put at the front.
        result = String.Join(delimiter, (From ou In timeLineMain.OrgUnits
                                         Where ou IsNot Nothing AndAlso ou.ID <> 0
                                         Select ou.ID))

        ' A null or ID-0 unit checked in the tree adds a leading "0;", e.g. timeline units 0, 4
        ' and 9 with the root checked give "0;4;9".
        If pnlOrganisationTreeview.CheckedUnits.Exists(Function(ou As OrganisationalUnit) ou Is Nothing OrElse ou.ID = 0) Then
            result = "0;" & result
        End If

        If String.IsNullOrWhiteSpace(result) Then
            ' An empty selection is stored as ";" so that LoadLastUnits finds a non-empty value
            ' and does not check unit 0 by default.
            result = ";"
        End If

        UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_CheckedUnits", result)
    End Sub

    Private Sub SaveExpandedUnits()
        'Expandierte Units abspeichern
        Dim result As String = Nothing
        Dim delimiter As String = ";"

        result = String.Join(delimiter, (From ou In pnlOrganisationTreeview.ExpandedUnits
                                         Where ou IsNot Nothing
                                         Select ou.ID))

        ' Code that reads this value has to use the same key string, spelled exactly as written
        ' here.
        UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_ExpanedUnits", result)
    End Sub

    ''' <summary>
    ''' Timer update for Absences
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As EventArgs)
        ' updateSyncRunning tells ResetUpdateTimer that a run is in progress, so it skips the
        ' Stop/Start restart of tmrUpdate while this handler runs.
        updateSyncRunning = True

        ' The timer is stopped first so that no new tick can re-enter this handler while DoEvents
        ' processes messages.
        tmrUpdate.Stop()
        Dim previousChangeTime As DateTime = lastEntryChangeTime
        lastEntryChangeTime = UM4.GetLastEntryChangeTime(lastEntryChangeTime)

        ' A reload happens only when the server reports a later change time than the one stored
        ' before; a call with sender Nothing forces a reload.
        If lastEntryChangeTime > previousChangeTime OrElse sender Is Nothing Then
            eStatusBar.ShowLoadingIndicator()
            eStatusBar.Refresh()
            ' DoEvents lets the loading indicator paint before the reload, but it also runs other
            ' queued UI messages.
            Application.DoEvents()


            Try 'Try-Catch jetzt bei UpdateTimeLine
                ' Exceptions from the reload are swallowed so the loading indicator is always
                ' hidden again.
                UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, True, False)
                timeLineMain.RefreshGraphics()
            Catch ex As Exception

            End Try


            eStatusBar.HideLoadingIndicator()
            eStatusBar.Refresh()
            Application.DoEvents()
        End If

        ' A window closed while DoEvents ran stays stopped.
        If Visible Then tmrUpdate.Start()

        updateSyncRunning = False
    End Sub

    Public Sub ResetUpdateTimer(ByVal seconds As Integer)
        ' A missing or unparseable UM4_SynchronizeEntries setting is written back as "True", and
        ' syncing is then enabled.
        If Not Boolean.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_SynchronizeEntries"), syncEntries) Then
            UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_SynchronizeEntries", True.ToString)
            syncEntries = True
        End If

        If syncEntries Then
            ' While UpdateData is running, only the interval and the Enabled state change, because
            ' UpdateData restarts the timer itself when it finishes.
            If Not updateSyncRunning Then
                If seconds > 0 Then
                    If Not tmrUpdate.Enabled Then
                        tmrUpdate.Enabled = True
                    End If

                    tmrUpdate.Stop()
                    ' The setting is in seconds, so 30 gives an interval of 30000 ms; a value of
                    ' zero or less disables polling.
                    tmrUpdate.Interval = seconds * 1000
                    tmrUpdate.Start()

                    ' The entries handler is attached whenever polling is on and detached whenever
                    ' it is off.
                    AddEntriesHandler()
                Else
                    tmrUpdate.Stop()
                    tmrUpdate.Enabled = False

                    RemoveEntriesHandler()
                End If
            Else
                If seconds > 0 Then
                    If Not tmrUpdate.Enabled Then
                        tmrUpdate.Enabled = True
                    End If

                    tmrUpdate.Interval = seconds * 1000

                    AddEntriesHandler()
                Else
                    tmrUpdate.Enabled = False

                    RemoveEntriesHandler()
                End If
            End If

        Else
            tmrUpdate.Stop()
            tmrUpdate.Enabled = False

            RemoveEntriesHandler()
        End If

    End Sub

    Public Sub ResetTimer(ByVal minutes As Integer)
        ' Follows the same pattern as ResetUpdateTimer, keyed on syncRunning and using minutes,
        ' e.g. 5 minutes gives 5 * 60 * 1000 = 300000 ms.
        If Not syncRunning Then
            If minutes > 0 Then
                If Not tmrSyncCheck.Enabled Then
                    tmrSyncCheck.Enabled = True
                End If

                tmrSyncCheck.Stop()
                tmrSyncCheck.Interval = minutes * 60 * 1000
                tmrSyncCheck.Start()
            Else
                tmrSyncCheck.Stop()
                tmrSyncCheck.Enabled = False
            End If
        Else
            If minutes > 0 Then
                If Not tmrSyncCheck.Enabled Then
                    tmrSyncCheck.Enabled = True
                End If

                tmrSyncCheck.Interval = minutes * 60 * 1000
            Else
                tmrSyncCheck.Enabled = False
            End If
        End If
    End Sub

    Public Sub CheckSyncData(ByVal sender As Object, ByVal e As EventArgs)
        ' syncRunning is True only while this handler runs, not while the worker thread works;
        ' overlapping sync work is guarded by outSyncRunning in SyncOutlook.
        syncRunning = True

        tmrSyncCheck.Stop()

        Dim syncOutlookThread As New Thread(AddressOf SyncOutlook)
        ' The worker copies the UI thread's cultures so that parsing and formatting there behave
        ' the same as on the form.
        syncOutlookThread.CurrentCulture = Thread.CurrentThread.CurrentCulture
        syncOutlookThread.CurrentUICulture = Thread.CurrentThread.CurrentUICulture
        syncOutlookThread.IsBackground = True 'Verhindert Programmabsturz bei Synchronisierungsthread
        syncOutlookThread.Start()

        Dim syncInterval As Integer

        ' The timer is started again only when UM4_SynchronizingInterval parses to a positive
        ' number; otherwise it stays stopped after this tick.
        If Integer.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_SynchronizingInterval"), syncInterval) Then
            If syncInterval > 0 Then
                tmrSyncCheck.Start()
            End If
        End If

        syncRunning = False
    End Sub

    ''' <summary>
    ''' Synchronisierungsarbeiten
    ''' </summary>
    Public Sub SyncOutlook()
        If Not disableLocalSync Then
            Dim syncMessages As Boolean = False
            ' Syncing runs only if UM4_SynchronizeMessages parses as a Boolean; either True or
            ' False lets it continue, while an unparseable value skips the whole sync.
            If Boolean.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_SynchronizeMessages"), syncMessages) Then

                If syncMessages Then
                    If UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") <> "0" Then
                    End If
                End If

                If Not outSyncRunning Then
                    ' outSyncRunning keeps a second tick from starting another sync while one is
                    ' still running; errors are swallowed and the flag is always reset.
                    outSyncRunning = True
                    Try
                        SyncPersonalEntries()
                        SyncPersonalMessages()
                    Catch ex As Exception
                    End Try
                    outSyncRunning = False
                End If
            End If
        End If
    End Sub

    Private Sub ButtonsChecked()
        ' Each button's checked state follows whether a control with the matching Name is
        ' currently hosted inline, so a popped-out panel leaves its button unchecked; these
        ' strings must match the Name values given to the panels.
        btnGlobal.Checked = tlpCalendarControl.Controls.ContainsKey("GlobalSettings")
        btnAbsences.Checked = tlpCalendarControl.Controls.ContainsKey("Absences")
        btnUserManagement.Checked = tlpCalendarControl.Controls.ContainsKey("editOrganisationUser")
        btnProjects.Checked = tlpCalendarControl.Controls.ContainsKey("Projects")
        btnOvertime.Checked = tlpCalendarControl.Controls.ContainsKey("Overtime")
        btnGSHolidays.Checked = tlpCalendarControl.Controls.ContainsKey("Holidays")
        btnLicenses.Checked = tlpCalendarControl.Controls.ContainsKey("Licenses")
    End Sub

    Private Sub btnUserManagement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserManagement.Click
        Dim popUp As Boolean = My.Settings.UM4_UI_PopUp_UserAdministration
        Me.Cursor = Cursors.WaitCursor

        ' In inline mode the host is cleared, which also removes the timeline, and the side panels
        ' are collapsed and hidden.
        If Not popUp Then
            tlpCalendarControl.Controls.Clear()

            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If

        ' The panel is created once and then reused, so its event handlers are attached only once;
        ' on reuse its organisation tree is reloaded from UM4.AuthOrgUnits.
        If eUser Is Nothing Then
            eUser = New PanelUserAdministration
            eUser.Visible = False
            AddHandler eUser.OnClose, AddressOf UserAdministrationClose
            AddHandler eUser.PanelPopOut, AddressOf PopOutPanel
            AddHandler eUser.PanelPopIn, AddressOf PopInPanel

            AddHandler eUser.EntriesChanged, AddressOf CalendarEntryChanged

            AddHandler eUser.OpenGlobalSettings, AddressOf OpenGlobalSettings

            eUser.Name = "editOrganisationUser"

        Else
            eUser.Visible = False
            eUser.tvOrganisation.OrgUnits.Clear()
            eUser.tvOrganisation.OrgUnits = UM4.AuthOrgUnits

            eUser.tvOrganisation.ReloadOrganisationalUnits()
            eUser.tvOrganisation_SelectedUnitChanged(Nothing)
        End If

        If popUp Then
            ' Opened stops a second pop-up window from being created for the same panel instance.
            If Not eUser.Opened Then
                eUser.Opened = True
                Dim nForm As Control = New FormPanelPopUp
                nForm.Show()
                nForm.Controls.Add(eUser)
            End If
        Else
            tlpCalendarControl.Controls.Add(eUser)
        End If
        eUser.Dock = DockStyle.Fill

        ButtonsChecked()


        Me.Cursor = Cursors.Default

        eUser.Visible = True
    End Sub

    Private Sub btnGlobal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobal.Click
        Dim popUp As Boolean = My.Settings.UM4_UI_PopUp_GlobalSettings
        Me.Cursor = Cursors.WaitCursor


        If Not popUp Then
            tlpCalendarControl.Controls.Clear()

            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If

        ' Like the user panel, the settings panel is created once and its handlers are attached
        ' only at creation.
        If eGlobalSettings Is Nothing Then

            eGlobalSettings = New PanelGlobalSettings
            eGlobalSettings.Visible = False
            eGlobalSettings.Name = "GlobalSettings"
            AddHandler eGlobalSettings.OnClose, AddressOf GlobalSettingsClose

            AddHandler eGlobalSettings.PanelPopOut, AddressOf PopOutPanel
            AddHandler eGlobalSettings.PanelPopIn, AddressOf PopInPanel
            AddHandler eGlobalSettings.RootUnitRenamed, AddressOf ReloadRootName

        Else
            eGlobalSettings.Visible = False
        End If

        If popUp Then
            If Not eGlobalSettings.Opened Then
                eGlobalSettings.Opened = True
                Dim nForm As New FormPanelPopUp
                ' The pop-up window takes the panel's current size before the panel is docked
                ' inside it.
                nForm.Size = eGlobalSettings.Size
                nForm.Show()
                nForm.Controls.Add(eGlobalSettings)
            End If
        Else
            tlpCalendarControl.Controls.Add(eGlobalSettings)
        End If

        ButtonsChecked()

        eGlobalSettings.Dock = DockStyle.Fill

        Me.Cursor = Cursors.Default

        eGlobalSettings.Visible = True
    End Sub

    Private Sub GlobalSettingsClose(Optional ByVal refresh As Boolean = False, Optional ByVal poppedOut As Boolean = False, Optional ByVal promptRestart As Boolean = False)
        ' Only a panel closed inline has to give the host area back to the timeline; a popped-out
        ' panel never removed it.
        If Not poppedOut Then
            esplCurrentEntries.Visible = False
            esplOrganisation.Visible = False
            tlpCalendarControl.Controls.Clear()
            tlpCalendarControl.Controls.Add(timeLineMain)

            esplOrganisation.Expanded = True
            esplOrganisation.Visible = True
            esplCurrentEntries.Expanded = True
            esplCurrentEntries.Visible = True

            ButtonsChecked()
        End If

        If refresh Then
            BuildOrganisationTree()

            ' The checked units are read after BuildOrganisationTree but before
            ' ReloadOrganisationalUnits, so their IDs can be checked again afterwards without a
            ' reload for each unit, followed by a single timeline update.
            Dim lastCheckedUnits As OrganisationalUnitList = pnlOrganisationTreeview.CheckedUnits

            pnlOrganisationTreeview.ReloadOrganisationalUnits()
            pnlOrganisationTreeview.CheckUnitsWithoutAutoRefresh((From ou In lastCheckedUnits Where ou IsNot Nothing Select ou.ID).ToList())

            UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, True)
        End If

        If promptRestart Then
            eStatusBar.ShowRestartRequest = True
        End If

        Try
            ' Errors while loading the photo are ignored so that closing the panel always
            ' completes.
            LoadPhoto()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub UserAdministrationClose(ByVal updatedUsers As UserList, ByVal updatedOrgUnits As OrganisationalUnitList, Optional ByVal poppedOut As Boolean = False)

        If Not poppedOut Then
            esplCurrentEntries.Visible = False
            esplOrganisation.Visible = False
            tlpCalendarControl.Controls.Clear()
            tlpCalendarControl.Controls.Add(timeLineMain)

            esplOrganisation.Expanded = True
            esplOrganisation.Visible = True
            esplCurrentEntries.Expanded = True
            esplCurrentEntries.Visible = True

            ButtonsChecked()
        End If

        ' Nothing is reloaded unless users or units changed; unit changes reload the authorised
        ' units first, so the tree is rebuilt from current data.
        If updatedUsers.Count > 0 OrElse updatedOrgUnits.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If updatedOrgUnits.Count > 0 Then
                UM4.LoadAuthOrgUnits()
            End If


            BuildOrganisationTree()
            Dim lastCheckedUnits As OrganisationalUnitList = pnlOrganisationTreeview.CheckedUnits

            pnlOrganisationTreeview.ReloadOrganisationalUnits()
            pnlOrganisationTreeview.CheckUnitsWithoutAutoRefresh((From ou In lastCheckedUnits Where ou IsNot Nothing Select ou.ID).ToList())

            ' FindAll returns a new list, so removing units and users from the timeline
            ' collections does not disturb the loops; Distinct by ID removes each changed item
            ' once before the timeline is updated and fully reloaded.
            Dim deletableOrgUnits As List(Of OrganisationalUnit) = timeLineMain.OrgUnits.FindAll(Function(ou) updatedOrgUnits.Contains(ou)).Distinct(New OrganisationalUnitIdEqualsComparer).ToList()

            For Each deleteableUnit In deletableOrgUnits
                timeLineMain.OrgUnits.Remove(deleteableUnit)
                timeLineMain.removeOrgUnitRows(deleteableUnit)
            Next


            Dim deletableUsers As IEnumerable(Of AbsenceUser) = timeLineMain.Users.FindAll(Function(u) updatedUsers.Contains(u)).Distinct(New UserIdEqualsComparer)

            For Each deleteableUser In deletableUsers
                timeLineMain.Users.Remove(deleteableUser)
                timeLineMain.removeUserRows(deleteableUser)
            Next

            UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, True)

            timeLineMain.FullReload()

            SortTimeLine()

            pnlEmployeeInformation.RefreshInformation()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub AbsencesChanged()
        ' Reloads the current-entries panel whenever absences change.
        pnlCurrentEntryList.PanelCurrentEntries_Reload()
    End Sub

End Class
