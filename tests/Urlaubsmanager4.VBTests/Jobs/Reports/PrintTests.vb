Imports System.Windows.Forms
Imports EvroLor.Utils
Imports Urlaubsmanager4

' Job 15, printing: the month overview and the year print as their options forms hand them on. The
' pages themselves need a printer: without one, Mono's preview answers "No printers are installed."
Public Class PrintTests
    Inherits ReportJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    ''' <summary>
    ''' The month overview of November and December for four employees, those without data left
    ''' out: Michael and Julia have entries in the months, Laura stands in for Michael, Anna has
    ''' nothing there.
    ''' </summary>
    <Fact>
    Public Sub MonthOverview_TheChosenMonthsWithTheEmployeesThatHaveData()
        Dim overview As FormMonthOverView = Nothing
        Using options As New FormMonthOverViewOptions With {.StartDate = New Date(Date.Today.Year, 1, 1)}
            options.Show()
            Invoke(options, "AddUserToEmployeeList", New List(Of AbsenceUser) From {Demo(1UL), Demo(3UL), Demo(4UL), Demo(5UL)})
            CType(Member(options, "cboMonth"), ComboBox).SelectedIndex = 10
            CType(Member(options, "numMonths"), NumericUpDown).Value = 2
            CType(Member(options, "chkSkipUserWithoutData"), CheckBox).Checked = True
            Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                      overview = CType(f, FormMonthOverView)
                                                                      f.Close()
                                                                      Return True
                                                                  End Function, GetType(FormMonthOverView))
                Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
            End Using
        End Using
        Assert.Equal({11, 12, Date.Today.Year}, {overview.Month, overview.EndMonth, overview.Year})
        Assert.Equal({"Wagner", "Fischer", "Weber"}, overview.LocUserList.Select(Function(u) u.SurName))
    End Sub

    ''' <summary>The legend lists the types of the months' entries, sickness only when it is printed.</summary>
    <Fact>
    Public Sub MonthOverview_LegendHoldsSicknessOnlyWhenPrinted()
        Dim year = Date.Today.Year
        Using overview As New FormMonthOverView With {.Year = year, .Month = 3, .EndMonth = 3}
            overview.LocUserList = New List(Of AbsenceUser) From {UM4.GetUserWithFullCalculationDetailsEx(4UL, New Date(year, 1, 1), New Date(year, 12, 31), True)}
            Dim legend = Function()
                             Invoke(overview, "GetCurrentAbsTypes")
                             Return CType(Member(overview, "_absTypeList"), List(Of CalendarEntryType)).Select(Function(t) t.AbsName).ToArray()
                         End Function
            Assert.Empty(legend())
            overview.PrintSickness = True
            Assert.Equal({"Sickness"}, legend())
        End Using
    End Sub

    ''' <summary>
    ''' The year print as PRINTCALYEARS opens it, with no employee chosen: the logged-on employee's
    ''' years are offered, and her calendar of the chosen year is printed.
    ''' </summary>
    <Fact>
    Public Sub YearPrint_WithoutAChosenEmployee_PrintsTheLoggedOnOne()
        Dim warning As String = String.Empty
        Assert.True(UM4.AuthenticateUser(5UL, "demo", warning))
        Dim print As FormPrintYear = Nothing
        Using options As New FormPrintYearOptions()
            options.Show()
            Assert.Equal(Date.Today.Year, CType(Member(options, "cboYear"), ComboBox).SelectedItem)
            Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                      print = CType(f, FormPrintYear)
                                                                      f.Close()
                                                                      Return True
                                                                  End Function, GetType(FormPrintYear))
                Invoke(options, "btnOK_Click", options, EventArgs.Empty)
            End Using
        End Using
        Assert.Equal(5UL, print.User.ID)
        Assert.Equal(New Date(Date.Today.Year, 1, 1), print.StartDate)
    End Sub
End Class
