Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Urlaubsmanager4

' Reports: the report options form as its buttons run it, the report viewer with the data
' sources that it is handed, the export and the dynamic report.
Public Class ReportTests
    Inherits ReportJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    ''' <summary>Opens the options, double-clicks the report with the tag and lists the employees.</summary>
    Private Shared Function OpenReport(tag As String, ParamArray userIDs As ULong()) As FormReportOptions
        Dim options As New FormReportOptions()
        options.Show()
        Dim list = CType(Member(options, "lstReportList"), ListView)
        list.Items.Cast(Of ListViewItem)().First(Function(i) CStr(i.Tag) = tag).Selected = True
        Invoke(options, "lstReportList_DoubleClick", list, EventArgs.Empty)
        Invoke(options, "SetUserEmployeeList", userIDs.Select(Function(id) Demo(id)).ToList())
        Return options
    End Function

    ''' <summary>Presses Print and returns the local report that the viewer was handed.</summary>
    Private Shared Function Print(options As FormReportOptions) As LocalReport
        Dim report As LocalReport = Nothing
        Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                  report = CType(Member(f, "ReportViewer"), ReportViewer).LocalReport
                                                                  f.Close()
                                                                  Return True
                                                              End Function, GetType(FormReportViewer))
            Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
        End Using
        Return report
    End Function

    Private Shared Function Rows(report As LocalReport, source As String) As DataRowCollection
        Return CType(report.DataSources.First(Function(d) d.Name = source).Value, DataTable).Rows
    End Function

    ''' <summary>The text of the report as the viewer's export writes it.</summary>
    Private Shared Function Text(report As LocalReport) As String
        Return System.Text.Encoding.UTF8.GetString(report.Render("PDF"))
    End Function

    ''' <summary>The dynamic report of Laura Weber and Julia Wagner over the pickers' range, as its viewer gets it; no message shows on the way.</summary>
    Private Shared Function DynamicReportTable(fromDate As Date, untilDate As Date) As DataTable
        Using options = OpenReport("DynamicReport.rdlc", 5UL, 3UL)
            CType(Member(options, "dtiFrom"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = fromDate
            CType(Member(options, "dtiUntil"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = untilDate
            Dim table As DataTable = Nothing
            Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                      If TypeOf f Is FormDynamicReports Then
                                                                          Dim viewer = CType(Member(f, "ReportViewer1"), ReportViewer)
                                                                          If viewer.LocalReport.DataSources.Count = 0 Then Return False
                                                                          table = CType(viewer.LocalReport.DataSources.Single().Value, DataTable)
                                                                          f.Close()
                                                                      Else
                                                                          f.DialogResult = DialogResult.OK
                                                                      End If
                                                                      Return True
                                                                  End Function, GetType(FormDynamicReports), GetType(DynamicReports.ReportOptionsDialog))
                Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
                Assert.Empty(answerer.Messages)
            End Using
            Return table
        End Using
    End Function

    ''' <summary>The report list shows each report's whole name, so that the similar ones are told apart.</summary>
    <Fact>
    Public Sub ReportList_ShowsWholeNames()
        Using options As New FormReportOptions()
            options.Show()
            Dim list = CType(Member(options, "lstReportList"), ListView)
            For Each item As ListViewItem In list.Items
                Assert.True(TextRenderer.MeasureText(item.SubItems(1).Text, list.Font).Width <= list.Columns(1).Width, item.SubItems(1).Text)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The detail report of an employee: her year's figures as parameters, her entries and their
    ''' totals per type as data sources.
    ''' </summary>
    <Fact>
    Public Sub DetailReport_OfAnEmployee_HandsTheViewerHerYear()
        Using options = OpenReport("DetailReport.rdlc", 5UL)
            CType(Member(options, "lstEmployees"), ListView).Items(0).Selected = True
            Dim report = Print(options)

            Assert.Contains("UserName" & vbTab & "Laura Weber", Text(report))
            Assert.Contains("AnnualLeave" & vbTab & "30", Text(report))
            Assert.Equal(New ULong() {2, 7, 10, 11}, CType(report.DataSources.First(Function(d) d.Name = "UM4_ActualCalendarEntries").Value, IEnumerable(Of EvroLor.Utils.CalendarEntry)).Select(Function(ce) ce.ID).OrderBy(Function(id) id))
            Dim vacation = Rows(report, "dsTotals").Cast(Of DataRow)().Single(Function(r) CStr(r("Absence")) = "Vacation")
            Assert.Equal({"0", "10", "0"}, {CStr(vacation("Planed")), CStr(vacation("Requested")), CStr(vacation("Approved"))})
        End Using
    End Sub

    ''' <summary>The employee list of the root unit holds every employee, that of a unit its members.</summary>
    <Fact>
    Public Sub EmployeeList_OfTheCompanyOrOfAUnit()
        Using options = OpenReport("EmployeeList.rdlc")
            Assert.Equal(6, Rows(Print(options), "UM4_GetUserList").Count)

            Dim units = CType(Member(options, "cboOrgUnits"), ComboBox)
            units.SelectedItem = units.Items.Cast(Of ExtendetComboboxItem)().Single(Function(i) i.Text.Trim() = "Sales")
            Assert.Equal({"Schmidt", "Wagner"}, Rows(Print(options), "UM4_GetUserList").Cast(Of DataRow)().Select(Function(r) CStr(r("surname"))))
        End Using
    End Sub

    ''' <summary>The name column sorts ascending on the first click, descending on the next.</summary>
    <Fact>
    Public Sub EmployeeNames_SortAscendingThenDescending()
        Using options = OpenReport("EmployeeList.rdlc", 5UL, 1UL, 3UL)
            Dim list = CType(Member(options, "lstEmployees"), ListView)
            Dim names = Function() list.Items.Cast(Of ListViewItem)().Select(Function(i) CType(i.Tag, EvroLor.Utils.AbsenceUser).SurName).ToArray()

            Invoke(options, "lstEmployees_ColumnClick", list, New ColumnClickEventArgs(0))
            Assert.Equal({"Becker", "Wagner", "Weber"}, names())
            Invoke(options, "lstEmployees_ColumnClick", list, New ColumnClickEventArgs(0))
            Assert.Equal({"Weber", "Wagner", "Becker"}, names())
        End Using
    End Sub

    ''' <summary>
    ''' Detail reports of several employees go to one file each, in the format chosen in the export
    ''' dialog. Opening the folder afterwards needs a desktop's file manager, which a test machine
    ''' may lack.
    ''' </summary>
    <Fact>
    Public Sub Export_DetailReportsOfTheSelectedEmployees_OneFileEach()
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "um4-export-" & Guid.NewGuid().ToString("N")))
        Using options = OpenReport("DetailReport.rdlc", 5UL, 3UL)
            For Each item As ListViewItem In CType(Member(options, "lstEmployees"), ListView).Items
                item.Selected = True
            Next
            Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                      CType(Member(f, "tbOutputFolder"), Control).Text = folder.FullName
                                                                      CType(Member(f, "cbOutputFormat"), ComboBox).SelectedIndex = 1
                                                                      Invoke(f, "btnExport_Click", f, EventArgs.Empty)
                                                                      Return True
                                                                  End Function, GetType(FormExportReport))
                Try
                    Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
                Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is System.ComponentModel.Win32Exception
                End Try
            End Using
        End Using
        Dim year = Date.Today.Year
        Assert.Equal({"Detailreport-" & year & "-Julia_Wagner_3.xls", "Detailreport-" & year & "-Laura_Weber_5.xls"}, folder.GetFiles().Select(Function(f) f.Name).OrderBy(Function(n) n))
        Assert.Contains("UserName" & vbTab & "Julia Wagner", IO.File.ReadAllText(IO.Path.Combine(folder.FullName, "Detailreport-" & year & "-Julia_Wagner_3.xls")))
        folder.Delete(True)
    End Sub

    ''' <summary>
    ''' The monthly report of November, as its pickers are set (to its last second): a header row
    ''' with the month and the columns (the employees' attributes among them), then one row per
    ''' employee; no row of December.
    ''' </summary>
    <Fact>
    Public Sub DynamicReport_OneMonthPerEmployee()
        Dim table = DynamicReportTable(New Date(Date.Today.Year, 11, 1), New Date(Date.Today.Year, 11, 30, 23, 59, 59))
        Assert.Equal({New Date(Date.Today.Year, 11, 1).ToString(" MMMM yyyy"), "Julia Wagner", "Laura Weber"}, table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).OrderBy(Function(n) n))
        Assert.Equal("Telephone", table.Rows(0)("Telephone"))
    End Sub

    ''' <summary>A range starting in the middle of November still shows November: its header row and one row per employee.</summary>
    <Fact>
    Public Sub DynamicReport_RangeStartingMidMonth_ShowsThatMonth()
        Dim table = DynamicReportTable(New Date(Date.Today.Year, 11, 15), New Date(Date.Today.Year, 11, 30, 23, 59, 59))
        Assert.Equal({New Date(Date.Today.Year, 11, 1).ToString(" MMMM yyyy"), "Julia Wagner", "Laura Weber"}, table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' The sickness diagram, drawn in Excel (here the stand-in; Word is missing): approved sick
    ''' days per employee; an employee without any gets no bar.
    ''' </summary>
    <Fact>
    Public Sub SicknessDiagram_ApprovedSickDaysPerEmployee()
        Using options = OpenReport("Krankheitsdiagramm", 5UL, 4UL)
            Dim list = CType(Member(options, "lstReportList"), ListView)
            Assert.False(CBool(Invoke(options, "IsItemEnabled", list.Items.Cast(Of ListViewItem)().Single(Function(i) CStr(i.Tag) = "Detailreport"))))
            Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
        End Using
        Dim excel = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Text = "Excel")
        Dim grid = Descendants(excel).OfType(Of DataGridView)().Single()
        Assert.Equal({"Michael Fischer", CStr(Math.Abs(UM4.GetCalendarEntryByID(5UL).TotalLengthInWorkDays))}, {CStr(grid.Rows(1).Cells(0).Value), CStr(grid.Rows(1).Cells(1).Value)})
        Assert.Equal(2, grid.Rows.Count)
        excel.Close()
    End Sub

    ''' <summary>
    ''' The overtime report as the overtime panel hands the viewer its fields: the employee's
    ''' overtime entries of the range, read by the table adapter from GetOvertimeEntriesOfUser.
    ''' </summary>
    <Fact>
    Public Sub TotalOvertimeReport_TheEmployeesOvertimeEntriesOfTheRange()
        Dim year = Date.Today.Year
        Dim report As LocalReport
        Using viewer As New FormReportViewer With {.ReportResource = "Urlaubsmanager4.TotalOvertimeReport.rdlc",
            .Parameters = String.Join(";", "en", 5, New Date(year, 1, 1).ToString("s"), New Date(year, 12, 31, 23, 59, 59).ToString("s"), 0, 0, 0, 0, 0)}
            viewer.Show()
            report = CType(Member(viewer, "ReportViewer"), ReportViewer).LocalReport
        End Using
        Assert.Equal({"Overtime made", "Overtime taken"}, Rows(report, "TotalOvertime").Cast(Of DataRow)().Select(Function(r) CStr(r("calendarEntryType"))))
    End Sub

    Private Shared Function Descendants(control As Control) As IEnumerable(Of Control)
        Return control.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function
End Class
