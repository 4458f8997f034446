Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement
Imports EvroLor.DataManagement
Imports EvroLor.ErrorManagement

' Runs 008's import once as a user does: the sample UrlaubsManager 3 export (Data/, zipped into an
' AMB file) loaded, a database made from the schema script with the demo company chosen, the name
' separator typed and "Start import" pressed. The application folder is a temporary one.
Public Class ImportToolFixture
    Implements IDisposable

    ''' <summary>
    ''' Created as a field initializer, so the server exists before the constructor body runs.
    ''' </summary>
    Public ReadOnly Sql As New SqlServerStandIn()
    Public ReadOnly ConnectionString As String
    Public ReadOnly Manager As AbsenceManager
    Private ReadOnly _form As Form
    ''' <summary>
    ''' A folder with a new GUID in its name, deleted again by Dispose.
    ''' </summary>
    Private ReadOnly _appData As String = Path.Combine(Path.GetTempPath(), "importtool-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Walks up from the test binaries to the first folder holding the solution file, so the
        ' scripts and sample data are found from the checkout's root.
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(root.FullName, "Urlaubsmanager4.sln"))
            root = root.Parent
        End While
        ' One fixture serves the whole class, so a fixed database name is enough here.
        ConnectionString = Sql.ConnectionString & ";Initial Catalog=UM4"
        Using cn As New SqlConnection(Sql.ConnectionString)
            cn.Open()
            Call New SqlCommand("CREATE DATABASE [UM4]", cn).ExecuteNonQuery()
        End Using
        For Each script In {"UM4_CREATE_DB.sql", "UM4_CREATE_DB_DemoData.sql"}
            Using cn As New SqlConnection(ConnectionString)
                cn.Open()
                ' GO is split off as in UserSelectionTests. The demo company is loaded before the
                ' import replaces it.
                For Each batch In Regex.Split(File.ReadAllText(Path.Combine(root.FullName, "007_UM4DatabaseConfigurator", "src", script)), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim().Length > 0 Then Call New SqlCommand(batch, cn).ExecuteNonQuery()
                Next
            End Using
        Next

        ' Set before the tool's form exists, so where ApplicationData follows XDG_CONFIG_HOME, as
        ' on Unix, the tool's folders land inside _appData.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _appData)
        Dim amb As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".amb")
        ' Each sample XML goes into the AMB archive under its bare file name, as the tool expects
        ' its entries.
        Using zip As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(amb))
            For Each sample In Directory.GetFiles(Path.Combine(root.FullName, "tests", "Urlaubsmanager4.VBTests", "Importtool", "Data"), "*.xml")
                zip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(Path.GetFileName(sample)))
                Dim bytes As Byte() = File.ReadAllBytes(sample)
                zip.Write(bytes, 0, bytes.Length)
            Next
        End Using

        ' Kept in a field so StartImportAgain and Dispose reach the same form. The local typed as
        ' Form is what the reflection helpers take.
        _form = New UrlaubsManager4_Importtool.FormMain()
        Dim form As Form = _form
        form.Show()
        ' What "Load AMB file" does once its file dialog has answered.
        Dim import As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\Import\"
        ' Unzip and ReplaceStringInFile are private methods of the tool's form, invoked by name in
        ' the order its load button uses them.
        Run(form, "Unzip", amb, import)
        For Each f In Directory.GetFiles(import)
            ' Every null character in each unzipped file is replaced with the separator marker.
            Run(form, "ReplaceStringInFile", f, ControlChars.NullChar & "", "##IMPORT_SEPARATOR##")
        Next
        ' What a successful connection test leaves behind.
        form.GetType().GetField("_cnn", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, ConnectionString)
        ' A single space is the name separator typed in.
        Ctl(Of TextBox)(form, "txtTrennzeichen").Text = " "
        Dim start = Ctl(Of Button)(form, "btnPruefen")
        ' PerformClick raises Click only on an enabled button, so the button is enabled first.
        start.Enabled = True
        start.PerformClick()
        ' The form is hidden, not disposed: StartImportAgain needs it later.
        form.Hide()
        ' Only the archive is deleted. The unzipped files stay in the import folder for
        ' StartImportAgain and the holiday test.
        File.Delete(amb)
        ' The tests read the imported data through this manager, with its errors ignored.
        Manager = New AbsenceManager(DbEngine.MsSql2008, ConnectionString, New ErrorManager(HandlingOption.IGNORE_ERRORS))
    End Sub

    Public Shared Function Ctl(Of T)(form As Form, name As String) As T
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    ''' <summary>
    ''' Invoke wraps any exception of the called method in a TargetInvocationException.
    ''' </summary>
    Private Shared Sub Run(form As Form, method As String, ParamArray args As Object())
        form.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Sub

    ''' <summary>"Start import" pressed once more on the loaded export.</summary>
    Public Sub StartImportAgain()
        ' The click handler is called directly with the form as sender, so the button's Enabled
        ' state plays no part.
        Run(_form, "btnPruefen_Click", _form, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row as Object: a boxed number, string or
    ''' date, or DBNull.
    ''' </summary>
    Public Function Query(sql As String) As Object
        Using cn As New SqlConnection(ConnectionString)
            cn.Open()
            Return New SqlCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
        Sql.Dispose()
        ' An IOException while deleting the folder is ignored, so a file still held open does not
        ' fail the teardown.
        Try
            Directory.Delete(_appData, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

Public Class ImportToolTests
    Implements IClassFixture(Of ImportToolFixture)

    ''' <summary>
    ''' The import ran once in the fixture, so every test reads the same imported database.
    ''' </summary>
    Private ReadOnly _db As ImportToolFixture

    Public Sub New(db As ImportToolFixture)
        _db = db
    End Sub

    <Fact>
    Public Sub Import_ReplacesTheCompanyWithTheExportedEmployeesAndEntries()
        ' No user with these surnames remains after the import.
        Assert.Equal(0, _db.Query("SELECT COUNT(*) FROM [User] WHERE surname IN ('Becker', 'Schmidt')"))

        Dim erika = _db.Manager.GetUser(1, True, True, True, True)
        Assert.Equal("Erika", erika.FirstName)
        Assert.Equal("Muster", erika.SurName)
        Assert.Equal("Sales", erika.OrgUnit.Name)
        Assert.Equal(2, erika.OrgUnitLevel)
        Assert.Equal("1001", erika.PersonalNumber)
        Assert.Equal(30D, erika.DefaultAnnualLeave)
        Assert.Equal("Bavaria", _db.Manager.GetRegionOfUser(erika).DateListName)
        ' the old password's form is unknown: the employee comes without one
        Assert.False(erika.HasPassword)

        Dim skiing = _db.Manager.GetCalendarEntryByID(101)
        Assert.Equal("Vacation", skiing.Type.AbsName)
        Assert.Equal("APPROVAL", skiing.ActualStatus)
        Assert.Equal(New Date(2026, 3, 9), skiing.EntryStart)
        ' Five days of leave are charged as minus five.
        Assert.Equal(-5D, skiing.TotalChargeValueInDays)
        ' the stored charge: taken off the leave account for leave only
        Assert.Equal(-5.0, _db.Query("SELECT chargeValue FROM CalendarEntry WHERE calendarEntryID = 101"))
        Assert.Equal(3.0, _db.Query("SELECT chargeValue FROM CalendarEntry WHERE calendarEntryID = 103"))
        Assert.Equal(2UL, skiing.Deputy.ID)
        ' entries of unknown employees or entry types are left out
        Assert.Equal(0, _db.Query("SELECT COUNT(*) FROM CalendarEntry WHERE comment IN ('Left the company', 'Unknown type')"))
    End Sub

    <Theory>
    <InlineData(1, "LEAVESUB_ABSENCE", "WARNING", "WORK_DAY", 1.0)>
    <InlineData(2, "SICKNESS", "OFF", "WORK_DAY", 1.0)>
    <InlineData(3, "USER_DEFINED", "CRITICAL", "WORK_DAY", 0.0)>
    <InlineData(4, "OVERTIME_TAKEN", "WARNING", "WORK_DAY", 0.0)>
    <InlineData(5, "OVERTIME_MADE", "OFF", "EVERY_DAY", 0.0)>
    <InlineData(6, "LEAVEMOD_PRESENCE", "OFF", "FREE_DAY", -2.0)>
    Public Sub EntryTypes_MapClassCollisionCountingDaysAndDayValue(id As Integer, entryClass As String, collision As String, dayType As String, dayValue As Double)
        ' id is an Integer from InlineData, so each query is built from a number only.
        Assert.Equal(entryClass, _db.Query("SELECT calendarEntryClassID FROM CalendarEntryType WHERE calendarEntryTypeID = " & id))
        Assert.Equal(collision, _db.Query("SELECT calendarEntryCollisionTypeID FROM CalendarEntryType WHERE calendarEntryTypeID = " & id))
        Assert.Equal(dayType, _db.Query("SELECT calendarEntryDayTypeID FROM CalendarEntryType WHERE calendarEntryTypeID = " & id))
        Assert.Equal(dayValue, _db.Query("SELECT dayValue FROM CalendarEntryType WHERE calendarEntryTypeID = " & id))
    End Sub

    <Theory>
    <InlineData(101, "APPROVAL")>
    <InlineData(102, "APPLICATION")>
    <InlineData(107, "DISAPPROVAL")>
    <InlineData(105, "CANCELATION")>
    <InlineData(108, "PLAN")>
    Public Sub EntryStatus_FollowsStateAndScheduleMode(entryID As ULong, status As String)
        ' Each row pairs an imported entry with the status it must end up with.
        Assert.Equal(status, _db.Manager.GetCalendarEntryByID(entryID).ActualStatus)
    End Sub

    <Fact>
    Public Sub Times_AreReadFromOleDaysTimeFramesAndHours()
        Dim release = _db.Manager.GetCalendarEntryByID(106)
        Assert.Equal(New Date(2026, 6, 1, 17, 0, 0), release.EntryStart)
        Assert.Equal(New Date(2026, 6, 1, 20, 0, 0), release.EntryEnd)
        ' From 17:00 to 20:00 is 3 hours, so 3 × 60 = 180 minutes.
        Assert.Equal(180, release.OverTimeMinutes)
        Assert.Equal("MORNING", _db.Manager.GetCalendarEntryByID(104).EntryDayTime.ID)
        Assert.Equal("AFTERNOON", _db.Manager.GetCalendarEntryByID(105).EntryDayTime.ID)
        ' hours booked by hand: made with their sign, taken without it
        Assert.Equal(150, _db.Query("SELECT overTimeMinutes FROM CalendarEntry WHERE calendarEntryTypeID = 1000 AND comment = 'Inventory'"))
        Assert.Equal(75, _db.Query("SELECT overTimeMinutes FROM CalendarEntry WHERE calendarEntryTypeID = 1001 AND comment = 'Left early'"))
        Assert.Equal(New Date(2026, 3, 20, 9, 0, 0), _db.Query("SELECT dateTimeBegin FROM UserNote WHERE caption = 'Dentist'"))
    End Sub

    <Fact>
    Public Sub Holidays_KeepTheirRuleFromTheExportPatterns()
        Dim bavaria = _db.Manager.GetRegionOfUser(_db.Manager.GetUser(1, False, False, False, False))
        Dim day = Function(name As String) bavaria.Dates.First(Function(d) d.Name = name).GetHolidayValue(2026)
        Assert.Equal(New Date(2026, 1, 1), day("New Year's Day"))
        Assert.Equal(New Date(2026, 5, 1), day("Labour Day"))
        Assert.Equal(New Date(2026, 4, 3), day("Good Friday"))
        Assert.Equal(New Date(2026, 5, 25), day("Whit Monday"))
        Assert.Equal(New Date(2026, 11, 26), day("Thanksgiving"))
    End Sub

    <Fact>
    Public Sub WorkDays_ShareTheWeeklyHoursAndCountFromMonday()
        ' 36 hours on four full days and a half Friday; the export counts the week from Sunday
        Assert.Equal(480, _db.Query("SELECT workTime FROM UserWorkDay WHERE userID = 2 AND weekDayID = 1"))
        Assert.Equal(240, _db.Query("SELECT workTime FROM UserWorkDay WHERE userID = 2 AND weekDayID = 5"))
        Assert.Equal(0, _db.Query("SELECT COUNT(*) FROM UserWorkDay WHERE weekDayID > 5"))
        ' Only three work days are stored for user 4.
        Assert.Equal(3, _db.Query("SELECT COUNT(*) FROM UserWorkDay WHERE userID = 4"))
    End Sub

    <Fact>
    Public Sub Datebars_RunToTheirLastDay()
        ' the fair from 20 to 23 April 2026 (group 1, stored under its ID plus 1000) keeps its last day
        Assert.Equal(New Date(2026, 4, 23), _db.Query("SELECT MAX(calendarDate) FROM CalendarDate WHERE dateListID = 1001"))
    End Sub

    <Fact>
    Public Sub Import_WithoutTheHolidayExport_StopsBeforeDeletingAnything()
        ' the holiday table, also the lower-case copy that the tool's rewrite leaves under Mono
        Dim holidays As String() = Directory.GetFiles(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "tempUM4", "Import"), "*.xml").
            Where(Function(f) Path.GetFileName(f).Equals("UM3_HOLIDAYS.xml", StringComparison.OrdinalIgnoreCase)).ToArray()
        ' The holiday files are moved aside under a ".away" suffix, so the tool no longer finds
        ' its holiday table.
        For Each f In holidays
            File.Move(f, f & ".away")
        Next
        Try
            ' The answerer closes the tool's message boxes with OK and keeps their texts. At least
            ' one message must have been shown.
            Using answerer As New DemoCompany.Answerer(DialogResult.OK)
                _db.StartImportAgain()
                Assert.NotEmpty(answerer.Messages)
            End Using
        Finally
            ' The files are moved back in Finally, so the export stays whole even when an
            ' assertion above fails.
            For Each f In holidays
                File.Move(f & ".away", f)
            Next
        End Try
        ' The demo user Muster and the calendar dates are still there, so nothing was deleted
        ' before the stop.
        Assert.Equal(1, _db.Query("SELECT COUNT(*) FROM [User] WHERE surname = 'Muster'"))
        Assert.NotEqual(0, _db.Query("SELECT COUNT(*) FROM CalendarDate"))
    End Sub

    <Fact>
    Public Sub Projects_OneWithoutACaption_AndTheOnesAfterIt_AreImported()
        ' projects are stored under their ID plus 500
        Assert.Equal("", _db.Query("SELECT dateListName FROM DateList WHERE dateListID = 502"))
        ' Project 2 keeps an empty caption, and project 3 after it is still imported.
        Assert.Equal("Audit", _db.Query("SELECT dateListName FROM DateList WHERE dateListID = 503"))
    End Sub

    <Theory>
    <InlineData("00000000DCA740C8C042101AB4B908002B2FE18201000000000000002F4F3D4558414D504C452F434E3D4A444F45", "/O=EXAMPLE/CN=JDOE")>
    <InlineData("00000000DCA740C8C042101AB4B908002B2FE18201000000000000002F4F3D4558414D504C452F434E3D4A444F4500", "/O=EXAMPLE/CN=JDOE")>
    <InlineData("4A2E446F650A21", "J.Doe")>
    Public Sub ConvertX400_TakesTheAddressAfterTheHeaderElseThePrintableCharacters(exid As String, address As String)
        ' A new HTX400 is built for each row of the theory.
        Assert.Equal(address, New UrlaubsManager4_Importtool.HTX400().ConvertX400(exid))
    End Sub
End Class
