Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

' 007's wizard run as a user runs it, against the SQL Server stand-in: login page, database list,
' new database from the packed scripts; then the calls that 010 makes on the new database.
Public Class DatabaseConfiguratorTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _sql As SqlServerStandIn

    Public Sub New(sql As SqlServerStandIn)
        _sql = sql
    End Sub

    ''' <summary>
    ''' Looks up a form's control by name through a non-public instance property. If the name does
    ''' not match, GetProperty returns Nothing and the call fails with a NullReferenceException
    ''' instead of returning Nothing.
    ''' </summary>
    Private Shared Function Ctl(Of T)(form As Form, name As String) As T
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    ''' <summary>Fills the wizard's pages and presses Next on each; returns the page it stops on.</summary>
    Private Function RunWizard(database As String, demoData As Boolean, Optional ByRef listed As String() = Nothing) As Integer
        ' Each run builds and disposes its own form, so no wizard state carries over between
        ' calls.
        Using form As Form = New UM4DatabaseConfigurator.FormMain()
            form.Show()
            Dim wizard = Ctl(Of DevComponents.DotNetBar.Wizard)(form, "WizardMain")
            ' This option makes the first Next lead to the login page for an existing server.
            Ctl(Of RadioButton)(form, "rbtnHasSQL").Checked = True
            wizard.Next()
            ' SqlClient's "host,port" form points the wizard at the port that the fixture picked.
            Ctl(Of ComboBox)(form, "cboMSSQLServer").Text = "127.0.0.1," & _sql.Port
            Ctl(Of TextBox)(form, "txtUserName").Text = "sa"
            Ctl(Of TextBox)(form, "txtPassword").Text = SqlServerStandIn.Password
            wizard.Next()
            listed = Ctl(Of ListView)(form, "lstDatabases").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
            Ctl(Of TextBox)(form, "txtDatabaseName").Text = database
            Ctl(Of CheckBox)(form, "ChkDemoData").Checked = demoData
            wizard.Next()
            ' The page index is read before the form is disposed. The tests treat index 3 as the
            ' page reached once the database exists.
            Return wizard.SelectedPageIndex
        End Using
    End Function

    ''' <summary>
    ''' Opens a new connection to the named catalog for each call. ExecuteScalar returns the first
    ''' column of the first row as Object, so asserts must match its SQL type: COUNT(*) gives an
    ''' Integer and GetGlobalParameter gives a string.
    ''' </summary>
    Private Function Query(database As String, sql As String) As Object
        Using cn As New SqlConnection(_sql.ConnectionString & ";Initial Catalog=" & database)
            cn.Open()
            Return New SqlCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub Wizard_CreatesDatabaseWithDemoCompany()
        ' A user database is created beforehand so the list page has one to show. The system
        ' database master must not appear in that list.
        Query("master", "CREATE DATABASE [Existing]")
        Dim listed As String() = Nothing

        Assert.Equal(3, RunWizard("Demo", True, listed))

        Assert.Contains("Existing", listed)
        Assert.DoesNotContain("master", listed)
        ' Counting only userID > 0 leaves out the Administrator row with userID 0.
        Assert.Equal(6, Query("Demo", "SELECT COUNT(*) FROM [User] WHERE userID > 0"))
        Assert.Equal(4, Query("Demo", "SELECT COUNT(*) FROM OrganisationalUnit"))
        Assert.Equal(13, Query("Demo", "SELECT COUNT(*) FROM CalendarEntry"))
        Assert.Equal(9, Query("Demo", "SELECT COUNT(DISTINCT calendarEntryChangeTypeID) FROM CalendarEntryChange"))
        Assert.Equal("2", Query("Demo", "EXEC GetGlobalParameter 'DEFAULT_EMPLOYEE_REGION'"))
    End Sub

    <Fact>
    Public Sub Wizard_CreatesEmptyDatabaseThatTheProgramAccepts()
        Assert.Equal(3, RunWizard("Empty", False))

        ' SQLConnectionTester.TestDatabaseValidity runs exactly this; MIN/MAX_CLIENT_VERSION stay empty
        ' until the program sets them.
        Assert.Equal("", Query("Empty", "EXEC GetGlobalParameter 'MAX_CLIENT_VERSION'"))
        ' Default parameters are present even without demo data.
        Assert.Equal("30", Query("Empty", "EXEC GetGlobalParameter 'ANNUAL_LEAVE'"))
        Assert.Equal("Administrator", Query("Empty", "SELECT surname FROM [User] WHERE userID = 0"))
        Assert.Equal(0, Query("Empty", "SELECT COUNT(*) FROM [User] WHERE userID > 0"))
    End Sub

    <Fact>
    Public Sub Wizard_StaysOnLoginPageWhenTheLoginFails()
        ' The login steps are repeated by hand because RunWizard would press Next past the login
        ' page.
        Using form As Form = New UM4DatabaseConfigurator.FormMain()
            form.Show()
            Dim wizard = Ctl(Of DevComponents.DotNetBar.Wizard)(form, "WizardMain")
            Ctl(Of RadioButton)(form, "rbtnHasSQL").Checked = True
            wizard.Next()
            Ctl(Of ComboBox)(form, "cboMSSQLServer").Text = "127.0.0.1," & _sql.Port
            Ctl(Of TextBox)(form, "txtUserName").Text = "sa"
            Ctl(Of TextBox)(form, "txtPassword").Text = "wrong"
            wizard.Next()

            ' Index 1 is the login page; a failed login keeps the wizard there.
            Assert.Equal(1, wizard.SelectedPageIndex)
            Assert.Contains("Keine Datenbankverbindung vorhanden", Ctl(Of Control)(form, "lblHinweisConnection").Text)
        End Using
    End Sub
End Class
