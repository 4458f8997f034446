Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports EvroLor.Utils
Imports Urlaubsmanager4

' Printing: the month overview and the year print as their options forms hand them on, and
' the pages that their previews draw. The pages are laid out on a printer's paper: without a printer
' Mono's preview answers "No printers are installed." (README, Prerequisites: CUPS with its PDF
' printer). Mono's preview draws each page in the paper's upright size (A4 here, 827 x 1169), so the
' positions below lie in the left part of the landscape page.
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

    ''' <summary>
    ''' The tall windows open whole on the screen however far down Mono has cascaded its new windows
    ''' (from 22 to 330), so that their Print, Close, Save and Cancel buttons are reached: the month
    ''' overview's options and the previews, an employee, his year data, a unit, the org view popped
    ''' out, and the main window that each switch of user opens anew (its width is checked here too),
    ''' each of them at the lower steps of the cascade.
    ''' </summary>
    <Fact>
    Public Sub TallWindows_OpenWholeOnTheScreen()
        ' The main window tells of the licence that it finds no server for.
        Using answerer As New DialogAnswerer(DialogResult.OK, Function(f) False)
            For i As Integer = 1 To 16
                For Each form As Form In {New FormMonthOverViewOptions With {.StartDate = New Date(Date.Today.Year, 1, 1)}, New FormMonthOverView(), New FormPrintYear(),
                                          New FormSetUser(Demo(5UL)), New FormEmployeeinformation(Demo(5UL), Date.Today.Year, False),
                                          New FormSetOrganisationalUnit With {.OrgUnit = UM4.GetOrganisationalUnitByID(2)}, New FormOrgviewPopUp(), New FormUrlaubsmanager(False)}
                    Using form
                        form.Show()
                        Assert.True(Screen.PrimaryScreen.WorkingArea.Contains(form.Bounds), form.Name & " " & form.Bounds.ToString())
                    End Using
                Next
            Next
        End Using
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

    ''' <summary>
    ''' The print options where nothing is there to choose: the administrator, who has no leave
    ''' years, gets the current year printed, and the month overview asked for date bars while no
    ''' date bar list exists prints without them.
    ''' </summary>
    <Fact>
    Public Sub PrintOptions_WithNothingToChoose_StillPrint()
        Dim print As FormPrintYear = Nothing
        Using options As New FormPrintYearOptions(), answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                                                      print = CType(f, FormPrintYear)
                                                                                                      f.Close()
                                                                                                      Return True
                                                                                                  End Function, GetType(FormPrintYear))
            options.Show()
            Invoke(options, "btnOK_Click", options, EventArgs.Empty)
        End Using
        Assert.Equal(New Date(Date.Today.Year, 1, 1), print.StartDate)

        Dim overview As FormMonthOverView = Nothing
        Query("UPDATE DateList SET dateListTypeID = 1 WHERE dateListID = 3")
        Try
            Using options As New FormMonthOverViewOptions With {.StartDate = New Date(Date.Today.Year, 1, 1)}, answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                                                                                                                      overview = CType(f, FormMonthOverView)
                                                                                                                                                                      f.Close()
                                                                                                                                                                      Return True
                                                                                                                                                                  End Function, GetType(FormMonthOverView))
                options.Show()
                Invoke(options, "AddUserToEmployeeList", New List(Of AbsenceUser) From {Demo(3UL)})
                CType(Member(options, "chkPrintDatebars"), CheckBox).Checked = True
                Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
            End Using
        Finally
            Query("UPDATE DateList SET dateListTypeID = 2 WHERE dateListID = 3")
        End Try
        Assert.False(overview.PrintDateBars)
    End Sub

    ''' <summary>
    ''' The pages that the form's preview shows once the form opens the preview through its own
    ''' DialogDarstellen (Mono's PrintPreviewControl keeps them in its field page_infos).
    ''' </summary>
    Private Shared Function PreviewPages(form As Form, dialogDarstellen As Action) As List(Of Bitmap)
        Assert.True(New PrinterSettings().IsValid, "No printer is installed: the preview lays its pages out on a printer's paper (README, Prerequisites: CUPS with its PDF printer).")
        Dim pages As List(Of Bitmap) = Nothing
        Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                  Dim preview = CType(Member(f, "PrintPreviewControl"), PrintPreviewControl)
                                                                  preview.Refresh()
                                                                  pages = CType(Member(preview, "page_infos"), PreviewPageInfo()).Select(Function(p) CType(p.Image, Bitmap)).ToList()
                                                                  f.Close()
                                                                  Return True
                                                              End Function, form.GetType())
            dialogDarstellen()
            Assert.Empty(answerer.Messages)
        End Using
        Return pages
    End Function

    Private Shared Function Blend(argb As Integer, alpha As Integer) As Color
        Dim c = Color.FromArgb(argb)
        Return Color.FromArgb((c.R * alpha + 255 * (255 - alpha)) \ 255, (c.G * alpha + 255 * (255 - alpha)) \ 255, (c.B * alpha + 255 * (255 - alpha)) \ 255)
    End Function

    Private Shared Function Near(expected As Color, actual As Color) As Boolean
        Return Math.Abs(CInt(expected.R) - actual.R) <= 3 AndAlso Math.Abs(CInt(expected.G) - actual.G) <= 3 AndAlso Math.Abs(CInt(expected.B) - actual.B) <= 3
    End Function

    Private Shared Function Year(id As ULong) As AbsenceUser
        Return UM4.GetUserWithFullCalculationDetailsEx(id, New Date(Date.Today.Year, 1, 1), New Date(Date.Today.Year, 12, 31), True)
    End Function

    ''' <summary>
    ''' January to March for Thomas and Julia, without side columns: 90 day cells of 10 share the
    ''' page from x = 180, the rows start at y = 108, 20 high. Julia's approved vacation of 10 to 14
    ''' February (cells 41 to 45) is her row's box in the type's colour at half strength.
    ''' </summary>
    <Fact>
    Public Sub MonthOverview_PreviewDrawsEachEntryOnItsDays()
        Dim julia = Year(3UL)
        Dim vacation = Blend(julia.ActualCalendarEntries.First(Function(ce) ce.EntryStart.Month = 2).Type.BackColor, 128)
        Dim pages As List(Of Bitmap)
        Using overview As New FormMonthOverView With {.Year = Date.Today.Year, .Month = 1, .EndMonth = 3}
            overview.LocUserList = New List(Of AbsenceUser) From {Year(2UL), julia}
            pages = PreviewPages(overview, Sub() overview.DialogDarstellen())
        End Using

        Assert.Single(pages)
        For day = 9 To 16
            Dim cellDate = New Date(Date.Today.Year, 2, day)
            If cellDate.DayOfWeek = DayOfWeek.Saturday OrElse cellDate.DayOfWeek = DayOfWeek.Sunday Then Continue For
            Dim pixel = pages(0).GetPixel(180 + (31 + day - 1) * 10 + 5, 128 + 4)
            Assert.True(Near(vacation, pixel) = (day >= 10 AndAlso day <= 14), cellDate.ToString("dd MMM") & ": " & pixel.ToString())
        Next
        ' Her first Saturday of January, a free day without entries, is hatched on the free days' colour.
        Dim saturday = Enumerable.Range(0, 7).First(Function(d) New Date(Date.Today.Year, 1, 1).AddDays(d).DayOfWeek = DayOfWeek.Saturday)
        Assert.Contains(Enumerable.Range(1, 8).Select(Function(dx) pages(0).GetPixel(180 + saturday * 10 + dx, 138)), Function(p) Near(Color.LemonChiffon, p))
    End Sub

    ''' <summary>A whole year in one overview: its 365 or 366 day cells and their turned labels are drawn on one page.</summary>
    <Fact>
    Public Sub MonthOverview_OfTheWholeYear_IsDrawn()
        Using overview As New FormMonthOverView With {.Year = Date.Today.Year, .Month = 1, .EndMonth = 12}
            overview.LocUserList = New List(Of AbsenceUser) From {Year(3UL)}
            Assert.Single(PreviewPages(overview, Sub() overview.DialogDarstellen()))
        End Using
    End Sub

    ''' <summary>
    ''' Rows that don't fit go on the next page: 6 employees in rows 100 high (5 a page: 90 % of the
    ''' page's 827 less the header and margins, 160, by 100) take two pages, the second with one
    ''' row. Rows 90 high (6 a page) fill the first page exactly, and one more page follows for the
    ''' legend and the footer alone.
    ''' </summary>
    <Theory>
    <InlineData(100, 1)>
    <InlineData(90, 0)>
    Public Sub MonthOverview_RowsBeyondAPage_GoOnTheNext(cellHeight As Integer, rowsOnSecondPage As Integer)
        Dim pages As List(Of Bitmap)
        Using overview As New FormMonthOverView With {.Year = Date.Today.Year, .Month = 12, .EndMonth = 12, .CellHeight = cellHeight}
            overview.LocUserList = {1UL, 2UL, 3UL, 4UL, 5UL, 6UL}.Select(Function(id) Year(id)).ToList()
            pages = PreviewPages(overview, Sub() overview.DialogDarstellen())
        End Using

        Assert.Equal(2, pages.Count)
        ' December's 31 day cells are 29 wide from x = 199; a row shows as the blue left border of
        ' its first cell (drawn smoothed over two pixels) at its middle.
        Dim rows = Function(page As Bitmap) Enumerable.Range(0, 8).Count(Function(r) 108 + r * cellHeight + cellHeight \ 2 < page.Height AndAlso {198, 199}.Any(Function(x) page.GetPixel(x, 108 + r * cellHeight + cellHeight \ 2).B > 200 AndAlso page.GetPixel(x, 108 + r * cellHeight + cellHeight \ 2).R < 160))
        Assert.Equal(6 - rowsOnSecondPage, rows(pages(0)))
        Assert.Equal(rowsOnSecondPage, rows(pages(1)))
    End Sub

    ''' <summary>
    ''' When the rows fill the first page exactly, the legend of December's entry types stands on
    ''' the page after it: its first swatch from x = 67, y = 146 (the left edge 69 less 2, below the
    ''' table's top 108, 20 for the gap and 20 for the heading).
    ''' </summary>
    <Fact>
    Public Sub MonthOverview_LegendOnAPageOfItsOwn_ShowsTheTypes()
        Dim users = {1UL, 2UL, 3UL, 4UL, 5UL, 6UL}.Select(Function(id) Year(id)).ToList()
        Dim pages As List(Of Bitmap)
        Using overview As New FormMonthOverView With {.Year = Date.Today.Year, .Month = 12, .EndMonth = 12, .CellHeight = 90, .PrintLegend = True}
            overview.LocUserList = users
            pages = PreviewPages(overview, Sub() overview.DialogDarstellen())
        End Using

        Assert.Equal(2, pages.Count)
        Dim december = users.SelectMany(Function(u) u.ActualCalendarEntries).Where(Function(ce) ce.EntryStart.Month = 12 AndAlso Not ce.Type.IsSickness)
        Assert.Contains(pages(1).GetPixel(250, 153).ToArgb(), december.Select(Function(ce) Color.FromArgb(ce.Type.BackColor).ToArgb()))
    End Sub

    ''' <summary>
    ''' The year page: a day cell is 31 square (31 columns across the page from x = 140, months from
    ''' y = 91). An entry fills the lower half of its days in the type's colour, one not yet approved
    ''' in silver, and such entries are left out when applications are ignored: Julia's approved
    ''' vacation on 12 February, Laura's applied one on 5 August.
    ''' </summary>
    <Fact>
    Public Sub YearPrint_EntriesFillTheLowerHalfOfTheirDays_PendingOnesSilverUnlessIgnored()
        Dim cell = Function(user As AbsenceUser, ignoreApplications As Boolean, month As Integer, day As Integer)
                       Using print As New FormPrintYear With {.User = user, .IgnoreApplications = ignoreApplications}
                           Dim page = PreviewPages(print, Sub() print.DialogDarstellen()).Single()
                           Dim x = 140 + (day - 1) * 31 + 15, y = 91 + (month - 1) * 31
                           Return {page.GetPixel(x, y + 5), page.GetPixel(x, y + 24)}
                       End Using
                   End Function
        Dim julia = Year(3UL)
        Dim vacation = Color.FromArgb(julia.ActualCalendarEntries.First(Function(ce) ce.EntryStart.Month = 2).Type.BackColor)

        Dim february12 = cell(julia, False, 2, 12)
        Assert.NotEqual(vacation.ToArgb(), february12(0).ToArgb())
        Assert.Equal(vacation.ToArgb(), february12(1).ToArgb())
        Assert.Equal(Color.Silver.ToArgb(), cell(Year(5UL), False, 8, 5)(1).ToArgb())
        Assert.NotEqual(Color.Silver.ToArgb(), cell(Year(5UL), True, 8, 5)(1).ToArgb())
    End Sub
End Class
