Imports System.Configuration
Imports System.Threading
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.IO
Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils
Imports System.Globalization
Imports System.Threading.Thread
Imports Evrolor.Zeiterfassung.Logic
Imports EvroLor.UserManagement
Imports Evrolor.Zeiterfassung.Data
Imports Evrolor.Zeiterfassung.Data.Einstellungen
Imports Evrolor.Common.Core.Zeiterfassung
Imports Evrolor.Common.Core.Zeiterfassung.Interfaces
Imports EvroLor.Common

Module Program

    ''' <summary>
    ''' Login mode names compared against My.Settings.UM4_LoginMode in LaunchUM4. LOGIN_EXCHANGE and
    ''' LOGIN_WINAUTH are also compared against the global parameter DEFAULT_AUTOMATIC_LOGIN_TYPE,
    ''' so these strings must match what is stored there.
    ''' </summary>
    Private Const LOGIN_STANDALONE As String = "STANDALONE"
    Private Const LOGIN_WINAUTH As String = "WINAUTH"
    Private Const LOGIN_NETWORK As String = "NETWORK"
    Private Const LOGIN_EXCHANGE As String = "EXCHANGE"
    Private Const LOGIN_ADMIN As String = "ADMIN"

    ''' <summary>
    ''' Set to True when any command-line argument contains FULL_TYPE_EDITOR in any letter case; it
    ''' is public, so other code can read it after Main has parsed the arguments.
    ''' </summary>
    Public FullTypeEditorEnabled As Boolean = False

    ''' <summary>
    ''' Base address for the self-update check: searchForUpdate reads updatePath &amp;
    ''' updateFilename, and the silent path downloads updatePath &amp; "/Updater.exe".
    ''' </summary>
    Private updatePath As String = "http://updates.example/updates/um4/1.0"
    Private updateFilename As String = "/update.txt"
    ''' <summary>
    ''' Passed unchanged as the third pipe-separated field of the argument string given to the
    ''' downloaded updater.
    ''' </summary>
    Private Key As String = "UPDATER_KEY_PLACEHOLDER"

    Private splash As UM4SplashScreen
    ''' <summary>
    ''' Runs ShowWaitWindow on its own thread, so the wait form gets its own message loop while Main
    ''' blocks on the database test. It is started only once, in Main, and only when a connection
    ''' string exists.
    ''' </summary>
    Private thrd_WaitWindow As New Thread(AddressOf ShowWaitWindow)

    ''' <summary>
    ''' Created on the main thread but run by the wait thread's Application.Run. The other thread
    ''' therefore closes it only through BeginInvoke, and only once its handle exists.
    ''' </summary>
    Private frmWaiting As New FormWaitingForConnection
    ''' <summary>
    ''' Replaced by LaunchUM4 before UpdateDatabase runs. UpdateDbProgressHandler sets it to Nothing
    ''' when a run completes and creates it again when the next run reports 0.
    ''' </summary>
    Public frmUpdateDbProgressBar As FormSingleProgress = New FormSingleProgress()


    Private ReadOnly Log As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' Every UM4 call goes through the business facade's manager. LaunchUM4 must give the facade
    ''' its connection string before any use of this property.
    ''' </summary>
    Public ReadOnly Property UM4 As EvroLor.AbsenceManagement.AbsenceManager
        Get
            Return ZEFacade.UM4Manager
        End Get
    End Property

    ''' <summary>
    ''' Result of searchForUpdate. Notify shows the update dialog, Silent downloads and starts the
    ''' updater without asking, and None does nothing.
    ''' </summary>
    Private Enum updateStatus
        Silent = 0
        Notify = 1
        None = 2
    End Enum

    ''' <summary>
    ''' Holds the first argument containing "://"; once found, argument parsing stops. After login
    ''' it is read as an "&amp;"-separated list of key=value pairs.
    ''' </summary>
    Private urlString As String = String.Empty

    ''' <summary>
    ''' These flags are set from command-line keywords. After login the first one set, in the order
    ''' below, opens its own modal window, and the program then ends without showing the main
    ''' window.
    ''' </summary>
    Private window_newEntry As Boolean = False
    Private window_viewEntries As Boolean = False
    Private window_viewMsgs As Boolean = False
    Private window_printCalMonths As Boolean = False
    Private window_printCalYears As Boolean = False
    ''' <summary>
    ''' When set, LaunchUM4 recalculates carried leave for the current year instead of logging in
    ''' and opening any window.
    ''' </summary>
    Private recalculate_subtractions As Boolean = False
    ''' <summary>
    ''' The per-user setting "UM4_Language". Only "en-GB" and "de-DE" change the thread cultures;
    ''' any other value keeps the operating system culture.
    ''' </summary>
    Private lang As String = "operating_system"
    ''' <summary>
    ''' Calendar entry ID taken from an "open=1" link. It is handed to the main window as
    ''' EntryIDToShow; 0 means no entry is preselected.
    ''' </summary>
    Private entryIDToShow As ULong = 0

    Public FormUrlaubsManager As FormUrlaubsmanager
    ''' <summary>
    ''' Encrypts connection strings written to the config file. It also decrypts stored connection
    ''' strings that do not start with "Data Source" and the saved login password.
    ''' </summary>
    Private crypt As New Cryptor

    ''' <summary>
    ''' Filled from the config file in Main and decrypted when needed. LaunchUM4 then passes it to
    ''' both facades; ConnectionSuccessful is the only route into LaunchUM4 in this module.
    ''' </summary>
    Private cnnStr As String = String.Empty

#Region "ZE"
    Public ReadOnly Property ZEFacade() As AbstractBusinessFacade
        Get
            Return SingletonBusinessFacade.Instance
        End Get
    End Property
    ''' <summary>
    ''' Seeds the global MIN_CLIENT_VERSION when it is empty. It also raises that parameter when the
    ''' stored value is lower, so a newer client lifts the floor for all clients.
    ''' </summary>
    Private MinClientVersion As String = "4.0.158.0"
    ''' <summary>
    ''' True only when the ZEITERFASSUNG module is enabled, a start date is configured and today is
    ''' on or after that date. Any exception while reading the settings yields False.
    ''' </summary>
    Public ReadOnly Property ZEIsActive As Boolean
        Get
            Try
                If (Not UM4.EnabledModules.Contains("ZEITERFASSUNG")) Then Return False
                Dim einstellungenSeit = ZEFacade.ErmittleGlobaleEinstellungen.ZeiterfassungAktivSeit
                If Not einstellungenSeit.HasValue Then Return False
                Dim seit = einstellungenSeit.Value.Date 'MinValues "24:00"-Problem verursachen
                Return (Date.Today >= seit)

            Catch
                Return False
            End Try
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Windows Forms dialogs need a single-threaded apartment, and so does the COM session used for
    ''' mailbox login.
    ''' </summary>
    <STAThread()>
    Sub Main()
        ' set up logging
        ConfigureLog()


        Application.EnableVisualStyles()

        Try
            If Not My.Settings.Upgraded Then
                My.Settings.Upgrade()
                My.Settings.Upgraded = True

                ' Default-Shows Outdated Clients: True, wenn Benutzereinstellungen übernommen wurden um alte Clients zu aktualisieren
                My.Settings.UM4_ShowOutdatedClients = True
            End If

        Catch ex As Exception
            'Expected to throw even frequently. Will fail if program was reinstalled and location changed.
        End Try

        ' Unhandled exceptions from any thread are shown in the exception reporter. TryCast yields
        ' Nothing when the thrown object is not an Exception.
        AddHandler AppDomain.CurrentDomain.UnhandledException, Sub(sender As Object, e As UnhandledExceptionEventArgs)
                                                                   Call New ExceptionReporting.ExceptionReporter().Show(New Exception() {TryCast(e.ExceptionObject, Exception)})
                                                               End Sub

        ' The first element is the executable path, so a count above 1 means at least one real
        ' argument. The loop still visits the path as well.
        Dim s As String() = Environment.GetCommandLineArgs
        ' Matching uses Contains on the upper-cased text, so one argument can set several flags.
        ' Any argument holding a keyword anywhere, such as "/VIEWENTRIES", triggers it.
        If (s.Count > 1) Then
            For Each txt As String In s
                If txt.ToUpper.Contains("FULL_TYPE_EDITOR") Then
                    FullTypeEditorEnabled = True
                End If
                If txt.ToUpper.Contains("NEWENTRY") Then
                    window_newEntry = True
                End If
                If txt.ToUpper.Contains("VIEWENTRIES") Then
                    window_viewEntries = True
                End If
                If txt.ToUpper.Contains("VIEWMESSAGES") Then
                    window_viewMsgs = True
                End If
                If txt.ToUpper.Contains("PRINTCALMONTHS") Then
                    window_printCalMonths = True
                End If
                If txt.ToUpper.Contains("PRINTCALYEARS") Then
                    window_printCalYears = True
                End If
                ' A link argument ends parsing: flags and commands in later arguments are never
                ' seen.
                If txt.Contains("://") Then
                    urlString = txt
                    Exit For
                End If
                ' Starts a second, elevated copy of the program in /CONFIG mode, and this copy
                ' ends at once. A refused elevation prompt is swallowed.
                If (txt.ToUpper.Contains("SET_DATABASE_AS_ADMIN")) Then
                    Dim psi As New ProcessStartInfo(Application.ExecutablePath, "/CONFIG")
                    psi.Verb = "runas"
                    psi.WindowStyle = ProcessWindowStyle.Normal
                    psi.UseShellExecute = True
                    Try
                        Process.Start(psi)
                    Catch
                    End Try
                    Exit Sub
                ElseIf (txt.ToUpper.Contains("SETDATABASE")) Then
                    ' Drops the first 12 characters, the length of "/SETDATABASE". The remainder
                    ' is stored only if it begins with "Data Source"; otherwise the argument is
                    ' ignored and startup continues.
                    Dim cnnStr As String = txt.Substring(12)
                    If (cnnStr.StartsWith("Data Source")) Then
                        Dim config As System.Configuration.Configuration
                        config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                        'Retrieve the connection strings section...
                        Dim configSection As ConnectionStringsSection
                        configSection = CType(config.GetSection("connectionStrings"), ConnectionStringsSection)
                        Try
                            ' Updates the existing entry, or adds it with a full save when absent.
                            ' The value is always stored encrypted, and RefreshSection makes the
                            ' next read see the new value.
                            If configSection.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") IsNot Nothing Then
                                configSection.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString = crypt.Encrypt(cnnStr)
                                config.Save(ConfigurationSaveMode.Modified)
                            Else
                                configSection.ConnectionStrings.Add(New ConnectionStringSettings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString", crypt.Encrypt(cnnStr)))
                                config.Save(ConfigurationSaveMode.Full)
                            End If
                            ConfigurationManager.RefreshSection("connectionStrings")
                        Catch ex As Exception
                            ' Writing the config file next to the executable usually needs
                            ' administrator rights. On failure the user is told to log in as
                            ' administrator and the program ends.
                            MessageBox.Show(My.Resources.Resources.WORD_Access_Refuses & ", " & My.Resources.Resources.WORD_Please_Admin_Login, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If
                End If
                ' CONFIG and UPDATE each open a single modal dialog and end the program without
                ' connecting. RECALCULATE_SUBTRACTIONS only sets its flag, and startup continues.
                If (txt.ToUpper.Contains("CONFIG")) Then
                    Dim dbm As New FormDBConnection
                    dbm.ShowDialog()
                    Exit Sub

                    ' Dieser Aufruf dient noch für das UM4Update-Menü (Hilfe)
                ElseIf (txt.ToUpper.Contains("UPDATE")) Then
                    Dim fuct As New FormUpdateControlNew
                    fuct.ShowRestartWarning = False
                    fuct.ShowDialog()
                    Exit Sub

                ElseIf (txt.ToUpper.Contains("RECALCULATE_SUBTRACTIONS")) Then
                    recalculate_subtractions = True
                End If
            Next
        End If

        ' The splash is shown before the slow connection test. DoEvents lets it paint, because the
        ' UI thread blocks until the main window opens.
        If My.Settings.UM4_ShowSplash Then
            splash = New UM4SplashScreen()
            splash.Show()
            Application.DoEvents()
        End If

        ' The connection string is read again here, so a value written by SETDATABASE above is
        ' picked up in the same run.
        Dim config1 As System.Configuration.Configuration
        config1 = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        'Retrieve the connection strings section...
        Dim configSection1 As ConnectionStringsSection
        configSection1 = CType(config1.GetSection("connectionStrings"), ConnectionStringsSection)
        If (configSection1.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") IsNot Nothing) Then
            cnnStr = configSection1.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString()
        End If
        ' With no connection string, an administrator gets the connection dialog directly. Anyone
        ' else starts an elevated /CONFIG copy, and this process falls through to the end of Main.
        If cnnStr = String.Empty Then
            If MessageBox.Show(My.Resources.Resources.WORD_SQLConnectionDoesntExist, "UrlaubsManager 4", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
                    Dim dbm As New FormDBConnection
                    dbm.ShowDialog()
                    Exit Sub
                Else
                    Dim psi As New ProcessStartInfo(Application.ExecutablePath, "/CONFIG")
                    psi.Verb = "runas"
                    psi.WindowStyle = ProcessWindowStyle.Normal
                    psi.UseShellExecute = True
                    Try
                        Process.Start(psi)
                    Catch
                    End Try
                End If
            End If
        Else
            ' A value starting with "Data Source" is used as plain text; anything else is taken to
            ' be encrypted and is decrypted first.
            If (Not cnnStr.StartsWith("Data Source")) Then
                cnnStr = crypt.Decrypt(cnnStr)
            End If
            ' The wait thread waits up to 3 seconds before showing its form, so a fast connection
            ' test finishes without the form appearing.
            thrd_WaitWindow.Start()

            Dim result As Boolean = False
            Dim sqlCnn = New SqlClient.SqlConnection(cnnStr)
            Dim tester = New SQLConnectionTester(sqlCnn)

            Try
                ' A thrown exception counts the same as a failed test, and both lead to
                ' ConnectionFailed.
                result = tester.TestDatabaseAccess()
            Catch ex As Exception
                result = False
            End Try

            If (Not result) Then
                ConnectionFailed()
            Else
                ' Three outcomes are possible: True continues startup, False reports missing
                ' stored procedures, and Nothing means the check itself threw. Because comparing
                ' Nothing = True gives Nothing, that last case falls to ConnectionFailed.
                Dim validity As Boolean? = Nothing
                Try
                    validity = tester.TestDatabaseValidity()
                Catch ex As Exception
                    validity = Nothing
                End Try
                If (validity = True) Then
                    ConnectionSuccessful()
                ElseIf (validity = False) Then
                    ' Tells the wait thread not to show its form, or to close it once shown,
                    ' before the modal error message appears.
                    skipWindowDisplay = True

                    If (frmWaiting.IsHandleCreated()) Then
                        frmWaiting.BeginInvoke(Sub()
                                                   frmWaiting.Close()
                                               End Sub)
                    End If
                    MessageBox.Show(My.Resources.Resources.ERR_DB_MissingSP, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ConnectionFailed()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A missing or broken log configuration is reported only on the console, and startup continues
    ''' without logging. ConfigureAndWatch re-reads the file when it changes on disk.
    ''' </summary>
    Private Sub ConfigureLog()
        ' log4net is explicitly configured from an xml file (fileextension *.config).
        ' In order to avoid problems with Windows Service versions, the configuration file is
        ' not deployed with Visual Studio's "Publish Wizard".

        Try
            Dim logConfigurationPath = LogConfiguration.GetLogConfigurationPath()
            Dim fleInfo = New FileInfo(logConfigurationPath)
            If fleInfo.Exists Then
                log4net.Config.XmlConfigurator.ConfigureAndWatch(fleInfo)
            Else
                Dim errMsg = "Logging configuration does not exist: " & logConfigurationPath
                Console.WriteLine(errMsg)
                ' Thrown only so that the shared Catch below prints the message. It never leaves
                ' this method.
                Throw New Exception(errMsg)
            End If
        Catch ex As Exception
            Console.WriteLine("log4net is not configured:" & Environment.NewLine & "{0}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The main startup path after a good database test. It sets the facade connection strings,
    ''' checks for network updates and the minimum client version, updates the database and logs in.
    ''' It then handles link or command-line actions, checks for self-updates, and finally shows the
    ''' main window modally.
    ''' </summary>
    Private Sub LaunchUM4()
        ' Parsing into a builder lets the password be masked before the connection string is
        ' written to the log.
        Dim logCnnStr As New SqlClient.SqlConnectionStringBuilder(cnnStr)
        If Not String.IsNullOrEmpty(logCnnStr.Password) Then logCnnStr.Password = "*****"
        Log.Info("LaunchUM4 ... ConnectionString: " & logCnnStr.ConnectionString)

        ' set configuration string for ZE
        Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.ConnectionString = cnnStr
        Log.Info("ZE Facade success !")

        ' set configuration string for UM5
        QuavaTor.Businnes.Facade.Instance.ConnectionString = cnnStr
        Log.Info("UM5 Facade success !")

        'UPDATE VON NETWERKUPDATE PRÜFBARE GLOBALEN PARAMETER UND ÜBERPRÜFEN OB NETZWERKUPDATE VORHANDBEN
        ' FALLS AKTIV UPDATEPARAMETER VORGEBEN

        If ((UM4.GetGlobalParameter("DISABLE_AUTOMATIC_UPDATES") = "0") AndAlso (UM4.GetGlobalParameter("UM_NETWORK_UPDATE") = "1")) Then
            Try

                Dim updatedir As String = UM4.GetGlobalParameter("UM_NETWORK_UPDATE_PATH")
                Dim updateparameter As String = UM4.GetGlobalParameter("UM_NETWORK_UPDATE_PARAMETER")
                Dim updateNewversion As String = UM4.GetGlobalParameter("UM_NETWORK_UPDATE_VERSION")
                Dim updatefile As String = System.IO.Path.Combine(updatedir, "UM4Setup.exe")
                If System.IO.File.Exists(updatefile) Then
                    Dim versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(updatefile)

                    Dim vSetup As Version = New Version(versionInfo.ProductVersion)
                    Dim vClient As Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version

                    Dim v As String = vSetup.ToString + ".0"

                    'Vergleich UM4Setup.Exe Version mit UM_NETWORK_UPDATE_VERSION Globalen Parameter
                    If String.Compare(updateNewversion, v) = 0 Then

                        ' The setup starts only when it is newer than the running assembly. End
                        ' then stops this process at once, without running Finally blocks or
                        ' saving settings.
                        If vSetup > vClient Then
                            MessageBox.Show(My.Resources.Resources.TEXT_RunNetworkUpdate, "UrlaubsManager 4 Update")
                            If String.IsNullOrWhiteSpace(updateparameter) Then
                                Process.Start(updatefile)
                            Else
                                Process.Start(updatefile, updateparameter)
                            End If
                            End
                        End If
                    End If
                Else
                    Log.Warn("Netzwerk-Updatepfad existiert nicht: " & updatefile)
                End If
            Catch Ex As Exception
                ' Any error, for example an unreadable path or a ProductVersion that Version
                ' cannot parse, skips the network update and startup continues.
                Log.Error("LaunchUM4 ... Kein Setup gefunden? ... Update übersprungen")
            End Try
        End If

        Dim UM4Version As Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version

        Log.Info("UM4-Version: " & UM4Version.ToString)
        Dim MinAppVersion As String = UM4.GetGlobalParameter("MIN_CLIENT_VERSION")
        ' An empty MIN_CLIENT_VERSION is seeded with this client's constant, and no version check
        ' happens on this run.
        If (MinAppVersion = String.Empty) Then
            UM4.SetGlobalParameter("MIN_CLIENT_VERSION", MinClientVersion)
        Else
            Dim MinVersion As Version = New Version(MinAppVersion)
            ' An older client must update. If the update dialog does not return OK, End stops the
            ' process; if it does, Exit Sub skips login and the main window for this run.
            If (UM4Version < MinVersion) Then
                If (splash IsNot Nothing) Then
                    splash.Close()
                End If
                MessageBox.Show(My.Resources.Resources.MSG_VersionNotCompatible, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim formUpdate = New FormUpdateControlNew
                If formUpdate.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    ' Wenn der Update-Dialog abgebrochen wird: Anwendung beenden
                    End
                End If
                Exit Sub
            ElseIf (New Version(MinClientVersion) > MinVersion) Then
                ' UM4-Version ist aktualler als MinVersion
                ' => trage Update-Version ein (falls Update durchgeführt wurde oder UM4-Version neuer als Starbestand)
                UM4.SetGlobalParameter("MIN_CLIENT_VERSION", MinClientVersion)
            End If
        End If

        ' Runs before UpdateDatabase, so the database update never sees a February 29 expiry date.
        FixFebruary29()

        ' Reduktion von Urlaubstage sollte in die unten stehenden Updates (u.a. mit dem -> CalculateCarriedLeave) einbezogen werden,
        ' wenn der jeweilige Nutzer den Eintrag ändert.
        frmUpdateDbProgressBar = CreateCalendarEntryDaysProgressForm()
        ' UpdateDatabase reports its progress through this event; the handler shows, advances and
        ' closes the progress form.
        AddHandler UM4.UpdateDbProgress, AddressOf UpdateDbProgressHandler
        UM4.UpdateDatabase()

        ' In standalone mode the splash stays visible, because no login dialog will need the
        ' screen.
        If (UM4.GetGlobalParameter("LOGIN_STANDALONE") <> "1") Then
            If (splash IsNot Nothing) Then
                splash.Hide()
            End If
        End If

        ' Recalculation mode shows only a confirmation message and skips login, the main window
        ' and the update check.
        If recalculate_subtractions Then
            UM4.RecalculateAllCarriedLeave(DateTime.Now.Year, False)
            MessageBox.Show(My.Resources.Resources.MSG_RecalculationDone)
        Else
            Dim loginmode As String = My.Settings.UM4_LoginMode
            Dim userid As UInt64 = Nothing
            ' A missing or non-numeric saved login ID becomes 0.
            If Not UInt64.TryParse(My.Settings.UM4_LoginID, userid) Then
                userid = 0
            End If
            Dim password As String = My.Settings.UM4_LoginPassword
            Dim warning As String = String.Empty

            ' A global standalone setting overrides the saved login mode, and authentication runs
            ' without any stored credentials.
            If (UM4.GetGlobalParameter("LOGIN_STANDALONE") = "1") Then
                Dim errMsg As String = String.Empty

                UM4.AuthenticateStandalone(errMsg)
            ElseIf (Not loginmode = "NONE" AndAlso Not loginmode = String.Empty) Then
                ' Holding the left Shift key during startup skips every automatic login, so the
                ' logon dialog below always opens.
                If (Not System.Windows.Input.Keyboard.IsKeyDown(System.Windows.Input.Key.LeftShift)) Then
                    ' The saved password is stored encrypted; an empty one is passed on as empty.
                    If (password <> String.Empty) Then
                        password = crypt.Decrypt(password)
                    End If
                    Dim exchangeLoginOk As Boolean = False
                    Dim exchangeUserUnknown As Boolean = False

                    ' Both automatic modes first find out which identity is known. exchangeLoginOk
                    ' is True when a user matches the Windows account SID, and exchangeUserUnknown
                    ' is True when a user matches the current mailbox address (ID <> 0). Lookup
                    ' failures count as False.
                    If loginmode = LOGIN_EXCHANGE OrElse loginmode = LOGIN_WINAUTH Then

                        Try
                            exchangeLoginOk = (UM4.GetUserByNTSID(Security.Principal.WindowsIdentity.GetCurrent.User.Value.ToString).ID <> 0)
                        Catch ex As Exception
                            exchangeLoginOk = False
                        End Try

                        Dim oOutlook As Redemption.RDOSession = Nothing
                        Try
                            oOutlook = RedemptionLoader.new_RDOSession()
                            oOutlook.Logon()
                            exchangeUserUnknown = (UM4.GetUserByExchangeID(oOutlook.CurrentUser.Address).ID <> 0)
                        Catch ex As Exception
                            exchangeUserUnknown = False
                        Finally
                            ' The probe session is always logged off and its COM object released,
                            ' even when the lookup failed.
                            If oOutlook IsNot Nothing Then
                                Try
                                    oOutlook.Logoff()
                                Catch
                                End Try
                                If Runtime.InteropServices.Marshal.IsComObject(oOutlook) Then Runtime.InteropServices.Marshal.ReleaseComObject(oOutlook)
                            End If
                        End Try

                    End If

                    ' ADMIN mode authenticates user ID 0 with the saved password.
                    If loginmode = LOGIN_ADMIN Then
                        UM4.AuthenticateUser(0, password, warning)
                    ElseIf loginmode = LOGIN_EXCHANGE Then
                        ' With neither identity known, no automatic login happens. Otherwise the
                        ' global default wins if its identity is known, else the other one is
                        ' used. Example: default EXCHANGE with only the SID known switches to
                        ' WINAUTH.
                        If exchangeUserUnknown OrElse exchangeLoginOk Then
                            Dim defaultLogin As String = UM4.GetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE")
                            If defaultLogin = LOGIN_EXCHANGE Then
                                If Not exchangeUserUnknown Then defaultLogin = LOGIN_WINAUTH
                            Else
                                If Not exchangeLoginOk Then defaultLogin = LOGIN_EXCHANGE
                            End If

                            If defaultLogin = LOGIN_EXCHANGE Then
                                Dim oOutlook As Redemption.RDOSession = Nothing
                                Try
                                    oOutlook = RedemptionLoader.new_RDOSession
                                    oOutlook.Logon
                                Catch ex As Exception
                                    ' If no mailbox session can be opened, LaunchUM4 ends here
                                    ' without showing the logon dialog or the main window.
                                    Exit Sub
                                End Try

                                If Not oOutlook Is Nothing Then
                                    UM4.AuthenticateUserByExchangeID(oOutlook.CurrentUser.Address, warning)
                                End If
                            Else
                                ' This overload takes no ID or password; it uses Windows-account
                                ' authentication in the manager.
                                UM4.AuthenticateUser(warning)
                            End If
                        End If

                    ElseIf loginmode = LOGIN_NETWORK Then
                        ' NETWORK mode uses the saved numeric ID and the decrypted password.
                        UM4.AuthenticateUser(userid, password, warning)
                    ElseIf loginmode = LOGIN_WINAUTH Then
                        ' Same identity resolution as in the EXCHANGE branch: the global default
                        ' applies only if its identity matched.
                        If exchangeUserUnknown OrElse exchangeLoginOk Then
                            Dim defaultLogin As String = UM4.GetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE")
                            If defaultLogin = LOGIN_EXCHANGE Then
                                If Not exchangeUserUnknown Then defaultLogin = LOGIN_WINAUTH
                            Else
                                If Not exchangeLoginOk Then defaultLogin = LOGIN_EXCHANGE
                            End If
                            If defaultLogin = LOGIN_EXCHANGE Then
                                Dim oOutlook As Redemption.RDOSession = Nothing
                                Try
                                    oOutlook = RedemptionLoader.new_RDOSession
                                    oOutlook.Logon
                                Catch ex As Exception
                                    Exit Sub
                                End Try

                                If Not oOutlook Is Nothing Then
                                    UM4.AuthenticateUserByExchangeID(oOutlook.CurrentUser.Address, warning)
                                End If
                            Else
                                UM4.AuthenticateUser(warning)
                            End If
                        End If
                    ElseIf loginmode = LOGIN_STANDALONE Then
                        ' A saved STANDALONE mode logs in only while the global standalone
                        ' parameter is still "1".
                        If UM4.GetGlobalParameter("LOGIN_STANDALONE") = "1" Then
                            Dim errMsg As String = String.Empty
                            UM4.AuthenticateStandalone(errMsg)
                        End If
                    End If
                End If
            End If

            ' Any failed, skipped or missing automatic login ends in the interactive logon dialog.
            ' If that dialog also leaves the user unauthenticated, LaunchUM4 simply ends.
            If (Not UM4.LoggedUser.Authenticated) Then
                Dim formLogonButtons As New FormLogonButtons
                formLogonButtons.ShowDialog()
            End If

            If (UM4.LoggedUser.Authenticated) Then
                Try
                    ' A failed settings read falls back to the operating system language.
                    lang = UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_Language")
                Catch ex As Exception
                    lang = "operating_system"
                End Try

                Select Case lang
                    Case "en-GB"
                        CurrentThread.CurrentUICulture = New CultureInfo(lang)
                        CurrentThread.CurrentCulture = New CultureInfo(lang)
                        UM4.Language = lang.Substring(0, 2)
                    Case "de-DE"
                        CurrentThread.CurrentUICulture = New CultureInfo(lang)
                        CurrentThread.CurrentCulture = New CultureInfo(lang)
                        UM4.Language = lang.Substring(0, 2)
                    Case Else
                        ' Takes the first two letters of the current culture name, for example
                        ' "de-AT" gives "de".
                        UM4.Language = CultureInfo.CurrentCulture.ToString.Substring(0, 2)
                End Select

                If Not String.IsNullOrEmpty(urlString) Then
                    ' Only the lower- and upper-case scheme spellings are stripped. What remains
                    ' is matched by substring, not parsed as a URI.
                    urlString = urlString.Replace("um4://", String.Empty)
                    urlString = urlString.Replace("UM4://", String.Empty)
                    If urlString.Contains("requestNewEntry") Then
                        window_newEntry = True
                    ElseIf Not urlString.Contains("open=1") Then
                        If (splash IsNot Nothing) Then
                            splash.Close()
                        End If
                        ' Example: "entryID=42&action=APPROVAL/" splits into "entryID=42" and
                        ' "action=APPROVAL/"; removing slashes gives entryID 42 and action
                        ' "APPROVAL". A pair without "=" makes parts(1) throw.
                        Dim parameters() As String = urlString.Split("&")
                        Dim entryID As ULong = 0
                        Dim action As String = String.Empty

                        For Each param As String In parameters
                            If param.Contains("entryID") Then
                                Dim parts() As String = param.Split("=")
                                parts(1) = parts(1).Replace("/", String.Empty)
                                entryID = ULong.Parse(parts(1))
                            End If
                            If param.Contains("action") Then
                                Dim parts() As String = param.Split("=")
                                parts(1) = parts(1).Replace("/", String.Empty)
                                action = parts(1)
                            End If
                        Next

                        Dim cE As CalendarEntry = UM4.GetCalendarEntryByID(entryID)

                        ' Entries already in a final state only show a message and stop. An entry
                        ' already deputy-approved stops only when the link asks for the same
                        ' deputy approval.
                        If cE.ActualStatus = "APPROVAL" Then
                            MessageBox.Show(My.Resources.Resources.MSG_MailLink_AlreadyApproved, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf cE.ActualStatus = "DISAPPROVAL" Then
                            MessageBox.Show(My.Resources.Resources.MSG_MailLink_AlreadyDisapproved, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf cE.ActualStatus = "CANCELATION" Then
                            MessageBox.Show(My.Resources.Resources.MSG_MailLink_AlreadyCancelled, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf cE.ActualStatus = "DEPUTYAPPROVAL" AndAlso action = "DEPUTYAPPROVAL" Then
                            MessageBox.Show(My.Resources.Resources.MSG_MailLink_AlreadyDeputyApproved, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf action = "APPROVAL" AndAlso (cE.ActualStatus = "APPLICATION" OrElse cE.ActualStatus = "DEPUTYAPPROVAL" OrElse cE.ActualStatus = "PARTIALAPPROVAL") Then
                            If MessageBox.Show(My.Resources.Resources.MSG_MailLink_QuestionApprove, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                UM4.SetCalendarEntry(cE, action, True, "", False, "", Nothing, False)
                            End If
                        ElseIf action = "APPROVAL" AndAlso cE.ActualStatus = "CANCELAPPLICATION" Then
                            If MessageBox.Show(My.Resources.Resources.MSG_MailLink_QuestionCancelCancel, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                UM4.SetCalendarEntry(cE, action, True, "", False, "", Nothing, False)
                            End If
                        ElseIf action = "DISAPPROVAL" Then
                            If MessageBox.Show(My.Resources.Resources.MSG_MailLink_QuestionDisapprove, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                UM4.SetCalendarEntry(cE, action, True, "", False, "", Nothing, False)
                            End If
                        ElseIf action = "DEPUTYDISAPPROVAL" Then
                            If MessageBox.Show(My.Resources.Resources.MSG_MailLink_QuestionDeputyDisapprove, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Dim wrn As String = ""
                                ' A deputy disapproval is stored as DISAPPROVAL, and the original
                                ' action name is passed along as an extra argument.
                                UM4.SetCalendarEntry(cE, "DISAPPROVAL", True, wrn, False, action, Nothing, False)
                            End If
                        ElseIf action = "CANCELATION" Then
                            If MessageBox.Show(My.Resources.Resources.MSG_MailLink_QuestionCancel, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                UM4.SetCalendarEntry(cE, action, True, "", False, "", Nothing, False)
                            End If
                        ElseIf action = "DEPUTYAPPROVAL" Then
                            If MessageBox.Show(My.Resources.Resources.MSG_MailLink_QuestionDeputyApprove, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                UM4.SetCalendarEntry(cE, action, True, "", False, "", Nothing, False)
                            End If
                        End If

                        ' Shows what the last manager call did, if anything, before ending.
                        Dim adcf As New FormActionMessageDisplay
                        adcf.Actions = UM4.GetLastActionInfo
                        If adcf.Actions.Count > 0 Then adcf.ShowDialog()
                        Exit Sub
                    ElseIf urlString.Contains("open=1") Then
                        Dim parameters() As String = urlString.Split("&")
                        Dim entryID As ULong = 0

                        For Each param As String In parameters
                            If param.Contains("entryID") Then
                                Dim parts() As String = param.Split("=")
                                parts(1) = parts(1).Replace("/", String.Empty)
                                entryID = ULong.Parse(parts(1))
                            End If
                        Next

                        ' An "open=1" link does not end startup. It only marks the entry for the
                        ' main window and clears the link.
                        entryIDToShow = entryID
                        urlString = String.Empty
                    End If
                End If

                ' The first flag set, in this order, opens its window modally and ends the
                ' program; the update check and the main window are skipped.
                If (window_newEntry) Then
                    Dim fm As New FormSetCalendarEntry(Nothing, Nothing, False)
                    fm.ShowDialog()
                    Exit Sub
                ElseIf (window_viewEntries) Then
                    Dim fm As New FormEntryOverview
                    fm.User = UM4.LoggedUser
                    fm.Text = My.Resources.Resources.WORD_EntryOverView
                    fm.Year = DateTime.Now.Year

                    fm.ShowDialog()
                    Exit Sub
                ElseIf (window_viewMsgs) Then
                    ' The messages panel is hosted full-size in a pop-up window, with its pins
                    ' hidden.
                    Dim fpup As New FormPanelPopUp
                    Dim ppc As New PanelMessages
                    ppc.Visible = True
                    ppc.Opened = True
                    ppc.hidePins()
                    ppc.Dock = DockStyle.Fill
                    fpup.Controls.Add(ppc)
                    fpup.ShowDialog()
                    Exit Sub
                ElseIf (window_printCalMonths) Then
                    Dim fm As New FormMonthOverViewOptions()
                    fm.StartDate = New DateTime(DateTime.Now.Year, 1, 1)
                    fm.ShowDialog()
                    Exit Sub
                ElseIf (window_printCalYears) Then
                    Dim fm As New FormPrintYearOptions()
                    fm.ShowDialog()
                    Exit Sub
                End If

                ' Global DISABLE_AUTOMATIC_UPDATES "1" always wins. Otherwise the per-user
                ' "UM4_AutoUpdate" value is parsed as a Boolean ("True"/"False", any case), and an
                ' unparsable value falls back to My.Settings.
                Dim checkForUpdates As Boolean = True
                If (UM4.GetGlobalParameter("DISABLE_AUTOMATIC_UPDATES") = "1") Then
                    checkForUpdates = False
                Else
                    Dim caua As String = UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_AutoUpdate")
                    If Not Boolean.TryParse(caua, checkForUpdates) Then
                        checkForUpdates = My.Settings.UM4_AutoUpdate
                    End If
                End If

                If checkForUpdates Then
                    Select Case searchForUpdate()
                        Case updateStatus.None
                        Case updateStatus.Notify
                            Dim fm As New FormUpdateControlNew
                            fm.ShowRestartWarning = False
                            fm.ShowDialog()
                        Case updateStatus.Silent
                            Dim client As New System.Net.WebClient
                            ' The updater receives executable path|update base|key|original
                            ' command line, separated by "|".
                            Dim parameter As String = Application.ExecutablePath & "|" & updatePath & "|" & Key & "|" & Command()
                            ' Any older Updater.exe in the temp folder is deleted first, so a
                            ' failed download cannot leave a stale updater to start.
                            If IO.File.Exists(IO.Path.GetTempPath() & "Updater.exe") Then IO.File.Delete(IO.Path.GetTempPath() & "Updater.exe")
                            Try
                                client.DownloadFile(updatePath & "/Updater.exe", IO.Path.GetTempPath() & "Updater.exe")
                            Catch ex As System.Net.WebException
                                Dim response As System.Net.HttpWebResponse = TryCast(ex.Response, System.Net.HttpWebResponse)
                                ' HTTP 403 gets its own message; other web errors show their text.
                                ' Either way LaunchUM4 ends here without the main window.
                                If response IsNot Nothing AndAlso response.StatusCode = System.Net.HttpStatusCode.Forbidden Then
                                    MessageBox.Show(My.Resources.Resources.MSG_Update403)
                                Else
                                    MessageBox.Show(ex.Message)
                                End If
                                Exit Sub
                            End Try
                            Dim Info As New ProcessStartInfo
                            Info.UseShellExecute = True
                            Info.WorkingDirectory = Application.StartupPath
                            Info.FileName = IO.Path.GetTempPath() & "Updater.exe"
                            ' The updater is started elevated. A refused prompt is swallowed, and
                            ' startup continues to the main window.
                            Info.Verb = "runas"
                            Info.Arguments = parameter
                            Try
                                Process.Start(Info)
                            Catch
                            End Try
                    End Select
                End If

                ' The splash was hidden for the login dialogs and is shown again while plugins
                ' load.
                If (UM4.GetGlobalParameter("LOGIN_STANDALONE") <> "1") Then
                    If (splash IsNot Nothing) Then
                        splash.Show()
                    End If
                End If
                Application.DoEvents()

                Dim pm As PluginManager = PluginManager.Instance
                ' A plugin initialization failure is logged, and the main window opens without the
                ' plugins.
                Try
                    pm.Manager = UM4
                    pm.Initialize()
                Catch ex As Exception
                    Log.Error("PluginManager initialization failed", ex)
                End Try

                ' Lets the manager end the program through Application.Exit.
                AddHandler UM4.TerminateProcess, AddressOf ExitApplication
                ' Reload picks up settings written since startup before the main window reads
                ' them.
                My.Settings.Reload()
                FormUrlaubsManager = New FormUrlaubsmanager(False)
                AddHandler FormUrlaubsManager.SwitchUser, AddressOf SwitchUser
                If (splash IsNot Nothing) Then
                    splash.Close()
                End If
                ' Must be set before ShowDialog, which blocks until the main window closes.
                ' Plugins are released and settings saved only after that.
                FormUrlaubsManager.EntryIDToShow = entryIDToShow
                FormUrlaubsManager.ShowDialog()

                pm.Release()
                My.Settings.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks every leave-balancing payment from the time-tracking start date up to two years ahead,
    ''' and recomputes its hours day by day from the linked calendar entry. Nothing runs when time
    ''' tracking is off or has no start date.
    ''' </summary>
    Private Sub MehrtagZeitausgleichReparieren()
        Dim einstellungen As GlobaleEinstellungen = ZEFacade.ErmittleGlobaleEinstellungen
        If Not einstellungen.ZeiterfassungAktiv _
            OrElse Not einstellungen.ZeiterfassungAktivSeit.HasValue Then Exit Sub

        Dim abfeierzahlungen As ObservableCollection(Of IZahlungAbfeiern) = ZEFacade.GetPaymentsAndLeisureBalancing(Nothing, 1, einstellungen.ZeiterfassungAktivSeit.Value.DateTime, DateTime.Now.AddYears(2), Nothing, ListSortDirection.Ascending, True)
        For Each abfeier As IZahlungAbfeiern In abfeierzahlungen
            Dim entry As CalendarEntry = ZEFacade.UM4Manager.GetCalendarEntryByID(abfeier.CalEntryId)
            Dim hasAfternoon As Boolean = False
            Dim starthalfday As Boolean = False
            Dim endhalfday As Boolean = False

            ' starthalfday applies to the first day, endhalfday to the last day, and hasAfternoon
            ' to days in between. A half day gets half the computed balance.
            If entry.StartNachmittag Then starthalfday = True
            If entry.EntryDayTime.ID = "AFTERNOON" Then
                hasAfternoon = True
            End If
            If entry.EndVormittag Then endhalfday = True
            If entry.EntryDayTime.ID = "MORNING" Then
                hasAfternoon = True
            End If

            Dim eDate As Date = entry.EntryStart
            Dim fEntry As Boolean = True
            Dim lEntry As Boolean = False

            ' The loop visits each date from EntryStart to EntryEnd inclusive. fEntry is True only
            ' on the first pass, and lEntry only when the date equals EntryEnd.
            While (eDate <= entry.EntryEnd)
                lEntry = (eDate = entry.EntryEnd)

                ' The configured working time for the payment's day is used when present;
                ' otherwise the user's weekday working time is used.
                Dim workTime As Decimal? = ZEFacade.GetWorkTimeOnDay(abfeier.Tag, abfeier.Mitarbeiter).Worktime
                Dim sollStunden As Decimal
                If workTime.HasValue Then
                    sollStunden = workTime.Value
                Else
                    sollStunden = abfeier.Mitarbeiter.AbsUser.WorkTimeOnDay(abfeier.Tag.DayOfWeek)
                End If

                ' CInt rounds to the nearest integer and to even on .5, so 7.5 becomes 8 and 8.5
                ' becomes 8.
                Dim sollStundenInt As Integer = CInt(sollStunden)
                Dim ausgleich As TimeSpan = New TimeSpan(0, 0, CInt(Math.Floor(sollStundenInt * 60)))

                If fEntry Then
                    If starthalfday Then
                        abfeier.Stunden = New TimeSpan(0, 0, CInt(ausgleich.TotalMinutes / 2))
                    Else
                        abfeier.Stunden = ausgleich
                    End If

                ElseIf lEntry Then
                    Dim abfeier1 = New Evrolor.Common.Core.Zeiterfassung.Abfeiern
                    If endhalfday Then
                        abfeier.Stunden = New TimeSpan(0, 0, CInt(ausgleich.TotalMinutes / 2))
                    Else
                        abfeier.Stunden = ausgleich
                    End If
                Else
                    Dim abfeier1 = New Evrolor.Common.Core.Zeiterfassung.Abfeiern
                    If hasAfternoon Then
                        abfeier.Stunden = New TimeSpan(0, 0, CInt(ausgleich.TotalMinutes / 2))
                    Else
                        abfeier.Stunden = ausgleich
                    End If
                End If

                eDate = eDate.AddDays(1)
                fEntry = False
            End While
        Next
    End Sub

    ''' <summary>
    ''' Shows the update dialog only when the flag is True.
    ''' </summary>
    Private Sub OnUpdate(ByVal update As Boolean)
        If update Then
            Dim upd As New FormUpdateControlNew()
            upd.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Handler for the main window's SwitchUser event. The main window is rebuilt only when the
    ''' dialog was not cancelled and a different user is now logged in.
    ''' </summary>
    Private Sub SwitchUser()
        Dim flb As New FormLogonButtons

        Dim userid As ULong = UM4.LoggedUser.ID
        flb.SwitchMode = True
        flb.ShowDialog()
        Dim cancelled As Boolean = (flb.DialogResult = Windows.Forms.DialogResult.Cancel)
        flb.Dispose()
        If Not cancelled Then
            If userid <> UM4.LoggedUser.ID Then
                ' The old user's settings are saved and reloaded before the new main window is
                ' built.
                My.Settings.Save()
                My.Settings.Reload()
                FormUrlaubsManager.Close()
                FormUrlaubsManager.Dispose()


                ' Same language selection as in LaunchUM4, applied for the new user.
                Dim lang As String = "operating_system"
                Try
                    lang = UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_Language")
                Catch ex As Exception
                    lang = "operating_system"
                End Try

                Select Case lang
                    Case "en-GB"
                        CurrentThread.CurrentUICulture = New CultureInfo(lang)
                        CurrentThread.CurrentCulture = New CultureInfo(lang)
                        UM4.Language = lang.Substring(0, 2)
                    Case "de-DE"
                        CurrentThread.CurrentUICulture = New CultureInfo(lang)
                        CurrentThread.CurrentCulture = New CultureInfo(lang)
                        UM4.Language = lang.Substring(0, 2)
                    Case Else
                        UM4.Language = CultureInfo.CurrentCulture.ToString.Substring(0, 2)
                End Select

                ' The new main window is shown modally from inside this handler, so this call
                ' returns only when that window closes. Its own SwitchUser event is wired to this
                ' method again.
                FormUrlaubsManager = New FormUrlaubsmanager(False)
                AddHandler FormUrlaubsManager.SwitchUser, AddressOf SwitchUser
                FormUrlaubsManager.ShowDialog()
                My.Settings.Save()

            End If
        End If
    End Sub

    Private Sub ExitApplication()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The first line must read PRODUCT:URLAUBSMANAGER4 and the second line must carry a version
    ''' above Application.ProductVersion. A non-blank INFORMATION text on the third line then gives
    ''' Notify; otherwise the result is Silent. Empty text, short input, a bad version or any
    ''' exception gives None.
    ''' </summary>
    Private Function searchForUpdate() As updateStatus
        Dim status As updateStatus = updateStatus.None
        Dim updateInfo As String = updatePath & updateFilename

        Try
            Dim str As String
            Using client As New System.Net.WebClient
                Using srm As New System.IO.StreamReader(client.OpenRead(updateInfo))
                    str = srm.ReadToEnd
                End Using
            End Using
            If (str <> String.Empty) Then
                ' Splits on CR only; GetValue removes the LF that remains at the start of each
                ' following line.
                Dim lines() As String = Split(str, vbCr)
                If (GetValue(0, lines(0)) = "PRODUCT") And (GetValue(1, lines(0)) = "URLAUBSMANAGER4") Then
                    If (New Version(GetValue(1, lines(1))) > New Version(Application.ProductVersion)) Then
                        If GetValue(0, lines(2)) = "INFORMATION" Then
                            If Not String.IsNullOrWhiteSpace(GetValue(1, lines(2))) Then
                                'Nachricht anzeigen
                                status = updateStatus.Notify
                            Else
                                status = updateStatus.Silent
                            End If
                        Else
                            status = updateStatus.Silent
                        End If
                    Else
                        status = updateStatus.None
                    End If
                Else
                    status = updateStatus.None
                End If
            End If
        Catch ew As Net.WebException
            status = updateStatus.None
        Catch ex As Exception
            status = updateStatus.None
        End Try

        Return status
    End Function
    ''' <summary>
    ''' Returns the field at Index after removing CR and LF, or an empty string when there are fewer
    ''' fields. Example: "a:b:c" with index 1 gives "b", so a value that itself contains the
    ''' separator is cut short.
    ''' </summary>
    Private Function GetValue(ByVal Index As Short, ByVal Line As String, Optional ByVal Separator As String = ":") As String
        Dim Value As String = String.Empty
        Line = Replace(Line, vbCr, String.Empty)
        Line = Replace(Line, vbLf, String.Empty)
        Try
            Value = Split(Line, Separator)(Index)
        Catch ex As Exception
        End Try
        Return Value
    End Function

    ''' <summary>
    ''' Polls the skip flag every 100 ms, 30 times, about 3 seconds in all. If the flag was set in
    ''' that time the form is never shown; otherwise the form runs its own message loop on this
    ''' thread.
    ''' </summary>
    Private Sub ShowWaitWindow()
        Dim success As Boolean = False
        For cnt As Integer = 1 To 30
            Thread.Sleep(100)
            SyncLock lck
                success = skipWindowDisplay
            End SyncLock
            If success Then Exit For
        Next
        If Not success Then
            ' Covers a flag set after polling ended but before the form appeared. The Shown
            ' handler closes the form on its own thread.
            AddHandler frmWaiting.Shown, Sub(sender As Object, e As EventArgs)
                                             SyncLock lck
                                                 If skipWindowDisplay Then frmWaiting.Close()
                                             End SyncLock
                                         End Sub
            Windows.Forms.Application.Run(frmWaiting)
        End If
    End Sub

    ''' <summary>
    ''' Stops or closes the wait form before LaunchUM4 shows any window, then continues startup on
    ''' the main thread.
    ''' </summary>
    Private Sub ConnectionSuccessful()
        skipWindowDisplay = True

        ' BeginInvoke needs a handle; without one the wait thread has not shown its form yet and
        ' will see the flag instead.
        If (frmWaiting.IsHandleCreated()) Then
            frmWaiting.BeginInvoke(Sub()
                                       frmWaiting.Close()
                                   End Sub)
        End If

        LaunchUM4()
    End Sub

    ''' <summary>
    ''' Closes the splash and the wait form, then offers the connection dialog. Main ends after this
    ''' whichever answer is given.
    ''' </summary>
    Private Sub ConnectionFailed()
        If (splash IsNot Nothing) Then
            splash.Close()
        End If
        skipWindowDisplay = True

        If (frmWaiting.IsHandleCreated()) Then
            frmWaiting.BeginInvoke(Sub()
                                       frmWaiting.Close()
                                   End Sub)
        End If
        If (MessageBox.Show(My.Resources.Resources.WORD_DatabaseConnectionFailed, "UrlaubsManager 4", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
            Dim dbm As New FormDBConnection()
            dbm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Guards skipWindowDisplay, which the main thread writes and the wait thread reads.
    ''' </summary>
    Private lck As Object = New Object

    Private skipWindowDisplay As Boolean = False

    ''' <summary>
    ''' Builds the progress form but does not show it; UpdateDbProgressHandler shows it when a run
    ''' reports 0.
    ''' </summary>
    Public Function CreateCalendarEntryDaysProgressForm() As FormSingleProgress
        Return New FormSingleProgress With {.Heading = My.Resources.Resources.WORD_WindowTitle, .CurrentText = My.Resources.Resources.MSG_UpdateProgress2, .Value = 0, .TopMost = False}
    End Function

    ''' <summary>
    ''' Progress callback from UpdateDatabase. A total of 0 is ignored, 0 done opens the form, each
    ''' call updates value and maximum, and done = total closes it. Example: 0/50 shows the form,
    ''' 25/50 moves it halfway, and 50/50 closes it and clears the field.
    ''' </summary>
    Private Sub UpdateDbProgressHandler(actual As Integer, total As Integer)
        If total = 0 Then
            Return
        End If

        If actual = 0 Then
            If frmUpdateDbProgressBar Is Nothing Then
                frmUpdateDbProgressBar = CreateCalendarEntryDaysProgressForm()
            End If
            frmUpdateDbProgressBar.Value = actual
            frmUpdateDbProgressBar.Maximum = total
            frmUpdateDbProgressBar.Show()
            Application.DoEvents()
        End If

        If frmUpdateDbProgressBar IsNot Nothing Then
            frmUpdateDbProgressBar.Value = actual
            frmUpdateDbProgressBar.Maximum = total
        End If

        If actual = total Then
            If frmUpdateDbProgressBar IsNot Nothing Then
                frmUpdateDbProgressBar.Close()
            End If
            frmUpdateDbProgressBar = Nothing
        End If
    End Sub

    ' Immuntisierung gegen Punkt 5. aus UMSUP-301
    Private Sub FixFebruary29()
        ' The expiry is stored as month-day text. Only the exact value "02-29" is rewritten to
        ' "02-28"; empty or other values are left as they are.
        Dim gue As String = Urlaubsmanager4.UM4.GetGlobalParameter("ANNUAL_LEAVE_EXPIRATION")
        If Not String.IsNullOrEmpty(gue) AndAlso gue = "02-29" Then
            Urlaubsmanager4.UM4.SetGlobalParameter("ANNUAL_LEAVE_EXPIRATION", "02-28")
        End If
    End Sub

End Module
