Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils
Imports Urlaubsmanager4

' Overtime, on the demo company (Laura Weber: 3 hours made, 8 taken this year): the
' overtime panel of the administration, an employee's overtime details with manual bookings, and
' the rights and carry-over that the bookings rest on.
Public Class OvertimeTests
    Implements IClassFixture(Of DemoCompany)

    Private ReadOnly _db As DemoCompany
    ''' <summary>
    ''' Read once from today's date; the tests place their bookings in this year and compare the
    ''' carry-over with the next one.
    ''' </summary>
    Private Shared ReadOnly Year As Integer = Date.Today.Year

    Public Sub New(db As DemoCompany)
        _db = db
        DemoCompany.LogOn(db.ConnectionString)
        ' xUnit builds a new instance for each test, so this runs before every test. It logs the
        ' administrator back on, which undoes the log-on as Laura in the rights test. It also
        ' deletes every manual booking (types from 1000 up), removing the change rows before their
        ' entries. Each test therefore starts without a manual booking, and Manual() and the row
        ' count depend on that.
        db.Query("DELETE FROM CalendarEntryChange WHERE calendarEntryID IN (SELECT calendarEntryID FROM CalendarEntry WHERE calendarEntryTypeID >= 1000); DELETE FROM CalendarEntry WHERE calendarEntryTypeID >= 1000")
    End Sub

    Private Shared ReadOnly Property UM4 As AbsenceManager
        Get
            Return DemoCompany.UM4
        End Get
    End Property

    ''' <summary>
    ''' Reads the ListView held in the named field or property through reflection and copies its
    ''' items into a list, so that indexing and Single can be used on them.
    ''' </summary>
    Private Shared Function Items(target As Object, list As String) As List(Of ListViewItem)
        Return CType(DemoCompany.Member(target, list), ListView).Items.Cast(Of ListViewItem)().ToList()
    End Function

    ''' <summary>Type and minutes of Laura's booking by hand ("1000:150"), Nothing without one.</summary>
    Private Function Manual() As String
        ' ExecuteScalar gives Nothing when no row matches, which makes the result Nothing. With a
        ' match, the second query adds the minutes, so type 1000 with 150 minutes reads
        ' "1000:150".
        Dim type = _db.Query("SELECT calendarEntryTypeID FROM CalendarEntry WHERE userID = 5 AND calendarEntryTypeID >= 1000")
        Return If(type Is Nothing, Nothing, type & ":" & _db.Query("SELECT overTimeMinutes FROM CalendarEntry WHERE userID = 5 AND calendarEntryTypeID >= 1000").ToString())
    End Function


    ''' <summary>
    ''' In the overtime panel Laura's hours are booked by hand, changed into hours taken and
    ''' removed again; her year's total follows each step. Her overtime made opens for editing
    ''' as hers.
    ''' </summary>
    <Fact>
    Public Sub OvertimePanel_ManualBookingAddedChangedAndRemoved()
        Dim who As String = Nothing
        ' Answers every message box with Yes; each modal dialog only has its entry panel's txtWho
        ' read into who and is then closed unsaved.
        Using host As New Form(), panel As New PanelOvertime(),
              answer As New DemoCompany.Answerer(DialogResult.Yes, Sub(d)
                                                                       who = DemoCompany.Member(DemoCompany.Member(d, "pnlSetCalendarEntry"), "txtWho").Text
                                                                       d.Close()
                                                                   End Sub)
            host.Controls.Add(panel)
            host.Show()
            panel.FirstLoad()
            ' Selecting Laura (ID 5) fills the panel's lists for her, which the later Single calls
            ' rely on.
            Items(panel, "lstOvertimeUser").Single(Function(i) CType(i.Tag, AbsenceUser).ID = 5UL).Selected = True
            ' Re-read on each call so that it follows the panel's refresh. Row index 3 holds the
            ' balance: 3 hours made less 8 taken gives -5.
            Dim total = Function() Items(panel, "lstYearOverView")(3).SubItems(1).Text
            ' Formatted with the current culture, as the panel's text is, so the comparison holds
            ' whatever the decimal separator.
            Assert.Equal((-5D).ToString("0.00"), total())
            Items(panel, "lstOvertimeMade").Single().Selected = True
            DemoCompany.Press(panel, "btnOverTimeMadeEdit_Click")
            Assert.Equal("Laura Weber", who)


            DemoCompany.Press(panel, "btnAddOvertime_Click")
            CType(DemoCompany.Member(panel, "numOverTimeHours"), NumericUpDown).Value = 2.5D
            DemoCompany.Member(panel, "txtComment").Text = "Inventory"
            ' 2.5 hours are stored as type 1000 with 150 minutes, and the balance becomes -5 + 2.5
            ' = -2.5.
            DemoCompany.Press(panel, "btnSaveManualOvertime_Click")
            Assert.Equal("1000:150", Manual())
            Assert.Equal((-2.5D).ToString("0.00"), total())

            Items(panel, "lstManOvertime").Single().Selected = True
            DemoCompany.Press(panel, "btnManualEntryEdit_Click")
            Assert.Equal("Inventory", DemoCompany.Member(panel, "txtComment").Text)
            ' A negative value turns the same booking into type 1001. The minutes are stored
            ' without the sign (60), and the balance becomes -5 - 1 = -6.
            CType(DemoCompany.Member(panel, "numOverTimeHours"), NumericUpDown).Value = -1D
            DemoCompany.Press(panel, "btnSaveManualOvertime_Click")
            Assert.Equal("1001:60", Manual())
            Assert.Equal((-6D).ToString("0.00"), total())

            Items(panel, "lstManOvertime").Single().Selected = True
            DemoCompany.Press(panel, "btnManualEntryRemove_Click")
            ' After removal the query finds no row, so Manual() gives Nothing.
            Assert.Null(Manual())
            Assert.Empty(Items(panel, "lstManOvertime"))
        End Using
    End Sub

    ''' <summary>
    ''' Laura's approved overtime made, changed in the entry dialog that its edit in the panel
    ''' opens, is saved with its new comment and stays approved.
    ''' </summary>
    <Fact>
    Public Sub OvertimePanel_ApprovedOvertimeMadeChanged()
        Using host As New Form(), panel As New PanelOvertime(),
              answer As New DemoCompany.Answerer(DialogResult.Yes, Sub(d)
                                                                       ' Only the entry dialog is filled and saved; it is
                                                                       ' closed afterwards only if saving left it open. Any
                                                                       ' other dialog is closed unchanged.
                                                                       If TypeOf d Is FormSetCalendarEntry Then
                                                                           Dim entryPanel = DemoCompany.Member(d, "pnlSetCalendarEntry")
                                                                           DemoCompany.Member(entryPanel, "txtComment").Text = "Release test"
                                                                           DemoCompany.Press(entryPanel, "btnSave_Click")
                                                                           If d.Visible Then d.Close()
                                                                       Else
                                                                           d.Close()
                                                                       End If
                                                                   End Sub)
            host.Controls.Add(panel)
            host.Show()
            panel.FirstLoad()
            Items(panel, "lstOvertimeUser").Single(Function(i) CType(i.Tag, AbsenceUser).ID = 5UL).Selected = True
            Items(panel, "lstOvertimeMade").Single().Selected = True
            DemoCompany.Press(panel, "btnOverTimeMadeEdit_Click")
        End Using
        ' Read after the Using block, once the dialogs are gone; the type-4 entry is Laura's
        ' overtime made, which the test edited.
        Dim id = CULng(_db.Query("SELECT calendarEntryID FROM CalendarEntry WHERE userID = 5 AND calendarEntryTypeID = 4"))
        Assert.Equal("Release test", UM4.GetCalendarEntryByID(id).Comment)
        ' The status read back must still be the approved one after the edit.
        Assert.Equal("APPROVAL", UM4.GetCalendarEntryByID(id).ActualStatus)
    End Sub

    ''' <summary>
    ''' Laura's overtime details: an hour and three quarters booked in the manual recording's
    ''' dialog are listed there, with the year's figures of her entries.
    ''' </summary>
    <Fact>
    Public Sub OvertimeDetails_ManualOvertimeAddedInItsDialog()
        ' OK answers message boxes; the modal manual-recording dialog is given 8 December of this
        ' year, 1.75 hours and a comment, and then saved.
        Using f As New FormOvertimeDetails With {.User = UM4.GetUserLight(5UL), .SelectedYear = Year},
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      DemoCompany.Member(d, "dtiManualDate").Value = New Date(Year, 12, 8)
                                                                      CType(DemoCompany.Member(d, "numOverTimeHours"), NumericUpDown).Value = 1.75D
                                                                      DemoCompany.Member(d, "txtComment").Text = "Late shift"
                                                                      DemoCompany.Press(d, "btnSaveManualOvertime_Click")
                                                                  End Sub)
            f.Show()
            ' The expected figures are parsed invariantly and re-formatted in the current culture
            ' to match the list's text. They are 0, 3 made, 8 taken and the balance -5.
            Assert.Equal({"0.00", "3.00", "8.00", "-5.00"}.Select(Function(s) Decimal.Parse(s, Globalization.CultureInfo.InvariantCulture).ToString("0.00")),
                         Items(f, "lstYearOverView").Select(Function(i) i.SubItems(1).Text))
            ' The press opens the manual dialog modally; the Answerer fills it while this call
            ' waits.
            DemoCompany.Press(f, "btnManualAddOvertime_Click")
            Assert.Equal("Late shift", CType(Items(f, "lstManOvertime").Single().Tag, CalendarEntry).Comment)
        End Using
        ' 1.75 hours times 60 gives 105 minutes.
        Assert.Equal("1000:105", Manual())
        Assert.Equal(New Date(Year, 12, 8), CDate(_db.Query("SELECT entryStart FROM CalendarEntry WHERE calendarEntryTypeID = 1000")).Date)
    End Sub

    ''' <summary>
    ''' An employee without the overtime rights books none for a colleague; hours booked in a year
    ''' are carried into the next one, made less taken.
    ''' </summary>
    <Fact>
    Public Sub ManualOvertime_RefusedWithoutRights_AndCarriedIntoTheNextYear()
        Dim anna = UM4.GetUserLight(1UL)
        ' Laura now replaces the administrator as the logged-on user; she books for Anna (user 1)
        ' below.
        Assert.True(UM4.AuthenticateUser(5UL, "demo", ""))
        Dim booking As New CalendarEntry(New Date(Year, 6, 1), New Date(Year, 6, 1), 0, Nothing, anna, "", True, Nothing, Nothing, 0, Nothing, "") With {.OverTimeMinutes = 60}
        ' Without the rights the call returns 0 and writes nothing, as the count of manual rows
        ' confirms.
        Assert.Equal(0UL, UM4.SetManualOverTimeEntry(booking, True, "CREATE"))
        Assert.Equal(0, CInt(_db.Query("SELECT COUNT(*) FROM CalendarEntry WHERE calendarEntryTypeID >= 1000")))

        ' The administrator is logged on again, so the same booking is now accepted and a nonzero
        ' ID comes back.
        DemoCompany.LogOn(_db.ConnectionString)
        Assert.NotEqual(0UL, UM4.SetManualOverTimeEntry(booking, True, "CREATE"))
        ' A booking of -15 minutes in July counts as hours taken.
        Dim taken As New CalendarEntry(New Date(Year, 7, 1), New Date(Year, 7, 1), 0, Nothing, anna, "", True, Nothing, Nothing, 0, Nothing, "") With {.OverTimeMinutes = -15}
        UM4.SetManualOverTimeEntry(taken, False, "CREATE")
        ' The carry-over into the next year is 60 minutes less 15, that is 45 minutes or 0.75
        ' hours. This year has no carry-over, because nothing was booked the year before.
        Assert.Equal(0.75D, UM4.GetOverTimeLeaveOfPrevYearInHours(anna, Year + 1))
        Assert.Equal(0D, UM4.GetOverTimeLeaveOfPrevYearInHours(anna, Year))
    End Sub
End Class
