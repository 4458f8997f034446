Imports System.Data.SqlClient
Imports System.Windows.Forms

' 010's start as Program.Main runs it, against the SQL Server stand-in: the connection test, the
' log-on dialog and a um4:// link from a notification mail.
Public Class StartTests
    Inherits IntegrationJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    <Fact>
    Public Sub ConnectionTester_AcceptsTheUm4Database()
        ' Access and validity are separate checks: the next test shows a database that passes
        ' access but fails validity.
        Dim tester As New Urlaubsmanager4.SQLConnectionTester(New SqlConnection(Um4Connection))

        Assert.True(tester.TestDatabaseAccess())
        Assert.True(tester.TestDatabaseValidity())
    End Sub

    <Fact>
    Public Sub ConnectionTester_DatabaseWithoutProcedures_IsNotValid()
        ' The new database is created through master because it does not exist yet to connect to,
        ' and it holds nothing of the UM4 schema.
        Query("CREATE DATABASE [Empty]", "master")
        ' Appending Initial Catalog to the server's connection string points the tester at the
        ' empty database instead of UM4.
        Dim tester As New Urlaubsmanager4.SQLConnectionTester(New SqlConnection(Sql.ConnectionString & ";Initial Catalog=Empty"))

        Assert.True(tester.TestDatabaseAccess())
        Assert.False(tester.TestDatabaseValidity())
    End Sub

    <Fact>
    Public Sub ConnectionTester_UnreachableServer_HasNoAccess()
        ' Binding to port 0 lets the system pick a free port; stopping the listener at once leaves
        ' a port with nothing listening, so the connection attempt fails.
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim port As Integer = CType(closed.LocalEndpoint, Net.IPEndPoint).Port
        closed.Stop()
        ' Connect Timeout=3 limits the wait should the attempt not be refused at once.
        Dim tester As New Urlaubsmanager4.SQLConnectionTester(New SqlConnection("Data Source=127.0.0.1," & port & ";Initial Catalog=UM4;User Id=sa;Password=x;Connect Timeout=3"))

        ' A failed connection comes back as False; an exception here would fail the test.
        Assert.False(tester.TestDatabaseAccess())
    End Sub

    ''' <summary>The connection dialog shows the stored connection, whatever the case of its keys.</summary>
    <Fact>
    Public Sub ConnectionDialog_ShowsTheStoredConnection()
        ' Here the key is written User ID, while the other strings in this file use User Id.
        Using form As New Urlaubsmanager4.FormDBConnection With {.PredefinedConnectionString = "Data Source=127.0.0.1,1433;Initial Catalog=UM4;User ID=sa;Password=x"}
            form.Show()

            ' Member reads the private controls by name; the user name and database come from the
            ' User ID and Initial Catalog keys.
            Assert.Equal("sa", CType(Member(form, "txtUsername"), Control).Text)
            Assert.Equal("UM4", CType(Member(form, "cboDatabase"), Control).Text)
        End Using
    End Sub

    ''' <summary>
    ''' An employee stored as FormSetUser stores a new one logs on with his saved log-on, and the
    ''' main window opens with the calendar in the colours that he starts with.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_OpensForANewEmployee()
        Dim user As New EvroLor.Utils.AbsenceUser With {.SurName = "Neumann", .FirstName = "Nina", .OrgUnit = UM4.GetOrganisationalUnitByID(3)}
        ' SetUser returns the new ID, which is written back because the saved log-on and the final
        ' assertion key on it.
        user.ID = UM4.SetUser(user, "neu")
        UM4.SetUserOrganisationalUnit(user, user.OrgUnit)
        UM4.SetUserSettings(user.ID, "UM4_Language", "en-GB")
        ' The program's default settings object is fetched by reflection from its own assembly, so
        ' the test writes the same settings LaunchUM4 reads.
        Dim settings As Object = Member(GetType(Urlaubsmanager4.FormLogonButtons).Assembly.GetType("Urlaubsmanager4.My.MySettings"), "Default")
        CallByName(settings, "UM4_LoginMode", CallType.Let, "NETWORK")
        CallByName(settings, "UM4_LoginID", CallType.Let, user.ID.ToString())
        ' The password is stored encrypted with the same Cryptor, matching what SetUser was given,
        ' so the saved log-on can succeed without the dialog.
        CallByName(settings, "UM4_LoginPassword", CallType.Let, New EvroLor.Common.Cryptor().Encrypt("neu"))
        ' The connection string lives in the exe configuration file, so it is replaced there and
        ' saved before the start; removing first keeps Add from meeting an existing entry of that
        ' name.
        Dim config = Configuration.ConfigurationManager.OpenExeConfiguration(Configuration.ConfigurationUserLevel.None)
        config.ConnectionStrings.ConnectionStrings.Remove("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString")
        config.ConnectionStrings.ConnectionStrings.Add(New Configuration.ConnectionStringSettings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString", Um4Connection))
        config.Save()
        SetMember(ProgramModule, "cnnStr", Um4Connection)
        ' An empty urlString means no link, so the start takes the plain log-on path.
        SetMember(ProgramModule, "urlString", String.Empty)
        ' The thread cultures are saved here and restored after the launch so a language switch
        ' cannot leak into later tests.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture, uiCulture = Threading.Thread.CurrentThread.CurrentUICulture

        ' Created before LaunchUM4 so it is already answering with OK when the start opens forms
        ' or message boxes.
        Dim answerer As New Answerer(DialogResult.OK, GetType(Urlaubsmanager4.FormUrlaubsmanager))
        Invoke(ProgramModule, "LaunchUM4")
        answerer.Dispose()
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Threading.Thread.CurrentThread.CurrentUICulture = uiCulture

        Assert.Equal(user.ID, UM4.LoggedUser.ID)
        ' No message box was raised during the start.
        Assert.Empty(answerer.Messages)
        ' The main window is still held in the module field after LaunchUM4 returns, and is
        ' disposed here.
        Using window As Form = CType(Member(ProgramModule, "FormUrlaubsManager"), Form)
            Assert.Equal(Drawing.Color.FromArgb(-5592406), Member(Member(window, "timeLineMain"), "LineColor"))
        End Using
    End Sub

    ''' <summary>The employee chosen in the log-on dialog logs on with his password, and only with it.</summary>
    <Fact>
    Public Sub LogOn_DemoEmployee_RightPasswordOnly()
        Dim laura As EvroLor.Utils.AbsenceUser = UM4.GetUserList(1).First(Function(u) u.ID = 5)
        Using form As New Urlaubsmanager4.FormLogonButtons(), answerer As New Answerer(DialogResult.OK)
            form.Show()
            ' With only this employee added to the dialog, the log-on is for employee 5.
            Invoke(form, "AddUserToLogon", New List(Of EvroLor.Utils.AbsenceUser) From {laura})
            ' Setting the private mode field picks the network log-on without going through the
            ' mode buttons.
            SetMember(form, "_currentLoginMode", "NETWORK")

            CType(Member(form, "txtLoginPassword"), Control).Text = "wrong"
            ' The click handler is called directly, with the form as sender.
            Invoke(form, "btnOK_Click", form, EventArgs.Empty)
            ' A rejected password leaves DialogResult at None, so the dialog would stay open, and
            ' nobody is logged on as employee 5.
            Assert.Equal(DialogResult.None, form.DialogResult)
            Assert.NotEqual(5UL, UM4.LoggedUser.ID)

            ' The answerer records the text of each message it dismissed.
            Assert.Contains("The password is wrong.", answerer.Messages)

            ' The same form is retried, so a failed attempt must not block the next one.
            CType(Member(form, "txtLoginPassword"), Control).Text = "demo"
            Invoke(form, "btnOK_Click", form, EventArgs.Empty)
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.True(UM4.LoggedUser.Authenticated)
            Assert.Equal(5UL, UM4.LoggedUser.ID)
        End Using
    End Sub

    ''' <summary>
    ''' A mail's link to decline an application, opened by the logged-on administrator: Program asks,
    ''' then declines the entry that the link names.
    ''' </summary>
    <Fact>
    Public Sub Link_DisapprovalOfAnApplication()
        Dim settings As Object = Member(GetType(Urlaubsmanager4.FormLogonButtons).Assembly.GetType("Urlaubsmanager4.My.MySettings"), "Default")
        ' ADMIN mode sets no login ID; the administrator is user 0, whose language is set below.
        CallByName(settings, "UM4_LoginMode", CallType.Let, "ADMIN")
        CallByName(settings, "UM4_LoginPassword", CallType.Let, New EvroLor.Common.Cryptor().Encrypt("admin"))
        SetMember(ProgramModule, "cnnStr", Um4Connection)
        ' A non-empty urlString sends LaunchUM4 down the link path, naming entry 2 and the
        ' disapproval action.
        SetMember(ProgramModule, "urlString", "um4://entryID=2&action=DISAPPROVAL/")
        UM4.SetUserSettings(0UL, "UM4_Language", "en-GB")
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture, uiCulture = Threading.Thread.CurrentThread.CurrentUICulture

        ' Yes answers the question Program asks before acting on the link.
        Using answerer As New Answerer(DialogResult.Yes, GetType(Urlaubsmanager4.FormActionMessageDisplay))
            Invoke(ProgramModule, "LaunchUM4")
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Threading.Thread.CurrentThread.CurrentUICulture = uiCulture


        ' The newest change row for entry 2, with the change ID breaking ties in time, must record
        ' the disapproval.
        Assert.Equal("DISAPPROVAL", Query("SELECT TOP 1 calendarEntryChangeTypeID FROM CalendarEntryChange WHERE calendarEntryID = 2 ORDER BY changeDateTime DESC, calendarEntryChangeID DESC"))
    End Sub
End Class
