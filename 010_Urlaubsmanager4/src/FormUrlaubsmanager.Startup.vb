' Builds the main vacation-manager window and loads the logged-in user's settings into it. The
' constructor checks the license and may stop early, enables licensed modules, and configures the
' timeline control. It then starts the update and sync timers, records this client's version and
' host, and can list users running older clients. The timer fields and
' AddEntriesHandler/RemoveEntriesHandler control whether UpdateData runs on each tick.
' SyncPersonalEntries and SyncPersonalMessages push unsynced calendar entries and unsent messages
' into the user's mailbox through an RDO session, and JumpToEntryID selects an entry once when
' EntryIDToShow is set.
Imports System.Reflection
Imports EvroLor
Imports EvroLor.Utils

Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' JumpToEntryID reads this ID only while it is greater than 0, then resets it to 0, so each
    ''' requested entry is selected once.
    ''' </summary>
    Public EntryIDToShow As ULong = 0
    Private ewsPath As String = "/ews/Exchange.asmx"
    Private ewsProtocol As String = "https"
    Public ExchangePublicFolders As New ExchangeFolderList

    Private _isFullscreen As Boolean = False
    ''' <summary>
    ''' Set only when the beta license has expired; the constructor returns right after setting it,
    ''' so the rest of the form is never initialized.
    ''' </summary>
    Private _closeImmediately As Boolean = False
    ''' <summary>
    ''' Replaced in the constructor by the result of GetLastEntryChangeTime, which receives this
    ''' starting value as its argument.
    ''' </summary>
    Private lastEntryChangeTime As Date = New Date(1900, 1, 1)

    ''' <summary>
    ''' UpdateData is attached to this timer's Tick only through AddEntriesHandler, so the timer
    ''' only refreshes entries while that handler is attached.
    ''' </summary>
    Public tmrUpdate As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Loaded from the user setting UM4_SynchronizeEntries; if that setting is missing or not a
    ''' valid Boolean, it becomes True and is saved back.
    ''' </summary>
    Public syncEntries As Boolean = False
    ''' <summary>
    ''' Tracks whether UpdateData is currently attached to tmrUpdate.Tick, so the handler is never
    ''' attached twice.
    ''' </summary>
    Private EntriesHandlerAdded As Boolean = False

    ''' <summary>
    ''' Calls CheckSyncData; it starts only when the user's sync interval in minutes is greater than
    ''' zero.
    ''' </summary>
    Private tmrSyncCheck As New System.Windows.Forms.Timer
    Private initialUnitLoading As Boolean = False

    ''' <summary>
    ''' When True, SyncPersonalEntries and SyncPersonalMessages do nothing.
    ''' </summary>
    Private disableLocalSync As Boolean = False

    Private updateSyncRunning As Boolean = False
    Private syncRunning As Boolean = False
    Private outSyncRunning As Boolean = False
    Private BlockColorChangeEvents As Boolean = False

    ''' <summary>
    ''' The order matters: the theme and license come first, then modules are enabled, then the
    ''' timeline is set up and fully reloaded before the timers and background EWS setup start. A
    ''' dialog for outdated clients can open modally before the constructor returns.
    ''' </summary>
    Public Sub New(ByVal reopen As Boolean)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me.pnlOrganisationTreeview.Dock = System.Windows.Forms.DockStyle.Fill

        LoadUM4Themes()

        'Load Licencse
        Try
            ' Any failure while reading the license, including a missing license file, falls
            ' through to a default LicDetails, so License is never left unset.
            Dim licString As String = DownloadLicAsString()
            If licString IsNot String.Empty Then
                License = New LicDetails(licString)
            Else
                License = New LicDetails()
            End If
        Catch ex As Exception
            'Hier kommen wir immer dann rein, wenn license.lec nicht existiert. zB. direkt nach dem Update!
            License = New LicDetails()
        End Try

        ' The limit is compared against its date part at midnight, so a limit day of the 10th
        ' counts as expired from any time after midnight on the 10th itself. After a warning, the
        ' license dialog is shown and the form is hidden.
        If License.LicList.GetLicense("=UrlaubsManager4=").UM4ValidityAlways = False Then
            If Date.Now > License.LicList.GetLicense("=UrlaubsManager4=").UM4ValidityLimit.Date Then
                'Beta expired
                MessageBox.Show(String.Format(My.Resources.TEXT_BetaExpired, License.LicList.GetLicense("=UrlaubsManager4=").UM4ValidityLimit.ToShortDateString), "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _closeImmediately = True
                Dim theForm As New FormLicenses
                theForm.ShowDialog()
                ' Exit Sub skips the timeline, timer and settings setup, so no other code may
                ' assume those are ready when _closeImmediately is True.
                Visible = False
                Exit Sub
            End If
        End If

        ' Each optional module follows the same rule: it is added to EnabledModules only when its
        ' license exists and is either unlimited or not yet past its limit date. A missing license
        ' adds nothing.
        Dim mlicPC As LicModule = License.LicList.GetLicense(My.Resources.MOD_PersonalStrength)

        If mlicPC IsNot Nothing Then
            If mlicPC.UM4ValidityAlways = False Then
                If Date.Now > mlicPC.UM4ValidityLimit.Date Then
                    'do nothing
                Else
                    Program.UM4.EnabledModules.Add("PERSONAL")
                End If
            Else
                Program.UM4.EnabledModules.Add("PERSONAL")
            End If
        End If

        ' Same license rule as above, for the qualifications module.
        Dim mlicQualif As LicModule = License.LicList.GetLicense(My.Resources.MOD_Qualifications)

        If mlicQualif IsNot Nothing Then
            If mlicQualif.UM4ValidityAlways = False Then
                If Date.Now > mlicQualif.UM4ValidityLimit.Date Then
                    'do nothing
                Else
                    Program.UM4.EnabledModules.Add("QUALIFICATION")
                End If
            Else
                Program.UM4.EnabledModules.Add("QUALIFICATION")
            End If
        End If

        ' Same license rule, for time registration.
        Dim mlicZeit As LicModule = License.LicList.GetLicense(My.Resources.MOD_TimeRegistration)

        If mlicZeit IsNot Nothing Then
            If mlicZeit.UM4ValidityAlways = False Then
                If Date.Now > mlicZeit.UM4ValidityLimit.Date Then
                    'do nothing
                Else
                    Program.UM4.EnabledModules.Add("ZEITERFASSUNG")
                End If
            Else
                Program.UM4.EnabledModules.Add("ZEITERFASSUNG")
            End If
        End If

        ' Same license rule, for time projects.
        Dim mlicZeitProjects As LicModule = License.LicList.GetLicense(My.Resources.MOD_TimeProjects)

        If mlicZeitProjects IsNot Nothing Then
            If mlicZeitProjects.UM4ValidityAlways = False Then
                If Date.Now > mlicZeitProjects.UM4ValidityLimit.Date Then
                    'do nothing
                Else
                    Program.UM4.EnabledModules.Add("ZEITERFASSUNGPROJECTS")
                End If
            Else
                Program.UM4.EnabledModules.Add("ZEITERFASSUNGPROJECTS")
            End If
        End If

        ' Same license rule, for time types.
        Dim mlicZeitTypes As LicModule = License.LicList.GetLicense(My.Resources.MOD_TimeTypes)

        If mlicZeitTypes IsNot Nothing Then
            If mlicZeitTypes.UM4ValidityAlways = False Then
                If Date.Now > mlicZeitTypes.UM4ValidityLimit.Date Then
                    'do nothing
                Else
                    Program.UM4.EnabledModules.Add("ZEITERFASSUNGTYPES")
                End If
            Else
                Program.UM4.EnabledModules.Add("ZEITERFASSUNGTYPES")
            End If
        End If

        ' The manager must be assigned before colors are set and before FullReloadWithColors,
        ' because the timeline reads its data through it.
        timeLineMain.Manager = Program.UM4
        SetTimeLineColors()

        'Laden der persönlichen Verfügbarkeitsoptionen
        Dim strShowAvail As String = Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel")

        ' A property passed ByRef is copied back after the call, so a failed parse already leaves
        ' ShowAvailability False. The invalid setting is then overwritten with "False" so the next
        ' start parses cleanly.
        If Not Boolean.TryParse(strShowAvail, timeLineMain.ShowAvailability) Then
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel", False.ToString)
            timeLineMain.ShowAvailability = False
        End If

        Dim strShowEntryLabels As Boolean = True
        ' Entry labels stay visible unless the setting parses as False; a missing or invalid value
        ' means visible.
        If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryLabels"), strShowEntryLabels) Then
            strShowEntryLabels = True
        End If
        timeLineMain.bHideEntryLabels = Not strShowEntryLabels

        'Laden der persönlichen Verfügbarkeitsoptionen
        LoadPersonalAvailabilityOptions()

        'Feiertagsliste einrichten

        'Feiertagsliste einrichten

        Dim theHolidayList As DateListCollection = Program.UM4.GetHolidays()
        ' Only the holiday list named "Deutschland" is used. If there is none, the timeline gets
        ' an empty Datelist instead of Nothing.
        Dim deList As New EvroLor.Utils.Datelist
        For Each li As EvroLor.Utils.Datelist In theHolidayList
            If li.DateListName = "Deutschland" Then
                deList = li
                Exit For
            End If
        Next

        timeLineMain.OfficialHolidays = deList

        'Geburtstage einrichten
        If Program.UM4.GetGlobalParameter("SHOW_BIRTHDAYS") = "0" Then
            ' Birthdays are hidden only when the parameter is exactly "0"; any other value,
            ' including an empty one, shows them.
            timeLineMain.ShowBirthdays = False
        Else
            timeLineMain.ShowBirthdays = True
        End If

        'Jahrestage einrichten
        Select Case Program.UM4.GetGlobalParameter("SHOW_JUBILEES")
            Case "0"
                timeLineMain.ShowJubilees = False
            Case "1"
                timeLineMain.ShowJubilees = True
            Case Else
                ' When the jubilee parameter is neither "0" nor "1", jubilees follow the birthday
                ' setting chosen just above.
                timeLineMain.ShowJubilees = timeLineMain.ShowBirthdays
        End Select

        ' The timeline opens on 1 January of the current year.
        timeLineMain.YearsDate = New Date(Now.Year, 1, 1)

        ' User ID 0 is handled specially: it cannot use the entry buttons, but later it may see
        ' the outdated-clients list just like a user with UM_ADM_USERS.
        If Program.UM4.LoggedUser.ID = 0 Then
            btnEntries.Enabled = False
            btnSubstituteAppointments.Enabled = False
        End If

        LoadControls()

        timeLineMain.FullReloadWithColors()

        ' Stored after the full reload, so later comparisons only see entry changes made after
        ' startup.
        lastEntryChangeTime = Program.UM4.GetLastEntryChangeTime(lastEntryChangeTime)

        'Initialize EWS Connection
        Task.Factory.StartNew(AddressOf InitEWSService)

        Dim updateInterval As Integer = 3

        tmrUpdate.Interval = updateInterval * 1000

        If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeEntries"), syncEntries) Then
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeEntries", True.ToString)
            syncEntries = True
        End If

        If syncEntries = True Then
            AddEntriesHandler()
        End If

        ' A missing or invalid interval is saved back as 3.
        If Not Integer.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingEntriesInterval"), updateInterval) Then
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingEntriesInterval", 3.ToString)
            updateInterval = 3
        End If

        If updateInterval > 0 Then
            ' Positive intervals are capped at 86400 seconds (one day), and the capped value is
            ' saved. For example, a stored 100000 becomes 86400, giving a tick every 86,400,000
            ' ms.
            If updateInterval > 86400 Then
                updateInterval = 86400
                Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingEntriesInterval", updateInterval.ToString)
            End If
            tmrUpdate.Interval = updateInterval * 1000
        End If

        ' ResetUpdateTimer also receives the raw interval, including 0 or a negative value, when
        ' the timer interval itself was left at 3000.
        ResetUpdateTimer(updateInterval)

        'Sync abfrage
        AddHandler tmrSyncCheck.Tick, AddressOf CheckSyncData

        Dim SyncInterval As Integer = 0

        Dim CheckOnStartUP As Boolean
        If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_CheckOnStartUp"), CheckOnStartUP) = False Then
            CheckOnStartUP = False
        End If

        Dim GlobalSynchronization As Boolean = Program.UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") = "1"

        ' The periodic sync check is read only when the user enabled checking on startup and
        ' GLOBAL_SYNCHRONIZATION is not "1"; otherwise SyncInterval stays 0 and the timer never
        ' starts. Negative values are raised to 0.
        If CheckOnStartUP = True AndAlso GlobalSynchronization = False Then
            If Integer.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingInterval"), SyncInterval) = False Then
                Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingInterval", 0.ToString)
                SyncInterval = 0
            End If

            SyncInterval = Math.Max(SyncInterval, 0)
        End If

        If SyncInterval > 0 Then
            ' The interval is given in minutes: a stored 15 becomes 15*60*1000 = 900000 ms.
            Me.tmrSyncCheck.Interval = SyncInterval * 60 * 1000
            Me.tmrSyncCheck.Start()
        End If

        'UPDATE CHECK
        Dim AutoUpdate As Boolean = True

        If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_AutoUpdate"), AutoUpdate) = False Then
            ' Without a valid user setting, the application-wide default decides.
            AutoUpdate = My.Settings.UM4_AutoUpdate
        End If

        Dim currentVersion As Version = Assembly.GetExecutingAssembly().GetName().Version
        Dim maxVersion As String = Program.UM4.GetGlobalParameter("MAX_CLIENT_VERSION")

        If maxVersion = String.Empty Then
            Program.UM4.SetGlobalParameter("MAX_CLIENT_VERSION", currentVersion.ToString)
        Else
            Dim checkedVersion As New Version(maxVersion)
            If currentVersion < checkedVersion Then
                If AutoUpdate = False Then
                End If
            Else
                Program.UM4.SetGlobalParameter("MAX_CLIENT_VERSION", currentVersion.ToString)
            End If
        End If

        'END UPDATE CHECK

        'Save Client Version

        Dim hostName As String = System.Net.Dns.GetHostName()
        ' Uses the first IPv4 address of this host; if there is none, an empty string is stored.
        Dim ipv4Entry As System.Net.IPAddress = System.Net.Dns.GetHostEntry(hostName).AddressList.FirstOrDefault(Function(ip) ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork)
        Dim ipAddress As String = If(ipv4Entry Is Nothing, String.Empty, ipv4Entry.ToString())

        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ClientVersion", Assembly.GetExecutingAssembly().GetName().Version.ToString)
        ' The "s" sortable format lets Date.TryParse read this value back later when the
        ' outdated-clients list is built.
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_LastLogIn", Date.Now.ToString("s"))
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_IPAddress", ipAddress)
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_HostName", hostName)

        Dim oClients As New List(Of OutdatedClient)

        If My.Settings.UM4_ShowOutdatedClients = True Then
            ' The outdated-clients list is built only when the app setting allows it and the user
            ' is ID 0 or has UM_ADM_USERS.
            If Program.UM4.LoggedUser.ID = 0 OrElse Program.UM4.LoggedUser.HasAuthorisation("UM_ADM_USERS") Then
                Dim maxClientVersion As String = Program.UM4.GetGlobalParameter("MAX_CLIENT_VERSION")

                If String.IsNullOrEmpty(maxClientVersion) Then
                    maxClientVersion = Assembly.GetExecutingAssembly().GetName().Version.ToString
                End If

                ' Only active users from GetUserList(1) are checked, each against the highest
                ' version recorded so far.
                For Each user As AbsenceUser In Program.UM4.GetUserList(1)
                    If user.IsActive = True Then

                        Dim userClient As String = Program.UM4.GetUserSettings(user.ID, "UM4_ClientVersion")

                        If String.IsNullOrEmpty(userClient) Then
                            userClient = "0.0.0.0"
                        End If

                        Dim uClientVersion As New Version(userClient)
                        Dim maxVersList As New Version(maxClientVersion)
                        If uClientVersion < maxVersList And userClient <> "0.0.0.0" Then

                            Dim Tmp_IP As String = String.Empty
                            Dim Tmp_NAME As String = String.Empty
                            Dim Tmp_LastLogIn As Date

                            Dim succLogInDate As Boolean = Date.TryParse(Program.UM4.GetUserSettings(user.ID, "UM4_LastLogIn"), Tmp_LastLogIn)
                            Tmp_IP = Program.UM4.GetUserSettings(user.ID, "UM4_IPAddress")
                            Tmp_NAME = Program.UM4.GetUserSettings(user.ID, "UM4_HostName")

                            Dim outdatedClient As New OutdatedClient
                            outdatedClient.ClientVersion = uClientVersion
                            outdatedClient.UserName = user.UserFullName
                            outdatedClient.HostIP = Tmp_IP
                            outdatedClient.HostName = Tmp_NAME
                            ' LastLogIn stays at its default when the stored timestamp cannot be
                            ' parsed.
                            If succLogInDate = True Then
                                outdatedClient.LastLogIn = Tmp_LastLogIn
                            End If

                            oClients.Add(outdatedClient)
                        End If
                    End If
                Next
            End If
        End If

        ' The same setting and permission checks are repeated before the modal dialog opens; it
        ' appears only when at least one outdated client was found.
        If oClients.Count > 0 And My.Settings.UM4_ShowOutdatedClients = True Then
            If Program.UM4.LoggedUser.ID = 0 OrElse Program.UM4.LoggedUser.HasAuthorisation("UM_ADM_USERS") Then
                Dim theForm As New FormOutdatedClients(oClients)
                theForm.ShowDialog()
            End If
        End If

        Try
            ' A failure while loading the photo is ignored and does not stop the form from
            ' opening.
            LoadPhoto()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removing before adding keeps at most one UpdateData subscription, even if this is called
    ''' repeatedly.
    ''' </summary>
    Public Sub AddEntriesHandler()
        'removes the handle if already existing to prevent duplicates
        If EntriesHandlerAdded Then
            RemoveHandler tmrUpdate.Tick, AddressOf UpdateData
        End If

        AddHandler tmrUpdate.Tick, AddressOf UpdateData
        EntriesHandlerAdded = True
    End Sub

    ''' <summary>
    ''' Detaches UpdateData only if it is attached and clears the flag, so a later AddEntriesHandler
    ''' attaches it again exactly once.
    ''' </summary>
    Public Sub RemoveEntriesHandler()
        If EntriesHandlerAdded Then
            RemoveHandler tmrUpdate.Tick, AddressOf UpdateData
            EntriesHandlerAdded = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the user's stored theme name, shows its base style in the style combo box, and then
    ''' sets the on/off colors of switch buttons in the global Office2007 color table.
    ''' </summary>
    Public Sub LoadUM4Themes()
        Dim theName As String = Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_UM4Theme")
        ThemeManager.Instance.SetCurrentUM4Theme(theName)
        cboStyleBase.SelectedItem = eStyleToItem(ThemeManager.Instance.CurrentUM4Theme.BaseTheme)

        Dim colorTable As DevComponents.DotNetBar.Rendering.Office2007ColorTable = CType(DevComponents.DotNetBar.Rendering.GlobalManager.Renderer, DevComponents.DotNetBar.Rendering.Office2007Renderer).ColorTable
        colorTable.SwitchButton.Default.OnBackColor = Color.LightGreen
        colorTable.SwitchButton.Default.OffBackColor = Color.HotPink

    End Sub

    ''' <summary>
    ''' Runs only when local sync is not disabled and UM4_SynchronizeCalendar is True (a missing
    ''' value is saved as False). If the synchronizer or the RDO session logon fails, it returns
    ''' silently. Each unsynced entry of the logged-in user goes to the default calendar and, when
    ''' the org unit has an Exchange calendar, to that shared folder too.
    ''' </summary>
    Private Sub SyncPersonalEntries()

        Dim syncCalendar As Boolean

        If disableLocalSync = False Then
            If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeCalendar"), syncCalendar) = False Then
                Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeCalendar", False.ToString)
                syncCalendar = False
            End If

            If syncCalendar = True Then
                Dim olSync As OutlookSynchronizer = Nothing
                Try
                    olSync = New OutlookSynchronizer
                Catch ex As Exception
                    Exit Sub
                End Try

                Dim rSess As Redemption.RDOSession
                Try
                    rSess = RedemptionLoader.new_RDOSession()
                    rSess.Logon()
                Catch ex As Exception
                    Exit Sub
                End Try


                olSync.RSession = rSess

                If olSync IsNot Nothing Then

                    Dim unSyncedEntries As New CalendarEntryList
                    unSyncedEntries = Program.UM4.GetUnsyncedCalendarEntriesByUser(Program.UM4.LoggedUser)

                    For Each unsyncEntry As CalendarEntry In unSyncedEntries
                        ' Only entries belonging to the logged-in user are synced, even though the
                        ' list was requested for that user.
                        If unsyncEntry.User.ID = Program.UM4.LoggedUser.ID Then
                            ' Errors are caught per entry, so one failed appointment does not stop
                            ' the rest.
                            Try
                                olSync.SyncAppointment(rSess.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderCalendar), unsyncEntry)
                            Catch ex As System.Exception

                            End Try

                            If unsyncEntry.User.OrgUnit.ID = Program.UM4.LoggedUser.OrgUnit.ID Then
                                'User is in same OrgUnit like logged User

                                Dim OrgUnit As AbsenceOrganisationalUnit = Program.UM4.GetOrganisationalUnitByIDLight(unsyncEntry.User.OrgUnit.ID)

                                ' An empty or whitespace-only calendar ID means the org unit has
                                ' no shared calendar, so only the personal copy is written.
                                If OrgUnit.ExchangeCalendar.Trim = String.Empty Then
                                    'Do Nothing
                                Else
                                    Try
                                        Dim rFolder As Redemption.RDOFolder = Nothing
                                        ' The shared folder is found from the org unit's calendar
                                        ' entry ID together with its store ID.
                                        rFolder = rSess.GetFolderFromID(OrgUnit.ExchangeCalendar, Program.UM4.GetOrgUnitExStoreID(unsyncEntry.User.OrgUnit))
                                        olSync.SyncAppointment(rFolder, unsyncEntry)
                                    Catch ex As Exception

                                    End Try

                                End If
                            End If
                        End If
                    Next
                    ' UM4_LastSync is written once the loop finishes, even if individual
                    ' appointments failed.
                    Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_LastSync", Date.Now.ToString("s"))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like SyncPersonalEntries, but is controlled by UM4_SynchronizeMessages and places each
    ''' unsent message into the Outbox. It updates the same UM4_LastSync setting, so that value
    ''' shows whichever sync ran last.
    ''' </summary>
    Private Sub SyncPersonalMessages()

        Dim syncMessages As Boolean

        If disableLocalSync = False Then
            If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeMessages"), syncMessages) = False Then
                Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeMessages", False.ToString)
                syncMessages = False
            End If

            If syncMessages = True Then
                Dim olSync As OutlookSynchronizer = Nothing
                Try
                    olSync = New OutlookSynchronizer
                Catch ex As Exception
                    Exit Sub
                End Try

                Dim rSess As Redemption.RDOSession
                Try
                    rSess = RedemptionLoader.new_RDOSession()
                    rSess.Logon()
                Catch ex As Exception
                    Exit Sub
                End Try

                olSync.RSession = rSess

                If olSync IsNot Nothing Then
                    Dim unsentMessages As New UserMessageList
                    unsentMessages = Program.UM4.GetUnsentMessagesOfUser(Program.UM4.LoggedUser.ID)

                    For Each message As UserMessage In unsentMessages
                        Try
                            olSync.SyncUserMessage(rSess.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderOutbox), message)
                        Catch ex As System.Exception

                        End Try
                    Next
                    Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_LastSync", Date.Now.ToString("s"))
                End If
            End If
        End If
    End Sub

    Private Sub JumpToEntryID()
        If EntryIDToShow > 0 Then
            ' Selects the stored entry on the timeline, then clears the ID so the jump happens
            ' only once.
            Dim calEntry As CalendarEntry = Program.UM4.GetCalendarEntryByID(EntryIDToShow)
            timeLineMain.SelectEntry(calEntry)
            EntryIDToShow = 0
        End If
    End Sub

    ''' <summary>
    ''' Also called from the constructor, where the manning-level flag is parsed a second time the
    ''' same way.
    ''' </summary>
    Private Sub LoadPersonalAvailabilityOptions()
        Dim strShowAvail As String = Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel")

        If Not Boolean.TryParse(strShowAvail, timeLineMain.ShowAvailability) Then
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel", False.ToString)
            timeLineMain.ShowAvailability = False
        End If

        Dim calcApplication As Boolean = False
        ' When the user has no valid value, the global parameter decides ("1" means True), and the
        ' result is saved as the user's own setting so later reads no longer depend on the global
        ' value.
        If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountApplications"), calcApplication) = False Then
            Dim tmpStr As String = Program.UM4.GetGlobalParameter("PERSONAL_STRENGTH_CALCAPP")
            calcApplication = tmpStr = "1"

            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountApplications", calcApplication.ToString)
        End If

        Dim calcHalfDays As Boolean = False
        ' Same fallback as above, using PERSONAL_STRENGTH_HALFDAYS for half-day counting.
        If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountHalfDays"), calcHalfDays) = False Then
            Dim tmpStr As String = Program.UM4.GetGlobalParameter("PERSONAL_STRENGTH_HALFDAYS")
            calcHalfDays = tmpStr = "1"

            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountHalfDays", calcHalfDays.ToString)
        End If

        timeLineMain.CalcApplicatedAvailability = calcApplication
        timeLineMain.CalcHalfDaysAvailability = calcHalfDays
    End Sub

End Class
