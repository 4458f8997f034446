Imports System.Reflection
Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement
Imports Urlaubsmanager4

' The leave accounts, as the administrator keeps them on the demo company: special
' and carried leave and the expiry date from the employee information panel, a new leave year,
' the recalculations of the global settings and the database options, and the start that only
' recalculates the carried leave.
Public Class LeaveAccountTests
    Implements IClassFixture(Of DemoCompany)

    Private ReadOnly _db As DemoCompany
    Private Shared ReadOnly Year As Integer = Date.Today.Year

    Public Sub New(db As DemoCompany)
        _db = db
        DemoCompany.LogOn(db.ConnectionString)
    End Sub

    Private Shared ReadOnly Property UM4 As AbsenceManager
        Get
            Return DemoCompany.UM4
        End Get
    End Property

    Private Shared Function Ctl(target As Object, name As String) As Control
        Return CType(DemoCompany.Member(target, name), Control)
    End Function

    Private Function Limit(column As String, userID As Integer, Optional forYear As Integer = 0) As Object
        Return _db.Query("SELECT " & column & " FROM VacationLimit WHERE userID = " & userID & " AND vacationYear = " & If(forYear = 0, Year, forYear))
    End Function

    ''' <summary>Double-clicks the row of the panel's grid whose action is given.</summary>
    Private Shared Function DoubleClick(panel As PanelEmployeeInformation, action As String) As DataGridViewRow
        Dim grid = CType(DemoCompany.Member(panel, "dgxEmployeeInformations"), DataGridView)
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Tag) = action)
        row.Selected = True
        DemoCompany.Invoke(panel, "dgxEmployeeInformations_CellContentDoubleClick", grid, New DataGridViewCellEventArgs(1, row.Index))
        Return grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Tag) = action)
    End Function

    ''' <summary>
    ''' Laura's special leave with its reason, her carried leave set by hand and then worked out
    ''' again, and her expiry date, each changed in its dialog from the panel.
    ''' </summary>
    <Fact>
    Public Sub EmployeePanel_SpecialCarriedLeaveAndExpiryDate()
        Dim byDefault As Boolean = False
        Using host As New Form(), panel As New PanelEmployeeInformation(),
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      If TypeOf d Is FormSpecialVacation Then
                                                                          CType(d, FormSpecialVacation).Val = 2D
                                                                          CType(d, FormSpecialVacation).Comment = "Wedding"
                                                                          DemoCompany.Press(d, "btnOK_Click")
                                                                      ElseIf TypeOf d Is FormLeaveChargeWithCheckbox Then
                                                                          CType(d, FormLeaveChargeWithCheckbox).Def = byDefault
                                                                          CType(d, FormLeaveChargeWithCheckbox).Val = 6.5D
                                                                          DemoCompany.Press(d, "btnOK_Click")
                                                                      Else
                                                                          CType(DemoCompany.Member(d, "chkUseUserDefault"), CheckBox).Checked = False
                                                                          DemoCompany.Member(d, "dtiExpirationDate").Value = New Date(Year, 6, 30)
                                                                          DemoCompany.Press(d, "btnSave_Click")
                                                                      End If
                                                                  End Sub)
            host.Controls.Add(panel)
            host.Show()
            panel.SetRangeForCalc(New Date(Year, 1, 1), New Date(Year, 12, 31))
            panel.SelectedUser = UM4.GetUserLight(5UL)

            DoubleClick(panel, "SetSpecialLeave")
            Assert.Equal(2D, CDec(Limit("specialLeave", 5)))
            Assert.Equal("Wedding", Limit("specialLeaveComment", 5))

            DoubleClick(panel, "SetRemainingLeaveOfPrevYear")
            Assert.Equal(6.5D, CDec(Limit("carriedLeave", 5)))
            Assert.True(CBool(Limit("carriedLeaveIsModified", 5)))
            byDefault = True
            Assert.Equal("0 Days", DoubleClick(panel, "SetRemainingLeaveOfPrevYear").Cells(2).Value)
            Assert.False(CBool(Limit("carriedLeaveIsModified", 5)))

            Assert.Equal(New Date(Year, 6, 30).ToShortDateString(), DoubleClick(panel, "SetExpDate").Cells(2).Value)
            Assert.Equal(New Date(Year, 6, 30), Limit("vacationExpiry", 5))
        End Using
    End Sub

    ''' <summary>
    ''' An expiry date left empty means the carried leave never expires; "use the default" stores
    ''' no date of the year's own, and the dialog shows the never-expiring date empty.
    ''' </summary>
    <Fact>
    Public Sub ExpiryDate_NeverAndTheEmployeesDefault()
        Dim stefan = UM4.GetUserLight(6UL)
        Using f As New FormSetExpirationDate With {.User = stefan, .StartDate = New Date(Year, 1, 1)}
            f.Show()
            CType(DemoCompany.Member(f, "chkUseUserDefault"), CheckBox).Checked = False
            DemoCompany.Member(f, "dtiExpirationDate").Value = Date.MinValue
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.Equal(New Date(2200, 1, 1), Limit("vacationExpiry", 6))
        Assert.Null(UM4.GetVacationYearStatisticsForUserWithID(6UL, Year, Date.Today, False, Date.MinValue, Date.MinValue).ExpiryDate)

        Using f As New FormSetExpirationDate With {.User = stefan, .StartDate = New Date(Year, 1, 1)}
            f.Show()
            Assert.Equal(Date.MinValue, DemoCompany.Member(f, "dtiExpirationDate").Value)
            CType(DemoCompany.Member(f, "chkUseUserDefault"), CheckBox).Checked = True
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.Equal(DBNull.Value, Limit("vacationExpiry", 6))
        Assert.Equal(New Date(Year, 3, 31), UM4.GetLeaveExpiration(stefan, Year))
    End Sub

    ''' <summary>
    ''' A new leave year from the employee's year data: the year dialog opens on it and its
    ''' saving keeps the leave carried over from this year, as worked out.
    ''' </summary>
    <Fact>
    Public Sub NewYear_TakesTheRemainingLeaveOfThisYear()
        Dim saved As Boolean = False
        Using f As New FormNewYear With {.User = UM4.GetUser(2UL, False, True, False, False)},
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d) DemoCompany.Press(d, "btnSave_Click"))
            AddHandler f.Saved, Sub() saved = True
            f.Show()
            CType(DemoCompany.Member(f, "numYear"), NumericUpDown).Value = Year + 1
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.True(saved)
        Dim remaining As Decimal = UM4.GetVacationYearStatisticsForUserWithID(2UL, Year, New Date(Year, 12, 31), False, Date.MinValue, Date.MinValue).LeaveRemaining
        Assert.Equal(remaining, CDec(Limit("carriedLeave", 2, Year + 1)))
        Assert.False(CBool(Limit("carriedLeaveIsModified", 2, Year + 1)))
    End Sub

    ''' <summary>
    ''' The global settings' recalculation: the year's defaults applied to every employee (each
    ''' with his own default annual leave, Stefan without one with the global 30 days), and next
    ''' year created for all with its carried leave.
    ''' </summary>
    <Fact>
    Public Sub Recalculate_AppliesDefaultsAndCreatesNextYear()
        _db.Query("UPDATE VacationLimit SET annualLeave = 12 WHERE vacationYear = " & Year & "; UPDATE VacationLimit SET annualLeave = 28 WHERE userID = 3 AND vacationYear = 1900; " &
                  "DELETE FROM VacationLimit WHERE userID = 6 AND vacationYear = 1900")
        Using f As New FormRecalculate(), answer As New DemoCompany.Answerer(DialogResult.Yes)
            f.Show()
            DemoCompany.Press(f, "btnApplyDefaults_Click")
            CType(DemoCompany.Member(f, "numSelectedYear"), NumericUpDown).Value = Year + 1
            DemoCompany.Press(f, "btnStartCarried_Click")
        End Using
        Assert.Equal(28D, CDec(Limit("annualLeave", 3)))
        Assert.Equal(0, CInt(_db.Query("SELECT COUNT(*) FROM VacationLimit WHERE vacationYear = " & Year & " AND annualLeave <> 30 AND userID <> 3")))
        For Each u In UM4.GetUserList(1)
            Dim remaining = UM4.GetVacationYearStatisticsForUserWithID(u.ID, Year, New Date(Year, 12, 31), False, Date.MinValue, Date.MinValue).LeaveRemaining
            Assert.Equal(remaining, CDec(Limit("carriedLeave", CInt(u.ID), Year + 1)))
        Next
    End Sub

    ''' <summary>
    ''' The database options' review of the holiday calculation for all entries counts each
    ''' entry's days anew: Julia's skiing from 10 to 14 February, one row a day, weekends free.
    ''' </summary>
    <Fact>
    Public Sub RewriteEntryCalculation_CountsTheDaysAgain()
        _db.Query("UPDATE Calculation SET dayMultiplier = 9 WHERE calendarEntryID = 1")
        Using f As New FormDataBaseOptions(),
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      CType(DemoCompany.Member(d, "rbAll"), RadioButton).Checked = True
                                                                      DemoCompany.Press(d, "btnContinue_Click")
                                                                  End Sub)
            DemoCompany.Press(f, "btnReviewHolidayCalculation_Click")
        End Using
        Dim workDays = Enumerable.Range(10, 5).Count(Function(d) New Date(Year, 2, d).DayOfWeek <> DayOfWeek.Saturday AndAlso New Date(Year, 2, d).DayOfWeek <> DayOfWeek.Sunday)
        Assert.Equal(5, CInt(_db.Query("SELECT COUNT(*) FROM Calculation WHERE calendarEntryID = 1")))
        Assert.Equal(workDays, CInt(_db.Query("SELECT SUM(dayMultiplier) FROM Calculation WHERE calendarEntryID = 1")))

    End Sub

    ''' <summary>
    ''' Started with RECALCULATE_SUBTRACTIONS the program works out the carried leave of this year
    ''' without a log-on; carried leave set by hand stays.
    ''' </summary>
    <Fact>
    Public Sub RecalculateSubtractionsStart_WorksOutTheCarriedLeave()
        _db.Query("UPDATE VacationLimit SET carriedLeave = 99, carriedLeaveIsModified = 0 WHERE userID = 1 AND vacationYear = " & Year)
        Dim program As Type = GetType(FormLogonButtons).Assembly.GetType("Urlaubsmanager4.Program")
        Dim flags = BindingFlags.Static Or BindingFlags.NonPublic
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture, uiCulture = Threading.Thread.CurrentThread.CurrentUICulture
        program.GetField("cnnStr", flags).SetValue(Nothing, _db.ConnectionString)
        program.GetField("recalculate_subtractions", flags).SetValue(Nothing, True)
        Try
            Using answer As New DemoCompany.Answerer(DialogResult.OK)
                program.GetMethod("LaunchUM4", flags).Invoke(Nothing, Nothing)
                Assert.Contains("The recalculation is done.", answer.Messages)
            End Using
        Finally
            program.GetField("recalculate_subtractions", flags).SetValue(Nothing, False)
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Threading.Thread.CurrentThread.CurrentUICulture = uiCulture
        End Try
        Assert.Equal(0D, CDec(Limit("carriedLeave", 1)))
        Assert.Equal(3D, CDec(Limit("carriedLeave", 4)))
    End Sub
End Class
