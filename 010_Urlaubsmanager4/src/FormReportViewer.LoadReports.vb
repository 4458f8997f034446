Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.ReportHelpers
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports PluginInterface
Imports System.Threading

Partial Public Class FormReportViewer
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Methods"


    ''' <summary>
    ''' Builds the report named by ReportEmbeddedResource. It picks the German or default .rdlc from
    ''' the Reports folder under the startup path, sets the report parameters, and fills the data
    ''' tables from the database or from the caller's lists. It then renders in print layout. Names
    ''' that no case matches are handed to a report plugin.
    ''' </summary>
    Private Sub FormReportViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each export button is shown only when the Report Viewer offers the matching rendering
        ' extension.
        btnExportExcel.Visible = (ReportViewer.LocalReport.ListRenderingExtensions.Any(Function(rx) rx.Name = "EXCEL"))
        ' Each Any call scans the extension list again. The three checks are independent, so any
        ' mix of the buttons can end up visible, including none of them.
        btnExportWord.Visible = (ReportViewer.LocalReport.ListRenderingExtensions.Any(Function(rx) rx.Name = "WORD"))
        ' PDF is tested the same way. A button hidden here stays hidden for the whole life of the
        ' form, because Load is the only place that sets these flags.
        btnExportPDF.Visible = (ReportViewer.LocalReport.ListRenderingExtensions.Any(Function(rx) rx.Name = "PDF"))


        ' CType throws InvalidCastException before any report is chosen if UM4.Connection is not
        ' an MsSqlDatabaseConnection. Its inner Connection is later given to each table adapter,
        ' so the adapters' queries use the same connection object as the rest of UM4.
        Dim evrolorDataAdapter As EvroLor.DataManagement.MsSqlDatabaseConnection = CType(UM4.Connection, EvroLor.DataManagement.MsSqlDatabaseConnection)
        ' The caller passes ';'-separated fields whose positions differ per report. A field must
        ' not contain ';' itself. A report that reads an index beyond the fields given throws
        ' IndexOutOfRangeException.
        Dim paramters As String() = _parameters.Split(";"c)
        ' These are generic holders for the report's data sources, and their names do not tie them
        ' to one report. For example, dtEntryProperties carries "dsPresent" in AvailabilityAll,
        ' and remainingLeaveDatebase carries "dsOverTime" in EmployeeSummary.
        Dim calendarEntrySource As ReportDataSource = Nothing
        ' Only DetailReportExtended assigns this holder. It carries the list-view year table under
        ' the name YearDataListView.
        Dim datatableYearData As ReportDataSource = Nothing
        ' Only AvailabilityAll assigns this holder. The EntryProperties case puts its properties
        ' table into calendarEntrySource instead.
        Dim dtEntryProperties As ReportDataSource = Nothing
        ' Only the EntryProperties case assigns this holder. It carries the message log table
        ' under the name dsMessageLog.
        Dim dtMessageLog As ReportDataSource = Nothing
        ' Only EmployeeSummary assigns this holder. It carries the remaining-leave table under the
        ' name dsRemainingLeave.
        Dim parametersListView As ReportDataSource = Nothing
        Dim remainingLeaveDatebase As ReportDataSource = Nothing
        ' EmployeeSummary and DetailReport assign this holder, and both use the name dsTotals. No
        ' case sets it twice, so at most one totals source reaches the report.
        Dim datasourceBase As ReportDataSource = Nothing

        ' Each Case string must equal the ReportEmbeddedResource value exactly. Some carry the
        ' "Urlaubsmanager4." prefix and some do not.
        Select Case ReportViewer.LocalReport.ReportEmbeddedResource
            ' This case needs at least three fields. It fills the report rows from the database,
            ' then reads the same entry again through UM4 to fill the header parameters, so both
            ' reads must find the entry.
            Case "Urlaubsmanager4.GetCalendarEntry.rdlc"
                ' The typed dataset is created per load, so its table starts empty and holds only
                ' the rows of this query.
                Dim dsGetCalendarEntry As New UM4_GetReportsCalendarEntry
                Dim daGetCalendarEntry As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter()

                ' The adapter gets the shared connection before Fill, so the query runs over the
                ' same connection object that UM4 uses.
                daGetCalendarEntry.Connection = evrolorDataAdapter.Connection
                ' The test reads CurrentCulture, the thread's formatting culture, not
                ' CurrentUICulture. The report language therefore follows the regional settings of
                ' the thread, and the same test repeats in every case below.
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ' ReportPath must be set before SetParameters. Parameters are checked against
                    ' the loaded definition, and a name the report does not define throws. Any
                    ' culture name starting with "de" (de-DE, de-AT, de-CH) selects the German
                    ' file.
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\GetCalendarEntry.de.rdlc")
                Else
                    ' Any culture that does not start with "de" falls back to the file without a
                    ' language suffix. Both files are read from disk below the startup path at run
                    ' time, so a missing file makes the first SetParameters call fail.
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\GetCalendarEntry.rdlc")
                End If
                ' Every parameter gets a placeholder first; the real values set after the Fill
                ' overwrite them.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Chargevalue", 0))
                ' Region is given the number 0. Visual Basic turns it into the text "0", because
                ' ReportParameter values are strings.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Region", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Value", 0))
                ' OvertimeHours also starts as the text "0". The real hour value set further down
                ' replaces it.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OvertimeHours", 0))
                ' Clearing drops data sources bound earlier, so only those added after the Select
                ' are used.
                ReportViewer.LocalReport.DataSources.Clear()
                ' paramters(0) and paramters(1) go to the query. paramters(1) is the entry ID and
                ' paramters(2) the charge value printed on the report.
                daGetCalendarEntry.Fill(dsGetCalendarEntry.GetReportsCalendarEntry, paramters(0), CLng(paramters(1)))

                ' The ID is parsed again as unsigned, so a negative value passes CLng above but
                ' throws OverflowException here.
                Dim entry As CalendarEntry = UM4.GetCalendarEntryByID(CULng(paramters(1)))
                ' The charge value is passed on exactly as the caller wrote it. It is not parsed,
                ' so its formatting is printed unchanged.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Chargevalue", paramters(2)))
                ' The Region text is the DateListName of the region that UM4 assigns to the
                ' entry's user.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Region", UM4.GetRegionOfUser(entry.User).DateListName))
                ' TotalLengthInDays is turned into text with the current culture. A German culture
                ' therefore prints a comma as the decimal separator.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Value", entry.TotalLengthInDays))
                ' Minutes become hours with a fraction: 90 minutes print as 1.5.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OvertimeHours", entry.OverTimeMinutes / 60.0))
                ' The table is taken by name from the typed dataset that Fill has just populated,
                ' and the report binds to that DataTable directly.
                calendarEntrySource = New ReportDataSource("GetCalendarEntry", dsGetCalendarEntry.Tables("GetReportsCalendarEntry"))


            ' This case needs at least nine fields. Field 0 is a text key, field 1 an ID, fields 2
            ' and 3 dates, field 4 text, and fields 5 to 8 decimal amounts. Each field is read by
            ' its fixed position.
            Case "Urlaubsmanager4.TotalOvertimeReport.rdlc"
                ' The dataset and adapter are generated types for this one query. Their table is
                ' named GetOvertimeEntriesOfUser, and the data source below looks it up by that
                ' name.
                Dim dsTotalOvertime As New UM4_TotalOvertime
                Dim daTotalOvertime As New UM4_TotalOvertimeTableAdapters.GetOvertimeEntriesOfUserTableAdapter

                ' The adapter is given the shared connection before its Fill, the same as in the
                ' calendar entry case.
                daTotalOvertime.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\TotalOvertimeReport.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\TotalOvertimeReport.rdlc")
                End If

                ' Fields 5 to 8 are parsed with the current culture, so they must use its decimal
                ' separator, for example "1,5" under a German culture.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OverTimeOfPrevYear", Decimal.Parse(paramters(5))))
                ' OverSum comes from field 6 and follows the same culture rule as field 5.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OverSum", Decimal.Parse(paramters(6))))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OvertimeChargeValue", Decimal.Parse(paramters(7))))
                ' OverTimeMade comes from field 8, the last field this case reads. An input with
                ' only eight fields throws IndexOutOfRangeException on this line.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OverTimeMade", Decimal.Parse(paramters(8))))

                ' The parameters are set before the query runs. A Decimal.Parse failure on fields
                ' 5 to 8 therefore leaves Load as an exception and is not caught by the handler
                ' below.
                ReportViewer.LocalReport.DataSources.Clear()
                ' The Try covers only the Fill call. It includes the CLng, CDate and Date.Parse
                ' conversions of fields 1 to 3, which are all culture-dependent.
                Try
                    ' Any failure of the query, including a bad date or ID field, is shown as
                    ' "user has no entry" and closes the form. Exit Sub keeps the rest of Load
                    ' from running on the closing form.
                    daTotalOvertime.Fill(dsTotalOvertime.GetOvertimeEntriesOfUser, paramters(0), CLng(paramters(1)), CDate(paramters(2)), Date.Parse(paramters(3)), paramters(4))
                Catch ex As Exception
                    ' The message box is modal, so Close runs only after the user has dismissed
                    ' it.
                    MessageBox.Show(My.Resources.WORD_UserHasNoEntry, My.Resources.WORD_Employee, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Calling Close inside the Load handler disposes the form once Load returns,
                    ' so nothing from this load is shown.
                    Me.Close()
                    Exit Sub
                End Try
                ' This report has a single data source, and the other holders stay Nothing.
                calendarEntrySource = New ReportDataSource("TotalOvertime", dsTotalOvertime.Tables("GetOvertimeEntriesOfUser"))

            ' This case takes no ';' fields. It reads _usr, _startDate, _endDate and the list view
            ' _lst, and it computes its figures through UM4 instead of a query.
            Case "Urlaubsmanager4.DetailReportExtended.rdlc"
                ' The typed dataset serves only as a container for the ListViewData table added
                ' further down. Nothing fills its generated table.
                Dim dsGetCalendarEntry_extended As New UM4_GetReportsCalendarEntry
                Dim daGetCalendarEntry_extended As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                ' One row variable is reused for each list item, and each pass assigns it a fresh
                ' row from NewRow.
                Dim row As DataRow = Nothing
                ' The shared connection is assigned the same way as in the other cases, although
                ' this case takes all its data from UM4 and _lst.
                daGetCalendarEntry_extended.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\DetailReportExtended.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\DetailReportExtended.rdlc")
                End If
                ' ActualYear starts at 0. The calculated values set after the entry filter replace
                ' each placeholder of this block.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ActualYear", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("CurrentLeave", 0))
                ' UserName starts as the literal "No User" instead of 0.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", "No User"))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ApprovedLeave", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("SpecialLeave", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Modification", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("LeavePaydInDays", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("PaidRemLeave", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("RemLeavePrevYear", 0))
                ' ExpireDate starts as the text "0". Later it is replaced by either a short date
                ' or "-".
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Expired", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Avaliable", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Overtime", 0))
                ' StartDate and EndDate are converted to text by Visual Basic here, and they are
                ' set again with the same values after the calculation.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("StartDate", _startDate))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("EndDate", _endDate))

                ' This second list is needed because an entry cannot be removed from a collection
                ' while a For Each is running over that same collection.
                Dim calentrylist As New CalendarEntryList

                ' The fully calculated user for _startDate to _endDate. Its ActualCalendarEntries
                ' feed both the parameters and the entry data source.
                Dim user As AbsenceUser = UM4.GetUserWithFullCalculationDetailsEx(_usr.ID, _startDate, _endDate, True)

                ' AddRange copies references, not entries. Both lists hold the same CalendarEntry
                ' objects, which is why Remove inside the loop finds the entry in
                ' ActualCalendarEntries.
                calentrylist.AddRange(user.ActualCalendarEntries)

                ' The loop runs over calentrylist, a separate list filled from
                ' ActualCalendarEntries, so removing from ActualCalendarEntries does not alter the
                ' collection being enumerated. An entry is dropped when its most recent change
                ' entry is a deletion, cancelation or disapproval. Entries without change entries
                ' stay.
                For Each item As CalendarEntry In calentrylist
                    ' The Count check stops the last-index lookup from reading index -1 on an
                    ' entry that has no change history.
                    If item.ChangeEntries.Count > 0 Then
                        ' Only the last element of ChangeEntries is compared, and the ChangeID
                        ' texts must match exactly. An entry with an earlier DELETION followed by
                        ' a different change stays in the report.
                        If item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "DELETION" OrElse item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "CANCELATION" OrElse item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "DISAPPROVAL" Then
                            ' Remove takes the entry out of the user's live collection. That
                            ' collection is bound below as UM4_ActualCalendarEntries and is also
                            ' the one the totals are read from.
                            user.ActualCalendarEntries.Remove(item)
                        End If
                    End If
                Next

                ' Data sources are cleared only after the entry filter has finished, so no data
                ' source bound before this load survives.
                ReportViewer.LocalReport.DataSources.Clear()
                ' startOfYear holds _startDate unchanged. Its only use is to pick the year for
                ' PaidRemLeave.
                Dim startOfYear As Date = _startDate
                ' "-" is the default text. It is kept only when the expiry date equals the
                ' sentinel checked below.
                Dim leaveExpired As String = "-"
                ' A LeaveExpiration equal to #1/1/2200# is printed as "-" instead of a date.
                If Not user.ActualCalendarEntries.LeaveExpiration = #1/1/2200# Then
                    ' ToShortDateString uses the current culture's short date pattern.
                    leaveExpired = user.ActualCalendarEntries.LeaveExpiration.ToShortDateString
                End If

                ' stillThere is passed as the "Expired" parameter and alreadyGone as "Avaliable".
                Dim stillThere As Decimal = 0.0
                ' Both values are Decimal, and each branch below assigns both of them.
                Dim alreadyGone As Decimal = 0.0
                ' Before LeaveExpiration, Expired is 0 and the previous year's leave counts as
                ' available. From that date on, the expired days are reported and Avaliable is the
                ' remaining leave alone. Example: remaining 10 and previous year 4 give Avaliable
                ' 14 before expiry and 10 after it.
                If Date.Now < user.ActualCalendarEntries.LeaveExpiration Then
                    ' Before expiry, no leave is counted as expired yet.
                    stillThere = 0.0
                    ' GetRemainingLeaveInDays gets True only when the global parameter
                    ' CALCULATE_APPLICATIONS is exactly the string "1". Any other value, including
                    ' an empty one, passes False.
                    alreadyGone = user.ActualCalendarEntries.GetRemainingLeaveInDays(UM4.GetGlobalParameter("CALCULATE_APPLICATIONS") = "1") + user.ActualCalendarEntries.LeaveOfPrevYearInDays
                Else
                    ' Date.Now includes the time of day. If LeaveExpiration holds midnight, this
                    ' branch already applies from the first second of the expiry date.
                    stillThere = user.ActualCalendarEntries.ExpiredLeaveInDays
                    ' The remaining leave is computed with the same CALCULATE_APPLICATIONS test as
                    ' in the branch above, just without the previous year's days added.
                    alreadyGone = user.ActualCalendarEntries.GetRemainingLeaveInDays(UM4.GetGlobalParameter("CALCULATE_APPLICATIONS") = "1")
                End If

                ' Only the year number of _startDate is passed, even when _endDate falls in a
                ' later year.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ActualYear", _startDate.Year))
                ' ActualAnnualLeaveInDays is turned into text explicitly with ToString, which uses
                ' the current culture.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", user.ActualAnnualLeaveInDays.ToString))
                ' GetRemainingLeaveInDays is called again with the same argument. CurrentLeave
                ' therefore matches the remaining leave used for Avaliable after expiry.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("CurrentLeave", user.ActualCalendarEntries.GetRemainingLeaveInDays(UM4.GetGlobalParameter("CALCULATE_APPLICATIONS") = "1")))
                ' The name is joined with "+" as first name, a space, then surname.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", user.FirstName + " " + user.SurName))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ApprovedLeave", user.ActualCalendarEntries.TotalLeaveChargeInDaysApproved))
                ' The parameter named SpecialLeave is filled from ExtraLeaveInDays.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("SpecialLeave", user.ActualCalendarEntries.ExtraLeaveInDays))
                ' The parameter named Modification is filled from SpecialLeaveInDaysApproved. A
                ' change to either report field has to keep this pairing.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Modification", user.ActualCalendarEntries.SpecialLeaveInDaysApproved))
                ' LeavePaydInDays is the parameter name that the .rdlc defines, and the code uses
                ' it exactly as written.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("LeavePaydInDays", user.ActualCalendarEntries.LeavePaidInDays))
                ' PaidRemLeave is read for the year before _startDate's year.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("PaidRemLeave", UM4.GetVLPaidLeavePostExpiry(user, startOfYear.AddYears(-1).Year)))
                ' RemLeavePrevYear gets the previous year's leave. Before expiry, the same figure
                ' is also included in Avaliable.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("RemLeavePrevYear", user.ActualCalendarEntries.LeaveOfPrevYearInDays))
                ' ExpireDate is text here: either the short date or "-".
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", leaveExpired))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Expired", stillThere))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Avaliable", alreadyGone))
                ' TotalOvertimeInHours is read from the filtered collection, so entries dropped by
                ' the change-history test above do not count.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Overtime", user.ActualCalendarEntries.TotalOvertimeInHours))
                ' These two calls repeat the values set in the placeholder block.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("StartDate", _startDate))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("EndDate", _endDate))

                ' The table is added to the typed dataset by name. Tables.Add throws
                ' DuplicateNameException if that dataset already contains a table called
                ' ListViewData.
                dsGetCalendarEntry_extended.Tables.Add("ListViewData")
                ' All ten columns hold strings, so the report receives the list view's text as
                ' displayed, without any parsing.
                With dsGetCalendarEntry_extended.Tables("ListViewData").Columns
                    ' The column order here fixes the indexes row(0) to row(9) used in the copy
                    ' loop.
                    .Add("Year", Type.GetType("System.String"))
                    .Add("AnnualLeave", Type.GetType("System.String"))
                    .Add("SpecialLeave", Type.GetType("System.String"))
                    .Add("LeavePrevYear", Type.GetType("System.String"))
                    .Add("Total", Type.GetType("System.String"))
                    .Add("Paid", Type.GetType("System.String"))
                    .Add("Taken", Type.GetType("System.String"))
                    ' Requested is the eighth column, index 7. It is filled from user data and not
                    ' from a list subitem.
                    .Add("Requested", Type.GetType("System.String"))
                    .Add("Remaining", Type.GetType("System.String"))
                    ' Expired is the last column, index 9. It takes subitem 8.
                    .Add("Expired", Type.GetType("System.String"))

                End With

                ' Each list item becomes one table row, in list order. An empty _lst gives an
                ' empty year table.
                For Each loopItem As ListViewItem In _lst.Items
                    row = dsGetCalendarEntry_extended.Tables("ListViewData").NewRow
                    ' Columns 0 to 6 take subitems 0 to 6 at the same positions.
                    row(0) = loopItem.SubItems(0).Text
                    row(1) = loopItem.SubItems(1).Text
                    row(2) = loopItem.SubItems(2).Text
                    row(3) = loopItem.SubItems(3).Text
                    row(4) = loopItem.SubItems(4).Text
                    row(5) = loopItem.SubItems(5).Text
                    row(6) = loopItem.SubItems(6).Text
                    ' Only the last list row carries the applied leave in the Requested column;
                    ' every other row gets 0. The columns after it are shifted by one: subitems 7
                    ' and 8 fill Remaining and Expired, so each list row needs at least nine
                    ' subitems.
                    If loopItem.Index = _lst.Items.Count - 1 Then
                        ' The applied leave is converted to text for the string column. Example:
                        ' three list rows give 0, 0 and LeaveInDaysApplied in Requested.
                        row(7) = user.ActualCalendarEntries.LeaveInDaysApplied
                    Else
                        ' The integer 0 is stored as the text "0".
                        row(7) = 0
                    End If

                    ' Remaining comes from subitem 7 because column 7 was taken by Requested.
                    row(8) = loopItem.SubItems(7).Text
                    row(9) = loopItem.SubItems(8).Text
                    dsGetCalendarEntry_extended.Tables("ListViewData").Rows.Add(row)
                Next
                ' The collection itself is bound, so the report reads the public properties of
                ' each CalendarEntry object instead of DataTable columns.
                calendarEntrySource = New ReportDataSource("UM4_ActualCalendarEntries", user.ActualCalendarEntries)
                ' The year table is the second data source. It is added after the Select because
                ' datatableYearData is no longer Nothing.
                datatableYearData = New ReportDataSource("YearDataListView", dsGetCalendarEntry_extended.Tables("ListViewData"))
            ' This case needs at least four fields and a list view _lst whose rows have at least
            ' four subitems.
            Case "Urlaubsmanager4.EmployeeEntries.rdlc"
                Dim dsEmployeeEntries As New UM4_GetReportsCalendarEntry
                Dim daEmployeeEntries As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daEmployeeEntries.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EmployeeEntries.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EmployeeEntries.rdlc")
                End If
                ' The data sources are cleared before the table is built, and nothing is bound
                ' until after the Select.
                ReportViewer.LocalReport.DataSources.Clear()

                ' The table is created by name inside the typed dataset, and the data source below
                ' looks it up by the same name.
                dsEmployeeEntries.Tables.Add("EmployeeEntries")
                With dsEmployeeEntries.Tables("EmployeeEntries").Columns
                    .Add("Name", Type.GetType("System.String"))
                    .Add("StartDate", Type.GetType("System.String"))
                    .Add("EndDate", Type.GetType("System.String"))
                    .Add("Chargevalue", Type.GetType("System.String"))
                End With

                ' Each list row is copied as text in list order. The list must have been filled
                ' before the form loads.
                For Each listViewEntry As ListViewItem In _lst.Items
                    row = dsEmployeeEntries.Tables("EmployeeEntries").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    row(1) = listViewEntry.SubItems(1).Text 'start
                    row(2) = listViewEntry.SubItems(2).Text  'end
                    row(3) = listViewEntry.SubItems(3).Text
                    dsEmployeeEntries.Tables("EmployeeEntries").Rows.Add(row)
                Next

                ' Fields 0 to 3 map in order to EmployeeName, Year, Total and Text. All are passed
                ' as text without parsing.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("EmployeeName", paramters(0)))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Year", paramters(1)))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Total", paramters(2)))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Text", paramters(3)))

                ' One data source, named EmployeeEntries, feeds this report.
                calendarEntrySource = New ReportDataSource("EmployeeEntries", dsEmployeeEntries.Tables("EmployeeEntries"))

            ' This case reads field 0, the grid _dgUsers and the list _lstMes. It builds two
            ' tables: entry properties and the message log.
            Case "Urlaubsmanager4.EntryProperties.rdlc"
                Dim dsEntryProperties As New UM4_GetReportsCalendarEntry
                Dim daEntryProperties As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daEntryProperties.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EntryProperties.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EntryProperties.rdlc")
                End If
                ' EntryName comes from field 0. Parameters are not affected by the
                ' DataSources.Clear call that follows.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("EntryName", paramters(0)))

                ReportViewer.LocalReport.DataSources.Clear()

                ' Both tables live in one dataset, and each one is bound as its own data source
                ' further down.
                dsEntryProperties.Tables.Add("dtEntryProperties")
                dsEntryProperties.Tables.Add("dtMessagelog")

                ' colImg carries the marker, colProperty the property name and colValue its value.
                With dsEntryProperties.Tables("dtEntryProperties").Columns
                    .Add("colImg", Type.GetType("System.String"))
                    .Add("colProperty", Type.GetType("System.String"))
                    .Add("colValue", Type.GetType("System.String"))
                End With

                ' The loop copies every row of the grid. This includes the empty new-row line when
                ' the grid allows adding rows.
                For Each listViewEntry As DataGridViewRow In _dgUsers.Rows
                    row = dsEntryProperties.Tables("dtEntryProperties").NewRow
                    ' A first cell that holds any value, even an empty string, counts as set here.
                    ' Only Nothing selects the name-and-value branch.
                    If listViewEntry.Cells(0).Value IsNot Nothing Then
                        ' Rows whose first cell holds a value get a "►" marker and only the
                        ' property name. Other rows get both name and value.
                        row(0) = "►"
                        ' A cell value is an Object. The DataRow converts it to the string
                        ' column's type when the value is assigned.
                        row(1) = listViewEntry.Cells(1).Value
                    Else
                        ' In this branch colImg stays unset, so the report sees no marker for the
                        ' row.
                        row(1) = listViewEntry.Cells(1).Value
                        ' The value column is filled only for rows without a marker.
                        row(2) = listViewEntry.Cells(2).Value
                    End If
                    ' Each grid row adds exactly one table row, so the report keeps the grid's
                    ' order.
                    dsEntryProperties.Tables("dtEntryProperties").Rows.Add(row)

                Next

                ' The message log has five text columns: sent, sender, recipient, message and
                ' read.
                With dsEntryProperties.Tables("dtMessagelog").Columns
                    .Add("colSent", Type.GetType("System.String"))
                    .Add("colSender", Type.GetType("System.String"))
                    .Add("colRecipient", Type.GetType("System.String"))
                    .Add("colMessage", Type.GetType("System.String"))
                    .Add("colRead", Type.GetType("System.String"))
                End With

                ' Each _lstMes row needs at least six subitems, because subitem 5 is read.
                For Each listViewEntry As ListViewItem In _lstMes.Items
                    row = dsEntryProperties.Tables("dtMessagelog").NewRow
                    ' Subitem 0 is not copied; the message log starts at subitem 1.
                    row(0) = listViewEntry.SubItems(1).Text
                    row(1) = listViewEntry.SubItems(2).Text
                    row(2) = listViewEntry.SubItems(3).Text
                    row(3) = listViewEntry.SubItems(4).Text
                    row(4) = listViewEntry.SubItems(5).Text
                    dsEntryProperties.Tables("dtMessagelog").Rows.Add(row)
                Next

                ' The properties table goes into calendarEntrySource under the name
                ' dsEntryProperties. It is always added after the Select.
                calendarEntrySource = New ReportDataSource("dsEntryProperties", dsEntryProperties.Tables("dtEntryProperties"))
                ' The message log is bound as dsMessageLog through dtMessageLog, which is added
                ' only because it is no longer Nothing.
                dtMessageLog = New ReportDataSource("dsMessageLog", dsEntryProperties.Tables("dtMessagelog"))

            ' This case needs at least four fields, because only field 3 is read. It also needs
            ' _usr and one of the two entry lists.
            Case "Urlaubsmanager4.Entries.rdlc"
                Dim dsEntries As New UM4_GetReportsCalendarEntry
                Dim daEntries As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daEntries.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Entries.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Entries.rdlc")
                End If
                ' The user name comes from _usr.UserFullName, not from the fields.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", _usr.UserFullName))
                ' FromTo takes field 3 as text. Fields 0 to 2 are not read in this case.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("FromTo", paramters(3)))
                ReportViewer.LocalReport.DataSources.Clear()
                ' The six string columns receive subitems 0 to 5 of the chosen list view.
                dsEntries.Tables.Add("dtEntries")
                With dsEntries.Tables("dtEntries").Columns
                    .Add("ApplicationFor", Type.GetType("System.String"))
                    .Add("Status", Type.GetType("System.String"))
                    .Add("From", Type.GetType("System.String"))
                    .Add("Until", Type.GetType("System.String"))
                    .Add("Workdays", Type.GetType("System.String"))
                    .Add("Weekdays", Type.GetType("System.String"))
                End With

                ' lstSource starts as a new empty ListView, and both branches below replace it.
                Dim lstSource As New ListView
                ' The current entries list takes precedence over the list of all entries.
                If Not _lstCurrentEntries Is Nothing Then
                    ' Only a reference is taken. The rows are read from the caller's list view
                    ' without being copied first.
                    lstSource = _lstCurrentEntries
                Else
                    ' At least one of the two lists must be set. If _lstAllEntries is also
                    ' Nothing, the For Each below throws NullReferenceException.
                    lstSource = _lstAllEntries
                End If

                ' Each row of the chosen list needs at least six subitems.
                For Each listViewEntry As ListViewItem In lstSource.Items
                    row = dsEntries.Tables("dtEntries").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    row(1) = listViewEntry.SubItems(1).Text
                    row(2) = listViewEntry.SubItems(2).Text
                    row(3) = listViewEntry.SubItems(3).Text
                    row(4) = listViewEntry.SubItems(4).Text
                    row(5) = listViewEntry.SubItems(5).Text
                    dsEntries.Tables("dtEntries").Rows.Add(row)
                Next

                calendarEntrySource = New ReportDataSource("dsEntries", dsEntries.Tables("dtEntries"))

            ' This case reads _usr and the list _lst. Unlike DetailReportExtended, it maps the
            ' list columns to the report in a different order.
            Case "Urlaubsmanager4.YearDataView.rdlc"
                Dim dsYearDataView As New UM4_GetReportsCalendarEntry
                Dim daYearDataView As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daYearDataView.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\YearDataView.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\YearDataView.rdlc")
                End If
                ' Only the user name is passed as a parameter. Every figure comes from the list
                ' rows.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", _usr.UserFullName))
                ReportViewer.LocalReport.DataSources.Clear()

                ' Ten string columns are created, and their order fixes the indexes used in the
                ' mapping loop.
                dsYearDataView.Tables.Add("ListViewData")
                With dsYearDataView.Tables("ListViewData").Columns
                    .Add("Year", Type.GetType("System.String"))
                    .Add("AnnualLeave", Type.GetType("System.String"))
                    .Add("SpecialLeave", Type.GetType("System.String"))
                    .Add("RemainingLeave", Type.GetType("System.String"))
                    .Add("Overall", Type.GetType("System.String"))
                    .Add("Payments", Type.GetType("System.String"))
                    .Add("Consumed", Type.GetType("System.String"))
                    .Add("Current", Type.GetType("System.String"))
                    .Add("Expired", Type.GetType("System.String"))
                    ' PaidBeforeExp is column 9. It takes subitem 2.
                    .Add("PaidBeforeExp", Type.GetType("System.String"))
                End With

                For Each listViewEntry As ListViewItem In _lst.Items

                    ' The list view columns are in a different order from the report table, so
                    ' subitems are mapped by position. Subitems 0, 3, 4, 1, 6, 10, 7, 11 and 9
                    ' fill columns 0 to 8, and subitem 2 fills PaidBeforeExp. Every row needs at
                    ' least twelve subitems; subitems 5 and 8 are not read.
                    row = dsYearDataView.Tables("ListViewData").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    ' AnnualLeave takes subitem 3.
                    row(1) = listViewEntry.SubItems(3).Text
                    row(2) = listViewEntry.SubItems(4).Text
                    ' RemainingLeave takes subitem 1.
                    row(3) = listViewEntry.SubItems(1).Text
                    ' Columns are addressed by index, so setting column 9 before columns 4 to 8
                    ' does not change the result.
                    row(9) = listViewEntry.SubItems(2).Text
                    row(4) = listViewEntry.SubItems(6).Text
                    ' Payments takes subitem 10, which is one of the two highest subitems read.
                    row(5) = listViewEntry.SubItems(10).Text
                    row(6) = listViewEntry.SubItems(7).Text
                    ' Current takes subitem 11, the highest index read. A row with fewer than
                    ' twelve subitems throws ArgumentOutOfRangeException here.
                    row(7) = listViewEntry.SubItems(11).Text
                    row(8) = listViewEntry.SubItems(9).Text
                    dsYearDataView.Tables("ListViewData").Rows.Add(row)
                Next

                ' The table is bound under the name YearDataView.
                calendarEntrySource = New ReportDataSource("YearDataView", dsYearDataView.Tables("ListViewData"))
            ' This case needs at least four fields, because field 3 is read. It also needs _usr
            ' and the list _lstTotals with at least five subitems per row.
            Case "Urlaubsmanager4.Totals.rdlc"
                Dim dsTotals As New UM4_GetReportsCalendarEntry
                Dim daTotals As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daTotals.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Totals.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Totals.rdlc")
                End If
                ' UserName and FromTo are filled the same way as in the Entries case.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", _usr.UserFullName))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("FromTo", paramters(3)))
                ReportViewer.LocalReport.DataSources.Clear()
                ' The five columns match those of the totals table that DetailReport computes, so
                ' both reports read the same shape of table.
                dsTotals.Tables.Add("dtTotals")
                With dsTotals.Tables("dtTotals").Columns
                    .Add("Absence", Type.GetType("System.String"))
                    .Add("Planed", Type.GetType("System.String"))
                    .Add("Requested", Type.GetType("System.String"))
                    .Add("Approved", Type.GetType("System.String"))
                    .Add("Type", Type.GetType("System.String"))
                End With

                ' The totals are copied as displayed, and nothing is recalculated.
                For Each listViewEntry As ListViewItem In _lstTotals.Items
                    row = dsTotals.Tables("dtTotals").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    row(1) = listViewEntry.SubItems(1).Text
                    row(2) = listViewEntry.SubItems(2).Text
                    row(3) = listViewEntry.SubItems(3).Text
                    row(4) = listViewEntry.SubItems(4).Text
                    dsTotals.Tables("dtTotals").Rows.Add(row)
                Next

                ' The name dsTotals is also used by EmployeeSummary and DetailReport for the same
                ' table shape.
                calendarEntrySource = New ReportDataSource("dsTotals", dsTotals.Tables("dtTotals"))

            ' This case needs at least four fields for FromTo. It reads _usr, the overtime entries
            ' from UM4, and _lstUserOvertime for the table rows.
            Case "Urlaubsmanager4.UserOvertime.rdlc"
                Dim dsUserOvertime As New UM4_GetReportsCalendarEntry
                Dim daUserOvertime As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter

                Dim daUserOvertimeRow As DataRow = Nothing

                daUserOvertime.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\UserOvertime.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\UserOvertime.rdlc")
                End If


                ' The list created here is replaced by the result of GetOvertimeEntriesOfUser.
                Dim calendarEntries As New CalendarEntryList
                ' overtimeSum is the carried-over hours plus the total of this period, rounded to
                ' two places.
                Dim overtimeSum As Decimal = 0.0

                ' This case passes the StartDate and EndDate members, not the _startDate and
                ' _endDate fields that the other cases read.
                calendarEntries = UM4.GetOvertimeEntriesOfUser(_usr, StartDate, EndDate, False, False, True)
                ' Math.Round with a digit count rounds a half to even, so 15.125 becomes 15.12.
                ' Example: 12.5 hours carried over plus 3.333 hours this period give 15.83.
                overtimeSum = Math.Round(UM4.GetOverTimeLeaveOfPrevYearInHours(_usr, StartDate.Year) + calendarEntries.TotalOvertimeInHours, 2)

                ' The user name comes from _usr, the same as in Entries and Totals.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", _usr.UserFullName))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("FromTo", paramters(3)))

                ' The previous year's hours are fetched a second time and passed unrounded, while
                ' overtimeTotal uses the rounded sum.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("overtimePrevYear", UM4.GetOverTimeLeaveOfPrevYearInHours(_usr, StartDate.Year)))
                ' The default Math.Round rounds a half to even. Example: 7.125 made hours print as
                ' 7.12.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("overtimeMade", Math.Round(calendarEntries.OvertimeMadeInHours, 2)))
                ' The taken hours are rounded the same way, so made, taken and total can differ by
                ' a cent from a sum of the printed values.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("overtimeTaken", Math.Round(calendarEntries.OvertimeTakenInHours, 2)))
                ' overtimeTotal is the value rounded above. It is not rebuilt from the rounded
                ' parts.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("overtimeTotal", overtimeSum))

                ReportViewer.LocalReport.DataSources.Clear()
                ' This table has a Decimal Hours column, while its other six columns hold text.
                dsUserOvertime.Tables.Add("dtOvertime")
                With dsUserOvertime.Tables("dtOvertime").Columns
                    ' Hours is the only typed column. The report can therefore sum or format it as
                    ' a number.
                    .Add("Hours", Type.GetType("System.Decimal"))
                    .Add("When", Type.GetType("System.String"))
                    .Add("Type", Type.GetType("System.String"))
                    .Add("CreationDate", Type.GetType("System.String"))
                    .Add("EnteredBy", Type.GetType("System.String"))
                    .Add("Status", Type.GetType("System.String"))
                    .Add("Comment", Type.GetType("System.String"))
                End With

                ' Each _lstUserOvertime row needs at least seven subitems, because subitems 0 to 6
                ' are read.
                For Each BEObj As ListViewItem In _lstUserOvertime.Items
                    daUserOvertimeRow = dsUserOvertime.Tables("dtOvertime").NewRow
                    ' Hours is a Decimal column, so subitem 0 must hold text convertible to
                    ' Decimal, or the assignment throws.
                    daUserOvertimeRow(0) = BEObj.SubItems(0).Text
                    ' Columns 1 to 6 take subitems 1 to 6 unchanged.
                    daUserOvertimeRow(1) = BEObj.SubItems(1).Text
                    daUserOvertimeRow(2) = BEObj.SubItems(2).Text
                    daUserOvertimeRow(3) = BEObj.SubItems(3).Text
                    daUserOvertimeRow(4) = BEObj.SubItems(4).Text
                    daUserOvertimeRow(5) = BEObj.SubItems(5).Text
                    daUserOvertimeRow(6) = BEObj.SubItems(6).Text


                    ' A row whose Hours conversion failed throws before it reaches this line, so
                    ' the table holds only complete rows.
                    dsUserOvertime.Tables("dtOvertime").Rows.Add(daUserOvertimeRow)
                Next
                ' The name dsOvertime differs in case from the dsOverTime used by EmployeeSummary.
                ' Each name has to match its own report's dataset.
                calendarEntrySource = New ReportDataSource("dsOvertime", dsUserOvertime.Tables("dtOvertime"))

            ' This case needs at least seven fields, because fields 3 to 6 are read. It builds
            ' four tables from four list views, and the overtime list is used only when the
            ' overtime module is on.
            Case "Urlaubsmanager4.EmployeeSummary.rdlc"
                Dim dsEmployeeSummary As New UM4_GetReportsCalendarEntry
                Dim daEmployeeSummary As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter

                Dim daEmployeeSummaryRow As DataRow = Nothing

                daEmployeeSummary.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EmployeeSummary.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EmployeeSummary.rdlc")
                End If

                ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", _usr.UserFullName))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("FromTo", paramters(3)))
                ' Sum, Taken and Availiable take fields 4, 5 and 6 as text.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Sum", paramters(4)))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Taken", paramters(5)))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Availiable", paramters(6)))
                ' OrgUnit is the name of _usr's org unit. An _usr without an org unit throws here.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OrgUnit", _usr.OrgUnit.Name))

                ' OvertimeVisibility starts at 0 and is raised to 1 only in the module check
                ' below.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("OvertimeVisibility", 0))

                ' All four tables are built after this clear and bound after the Select.
                ReportViewer.LocalReport.DataSources.Clear()

                ' The four tables share one dataset. Each one feeds its own data source under its
                ' own name.
                dsEmployeeSummary.Tables.Add("dtEntries")
                dsEmployeeSummary.Tables.Add("dtTotals")
                dsEmployeeSummary.Tables.Add("dtRemainingLeave")
                dsEmployeeSummary.Tables.Add("dtOvertime")


                With dsEmployeeSummary.Tables("dtEntries").Columns
                    .Add("ApplicationFor", Type.GetType("System.String"))
                    .Add("Status", Type.GetType("System.String"))
                    .Add("From", Type.GetType("System.String"))
                    .Add("Until", Type.GetType("System.String"))
                    .Add("Workdays", Type.GetType("System.String"))
                    .Add("Weekdays", Type.GetType("System.String"))
                End With

                ' This case always uses _lstAllEntries. Unlike the Entries case, it does not
                ' prefer _lstCurrentEntries.
                For Each listViewEntry As ListViewItem In _lstAllEntries.Items
                    daEmployeeSummaryRow = dsEmployeeSummary.Tables("dtEntries").NewRow
                    daEmployeeSummaryRow(0) = listViewEntry.SubItems(0).Text
                    daEmployeeSummaryRow(1) = listViewEntry.SubItems(1).Text
                    daEmployeeSummaryRow(2) = listViewEntry.SubItems(2).Text
                    daEmployeeSummaryRow(3) = listViewEntry.SubItems(3).Text
                    daEmployeeSummaryRow(4) = listViewEntry.SubItems(4).Text
                    daEmployeeSummaryRow(5) = listViewEntry.SubItems(5).Text
                    dsEmployeeSummary.Tables("dtEntries").Rows.Add(daEmployeeSummaryRow)
                Next

                With dsEmployeeSummary.Tables("dtTotals").Columns
                    .Add("Absence", Type.GetType("System.String"))
                    .Add("Planed", Type.GetType("System.String"))
                    .Add("Requested", Type.GetType("System.String"))
                    .Add("Approved", Type.GetType("System.String"))
                    .Add("Type", Type.GetType("System.String"))
                End With
                ' The totals rows are copied as displayed, five subitems per row.
                For Each listViewEntry As ListViewItem In _lstTotals.Items
                    daEmployeeSummaryRow = dsEmployeeSummary.Tables("dtTotals").NewRow
                    daEmployeeSummaryRow(0) = listViewEntry.SubItems(0).Text
                    daEmployeeSummaryRow(1) = listViewEntry.SubItems(1).Text
                    daEmployeeSummaryRow(2) = listViewEntry.SubItems(2).Text
                    daEmployeeSummaryRow(3) = listViewEntry.SubItems(3).Text
                    daEmployeeSummaryRow(4) = listViewEntry.SubItems(4).Text
                    dsEmployeeSummary.Tables("dtTotals").Rows.Add(daEmployeeSummaryRow)
                Next

                ' This table has eleven columns, one more than the year data report, because
                ' Requested sits at index 6.
                With dsEmployeeSummary.Tables("dtRemainingLeave").Columns
                    .Add("Year", Type.GetType("System.String"))
                    .Add("AnnualLeave", Type.GetType("System.String"))
                    .Add("SpecialLeave", Type.GetType("System.String"))
                    .Add("RemainingLeave", Type.GetType("System.String"))
                    .Add("Overall", Type.GetType("System.String"))
                    .Add("Payments", Type.GetType("System.String"))
                    .Add("Requested", Type.GetType("System.String"))
                    .Add("Consumed", Type.GetType("System.String"))
                    .Add("Current", Type.GetType("System.String"))
                    .Add("Expired", Type.GetType("System.String"))
                    .Add("PaidBeforeExp", Type.GetType("System.String"))
                End With

                ' Each _lstRemainingLeave row needs at least twelve subitems, because subitem 11
                ' is read.
                For Each listViewEntry As ListViewItem In _lstRemainingLeave.Items
                    ' Same remapping as the year data report, plus subitem 8 into Requested.
                    ' Subitem 5 is not read, and each row needs at least twelve subitems.
                    daEmployeeSummaryRow = dsEmployeeSummary.Tables("dtRemainingLeave").NewRow
                    daEmployeeSummaryRow(0) = listViewEntry.SubItems(0).Text
                    ' AnnualLeave and SpecialLeave take subitems 3 and 4, the same as in
                    ' YearDataView.
                    daEmployeeSummaryRow(1) = listViewEntry.SubItems(3).Text
                    daEmployeeSummaryRow(2) = listViewEntry.SubItems(4).Text
                    daEmployeeSummaryRow(3) = listViewEntry.SubItems(1).Text
                    ' PaidBeforeExp moves to column 10 here because Requested pushed the later
                    ' columns up by one.
                    daEmployeeSummaryRow(10) = listViewEntry.SubItems(2).Text
                    daEmployeeSummaryRow(4) = listViewEntry.SubItems(6).Text
                    daEmployeeSummaryRow(5) = listViewEntry.SubItems(10).Text
                    ' Requested takes subitem 8, which YearDataView does not read.
                    daEmployeeSummaryRow(6) = listViewEntry.SubItems(8).Text
                    daEmployeeSummaryRow(7) = listViewEntry.SubItems(7).Text
                    ' Current takes subitem 11 and Expired subitem 9, the same sources as in
                    ' YearDataView.
                    daEmployeeSummaryRow(8) = listViewEntry.SubItems(11).Text
                    daEmployeeSummaryRow(9) = listViewEntry.SubItems(9).Text
                    dsEmployeeSummary.Tables("dtRemainingLeave").Rows.Add(daEmployeeSummaryRow)
                Next

                ' Here the overtime table holds Hours as text, unlike the Decimal column in
                ' UserOvertime.
                With dsEmployeeSummary.Tables("dtOvertime").Columns
                    .Add("Year", Type.GetType("System.String"))
                    .Add("Hours", Type.GetType("System.String"))
                    .Add("Comment", Type.GetType("System.String"))
                    .Add("CreationDate", Type.GetType("System.String"))
                    .Add("EnteredBy", Type.GetType("System.String"))
                End With

                ' The overtime table is always added to the report. When the overtime module is
                ' off, the table stays empty and OvertimeVisibility stays 0.
                If UM4.GetGlobalParameter("OVERTIME_MODULE") = 1 Then
                    ' OvertimeVisibility is set to 1 as text, and the report reads that value.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("OvertimeVisibility", 1))
                    ' Each _lstUserOvertime row needs at least five subitems in this case.
                    For Each listViewEntry As ListViewItem In _lstUserOvertime.Items
                        daEmployeeSummaryRow = dsEmployeeSummary.Tables("dtOvertime").NewRow
                        daEmployeeSummaryRow(0) = listViewEntry.SubItems(0).Text
                        daEmployeeSummaryRow(1) = listViewEntry.SubItems(1).Text
                        daEmployeeSummaryRow(2) = listViewEntry.SubItems(2).Text
                        daEmployeeSummaryRow(3) = listViewEntry.SubItems(3).Text
                        daEmployeeSummaryRow(4) = listViewEntry.SubItems(4).Text
                        dsEmployeeSummary.Tables("dtOvertime").Rows.Add(daEmployeeSummaryRow)
                    Next
                End If

                ' The entries table is the data source that is always added. The other three are
                ' added because their holders are no longer Nothing.
                calendarEntrySource = New ReportDataSource("dsEntries", dsEmployeeSummary.Tables("dtEntries"))
                ' dsTotals here carries the copied totals list, not totals computed from entries.
                datasourceBase = New ReportDataSource("dsTotals", dsEmployeeSummary.Tables("dtTotals"))
                ' The remaining-leave table is bound as dsRemainingLeave through
                ' parametersListView.
                parametersListView = New ReportDataSource("dsRemainingLeave", dsEmployeeSummary.Tables("dtRemainingLeave"))
                remainingLeaveDatebase = New ReportDataSource("dsOverTime", dsEmployeeSummary.Tables("dtOvertime"))

            ' This case prints one list, either the away list or the present list, for _startDate
            ' to _endDate.
            Case "Urlaubsmanager4.Availability.rdlc"
                Dim dsAvailability As New UM4_GetReportsCalendarEntry
                Dim daAvailability As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daAvailability.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Availability.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Availability.rdlc")
                End If
                ' STNAME holds the localized word that names the printed list.
                Dim STNAME As String = String.Empty
                ' LST points to the caller's list view. Its rows are read in place.
                Dim LST As ListView = Nothing

                ' A non-null away list takes precedence; otherwise the present list is printed and
                ' Away is False.
                If Not _lstvAway Is Nothing Then
                    ' The away list is printed with the localized word for away.
                    LST = _lstvAway
                    STNAME = My.Resources.WORD_Away
                    ' True is turned into the text "True", which is the value the report receives
                    ' for Away.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Away", True))
                Else
                    ' If _lstvPresent is also Nothing, the For Each below throws
                    ' NullReferenceException.
                    LST = _lstvPresent
                    STNAME = My.Resources.WORD_Present
                    ' Away receives the text "False" when the present list is printed.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Away", False))
                End If

                ' Availability carries the localized word, not a code. The report shows it as
                ' text.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Availability", STNAME))
                ' Both dates use the current culture's short date pattern, without a time.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Startdate", _startDate.ToShortDateString))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Enddate", _endDate.ToShortDateString))
                ' Clearing happens after the parameters are set, so it has no effect on them.
                ReportViewer.LocalReport.DataSources.Clear()

                ' The table is named dtAway whichever list is printed.
                dsAvailability.Tables.Add("dtAway")
                With dsAvailability.Tables("dtAway").Columns
                    .Add("Number", Type.GetType("System.String"))
                    .Add("Persnumber", Type.GetType("System.String"))
                    .Add("Orgunit", Type.GetType("System.String"))
                    .Add("Employee", Type.GetType("System.String"))
                    .Add("Absence", Type.GetType("System.String"))
                    .Add("Startdate", Type.GetType("System.String"))
                    .Add("Enddate", Type.GetType("System.String"))
                End With

                ' Each row needs at least seven subitems, because subitems 0 to 6 are read.
                For Each listViewEntry As ListViewItem In LST.Items
                    row = dsAvailability.Tables("dtAway").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    row(1) = listViewEntry.SubItems(1).Text
                    row(2) = listViewEntry.SubItems(2).Text
                    row(3) = listViewEntry.SubItems(3).Text
                    row(4) = listViewEntry.SubItems(4).Text
                    row(5) = listViewEntry.SubItems(5).Text
                    row(6) = listViewEntry.SubItems(6).Text
                    dsAvailability.Tables("dtAway").Rows.Add(row)
                Next

                ' This case binds one source, dsAvailability, which holds the chosen list.
                calendarEntrySource = New ReportDataSource("dsAvailability", dsAvailability.Tables("dtAway"))

            ' This case prints both lists at once. It reads LSTVAway and LSTVPresent, which are
            ' members separate from the _lstvAway and _lstvPresent used by Availability.
            Case "Urlaubsmanager4.AvailabilityAll.rdlc"
                Dim dsAvailability As New UM4_GetReportsCalendarEntry
                Dim daAvailability As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daAvailability.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\AvailabilityAll.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\AvailabilityAll.rdlc")
                End If

                ' Only the date range is passed. The report knows from its two data sources which
                ' list is away and which is present.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Startdate", _startDate.ToShortDateString))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Enddate", _endDate.ToShortDateString))
                ReportViewer.LocalReport.DataSources.Clear()

                ' The away table uses the same seven columns as in Availability, so the report
                ' layout can bind either one.
                dsAvailability.Tables.Add("dtAway")
                With dsAvailability.Tables("dtAway").Columns
                    .Add("Number", Type.GetType("System.String"))
                    .Add("Persnumber", Type.GetType("System.String"))
                    .Add("Orgunit", Type.GetType("System.String"))
                    .Add("Employee", Type.GetType("System.String"))
                    .Add("Absence", Type.GetType("System.String"))
                    .Add("Startdate", Type.GetType("System.String"))
                    .Add("Enddate", Type.GetType("System.String"))
                End With

                ' Each row of LSTVAway needs at least seven subitems.
                For Each listViewEntry As ListViewItem In LSTVAway.Items
                    row = dsAvailability.Tables("dtAway").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    row(1) = listViewEntry.SubItems(1).Text
                    row(2) = listViewEntry.SubItems(2).Text
                    row(3) = listViewEntry.SubItems(3).Text
                    row(4) = listViewEntry.SubItems(4).Text
                    row(5) = listViewEntry.SubItems(5).Text
                    row(6) = listViewEntry.SubItems(6).Text
                    dsAvailability.Tables("dtAway").Rows.Add(row)
                Next

                ' The present table is a second table in the same dataset, with identical columns.
                dsAvailability.Tables.Add("dtPresent")
                With dsAvailability.Tables("dtPresent").Columns
                    .Add("Number", Type.GetType("System.String"))
                    .Add("Persnumber", Type.GetType("System.String"))
                    .Add("Orgunit", Type.GetType("System.String"))
                    .Add("Employee", Type.GetType("System.String"))
                    .Add("Absence", Type.GetType("System.String"))
                    .Add("Startdate", Type.GetType("System.String"))
                    .Add("Enddate", Type.GetType("System.String"))
                End With
                ' Each row of LSTVPresent needs at least seven subitems.
                For Each listViewEntry As ListViewItem In LSTVPresent.Items
                    row = dsAvailability.Tables("dtPresent").NewRow
                    row(0) = listViewEntry.SubItems(0).Text
                    row(1) = listViewEntry.SubItems(1).Text
                    row(2) = listViewEntry.SubItems(2).Text
                    row(3) = listViewEntry.SubItems(3).Text
                    row(4) = listViewEntry.SubItems(4).Text
                    row(5) = listViewEntry.SubItems(5).Text
                    row(6) = listViewEntry.SubItems(6).Text
                    dsAvailability.Tables("dtPresent").Rows.Add(row)
                Next

                ' The away table keeps the name dsAvailability that the single-list report also
                ' uses.
                calendarEntrySource = New ReportDataSource("dsAvailability", dsAvailability.Tables("dtAway"))
                dtEntryProperties = New ReportDataSource("dsPresent", dsAvailability.Tables("dtPresent"))

            ' This case builds its rows from calendar entries of the selected users for _startDate
            ' to _endDate. It then filters them by _selectedAbsence and _selectedStatus and adds
            ' running subtotals per user and absence type.
            Case "SelectionEntries.rdlc"
                Dim dsSelectionEntries As New UM4_GetReportsCalendarEntry
                Dim daSelectionEntries As New UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
                Dim row As DataRow = Nothing

                daSelectionEntries.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\SelectionEntries.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\SelectionEntries.rdlc")
                End If
                ' The entries are collected here first, so they can be sorted and filtered before
                ' any row is built.
                Dim calentrylist As New CalendarEntryList
                ' userlist is replaced in the else branch by the list that UM4 returns.
                Dim userlist As New List(Of AbsenceUser)

                ' Employees listed in the view are used as given. With none listed, all users of
                ' the selected org unit are taken.
                If LSTVEmployees.Items.Count > 0 Then
                    ' The list view's order does not matter, because the entries are sorted
                    ' afterwards.
                    For Each item As ListViewItem In LSTVEmployees.Items
                        ' Each list item's Tag must hold an AbsenceUser, or the cast throws
                        ' InvalidCastException.
                        userlist.Add(CType(item.Tag, AbsenceUser))
                    Next
                Else
                    ' _selectedOrgUnit must be set when the employee list view is empty.
                    userlist = UM4.GetUserList(_selectedOrgUnit, 1)
                End If
                ' One call fetches the entries of all listed users together, and the sort then
                ' interleaves nothing across users.
                calentrylist.AddRange(UM4.GetCalendarEntriesOfUsers(userlist, _startDate, _endDate, False, True, True, False))
                ' The sort must run before the subtotal loop, which only merges adjacent entries.
                calentrylist.Sort(New LocComparer)
                ' Clearing comes after the data fetch, so a failed fetch leaves the viewer's
                ' earlier data sources in place.
                ReportViewer.LocalReport.DataSources.Clear()
                ' The table is built from the entries and not from a list view.
                dsSelectionEntries.Tables.Add("dtSelectionEntries")
                With dsSelectionEntries.Tables("dtSelectionEntries").Columns
                    ' nummer is an Int32 and workDays and weekDays are Decimal; the other columns
                    ' hold text.
                    .Add("nummer", Type.GetType("System.Int32"))
                    ' userName and orgUnit are copied from each entry's own User object.
                    .Add("userName", Type.GetType("System.String"))
                    .Add("orgUnit", Type.GetType("System.String"))
                    .Add("timeSpan", Type.GetType("System.String"))
                    .Add("absence", Type.GetType("System.String"))
                    .Add("status", Type.GetType("System.String"))
                    ' workDays and weekDays are Decimal, so the absolute lengths are stored as
                    ' numbers.
                    .Add("workDays", Type.GetType("System.Decimal"))
                    .Add("weekDays", Type.GetType("System.Decimal"))
                    ' sum is text, because it holds the combined "sumzw (sum)" label.
                    .Add("sum", Type.GetType("System.String"))
                End With

                ' Removals are collected first and applied in a second pass, so calentrylist is
                ' not changed while it is being enumerated. The status filter is only checked for
                ' entries that pass the absence filter.
                Dim calRemoveEntries As New CalendarEntryList
                ' Each entry is tested once, and at most one of the two conditions adds it to the
                ' removal list.
                For Each listItem As CalendarEntry In calentrylist
                    ' _selectedAbsence set to Nothing and _selectedStatus set to empty each mean
                    ' no filtering on that criterion. Types are compared by ID.
                    If _selectedAbsence IsNot Nothing AndAlso Not listItem.Type.ID = _selectedAbsence.ID Then
                        calRemoveEntries.Add(listItem)
                    ElseIf Not _selectedStatus = String.Empty AndAlso Not listItem.ActualStatus = _selectedStatus Then
                        calRemoveEntries.Add(listItem)
                    End If
                Next

                ' Remove finds each entry because calRemoveEntries holds the same objects that
                ' calentrylist holds.
                For Each listItem As CalendarEntry In calRemoveEntries
                    calentrylist.Remove(listItem)
                Next

                ' counter numbers the rows that survive the filter, starting at 1. Removed entries
                ' therefore leave no gaps.
                Dim counter As Integer = 0
                ' sum totals TotalLengthInDays and sumzw totals DisplayLength, both for the
                ' current run of entries.
                Dim sum As Decimal = 0.0
                Dim sumzw As Decimal = 0.0
                ' With no entries left, 0 To -1 runs zero times and the table stays empty.
                For n = 0 To calentrylist.Count - 1
                    ' Entries are read by index because the next entry, at n + 1, is needed to see
                    ' where a run ends.
                    Dim entry As CalendarEntry = calentrylist(n)
                    counter += 1
                    row = dsSelectionEntries.Tables("dtSelectionEntries").NewRow

                    ' row(0) is the Int32 counter, not text.
                    row(0) = counter
                    row(1) = entry.User.UserFullName
                    row(2) = entry.User.OrgUnit.Name
                    ' Each value is turned into text by its default conversion, and the two are
                    ' joined with " - ".
                    row(3) = entry.EntryStart & " - " & entry.EntryEnd
                    row(4) = entry.Type.AbsName
                    ' The status string, not the raw status code, is printed.
                    row(5) = entry.ActualStatusString
                    ' Lengths are printed and summed as absolute values.
                    row(6) = Math.Abs(entry.DisplayLength)
                    ' The absolute total length goes into the weekDays column.
                    row(7) = Math.Abs(entry.TotalLengthInDays)

                    ' Rows are grouped into runs of consecutive entries with the same user ID and
                    ' absence name, so the grouping depends on the order left by the sort above.
                    ' Only the last row of a run shows "sumzw (sum)"; earlier rows get a blank.
                    ' Example: one user's three entries of one type with DisplayLength 2, 3, 1 and
                    ' TotalLengthInDays 2, 5, 1 print " ", " ", "6 (8)".
                    If n < calentrylist.Count - 1 AndAlso (entry.User.ID <> calentrylist(n + 1).User.ID OrElse entry.Type.AbsName <> calentrylist(n + 1).Type.AbsName) Then
                        ' The current entry closes a run that the next entry does not continue.
                        ' Its values are added before the label is written.
                        sumzw += Math.Abs(entry.DisplayLength)
                        sum += Math.Abs(entry.TotalLengthInDays)
                        row(8) = sumzw & " (" & sum & ")"
                        ' Both sums reset after a run closes. Example: entries A, A, B, where B
                        ' differs from A by absence name, print blank, A+A, then B's own values.
                        sumzw = 0.0
                        sum = 0.0
                    ElseIf n = calentrylist.Count - 1 Then
                        sumzw += Math.Abs(entry.DisplayLength)
                        sum += Math.Abs(entry.TotalLengthInDays)
                        row(8) = sumzw & " (" & sum & ")"
                    Else
                        ' A single space, not an empty string, is written while a run continues.
                        row(8) = " "
                        sumzw += Math.Abs(entry.DisplayLength)
                        sum += Math.Abs(entry.TotalLengthInDays)
                    End If
                    ' Every entry adds exactly one row. Subtotals are shown in the last row of
                    ' each run and not as extra rows.
                    dsSelectionEntries.Tables("dtSelectionEntries").Rows.Add(row)
                Next
                ' The one data source is named dsSelectionEntries.
                calendarEntrySource = New ReportDataSource("dsSelectionEntries", dsSelectionEntries.Tables("dtSelectionEntries"))

            ' This case prints one employee's master data. It needs a selected item in
            ' _lstEmployees whose Tag is an AbsenceUser, and it reads that user both through a
            ' query and through UM4.
            Case "GetUser.rdlc"
                Dim dsGetUser As New UM4_GetUser
                Dim daGetUser As New UM4_GetUserTableAdapters.GetUserTableAdapter

                daGetUser.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\GetUser.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\GetUser.rdlc")
                End If
                ' Each placeholder is the text "0". The branches below replace every one of them
                ' once an employee is selected.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Phone", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Region", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("RetirementDate", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Deputy", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("FulltimeEmployee", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("ExtEmployee", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Children", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Monday", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Tuesday", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Wednesday", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Thursday", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Friday", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Saturday", 0))
                ReportViewer.LocalReport.SetParameters(New ReportParameter("Sunday", 0))
                ' Clearing happens before the selection check, so an early exit still leaves the
                ' viewer without data sources.
                ReportViewer.LocalReport.DataSources.Clear()

                ' Without a selected employee, the form shows a hint and stops without rendering.
                If _lstEmployees.SelectedItems.Count = 0 Then
                    ' The message uses localized resource strings. After it is dismissed, Load
                    ' returns and the form stays open without rendering.
                    MessageBox.Show(My.Resources.WORD_PleaseSelectEmployee, My.Resources.WORD_NoUserSelected, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Only the first selected item counts when several are selected.
                Dim user As AbsenceUser = CType(_lstEmployees.SelectedItems(0).Tag, AbsenceUser)
                ' The detailed user is calculated for _startDate to _endDate. Every value below
                ' except the query rows comes from this object.
                Dim userDetail As AbsenceUser = UM4.GetUserWithFullCalculationDetailsEx(user.ID, _startDate, _endDate, True)
                ' The query is filtered by UM4.Language and the user's ID. The third argument is
                ' passed as Nothing.
                daGetUser.Fill(dsGetUser.GetUser, UM4.Language, user.ID, Nothing)

                ' A retirement date on or after #1/1/2200# is printed as "-".
                If userDetail.RetirementDate < #1/1/2200# Then
                    ' The retirement date is printed in the current culture's short date format.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("RetirementDate", userDetail.RetirementDate.ToShortDateString))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("RetirementDate", "-"))
                End If

                ' DefaultHolidayDateList is replaced on the detailed user before the Region check
                ' reads its DateListName.
                userDetail.DefaultHolidayDateList = UM4.GetRegionOfUser(userDetail)

                ' The new list is replaced by the result of GetUserWorkDays.
                Dim workday As New WorkDayList
                workday = UM4.GetUserWorkDays(userDetail)

                'template values
                If Not userDetail.Attributes.GetAttributeValue("Telefon") = String.Empty Then
                    ' GetAttributeValue is called once to test and once to print, so both calls
                    ' must return the same text.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Phone", userDetail.Attributes.GetAttributeValue("Telefon")))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Phone", "-"))
                End If
                If Not userDetail.DefaultHolidayDateList.DateListName = String.Empty Then
                    ' Region prints the name of the holiday list that UM4 assigns to the user, or
                    ' "-" when that name is empty.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Region", userDetail.DefaultHolidayDateList.DateListName))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Region", "-"))

                End If

                If Not userDetail.DefaultVacationExpiryDate.ToShortDateString = String.Empty Then
                    ' The expiry date is printed in the current culture's short date format.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", userDetail.DefaultVacationExpiryDate.ToShortDateString))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", "-"))
                End If
                ' Only whether a deputy is set is printed, as Yes or No. The deputy's name itself
                ' does not reach the report.
                If Not (userDetail.DefaultDeputy.FirstName & " " & userDetail.DefaultDeputy.SurName).Trim = String.Empty Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Deputy", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Deputy", My.Resources.WORD_No))
                End If
                ' An annual leave of 0 is printed as "-".
                If Not userDetail.DefaultAnnualLeave = 0 Then
                    ' A non-zero annual leave is passed on as a number and turned into text.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", userDetail.DefaultAnnualLeave))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", "-"))
                End If
                ' Attributes are looked up by these exact names; an empty value is printed as "-".
                If Not userDetail.Attributes.GetAttributeValue("Vollzeitmitarbeiter") = String.Empty Then
                    ' The attribute name is German and must match the stored attribute key
                    ' exactly.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("FulltimeEmployee", userDetail.Attributes.GetAttributeValue("Vollzeitmitarbeiter")))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("FulltimeEmployee", "-"))
                End If
                If Not userDetail.Attributes.GetAttributeValue("Externer Mitarbeiter") = String.Empty Then
                    ' The same rule applies to this attribute, whose name contains a space.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ExtEmployee", userDetail.Attributes.GetAttributeValue("Externer Mitarbeiter")))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ExtEmployee", "-"))
                End If

                If Not userDetail.Attributes.GetAttributeValue("Kinder") = String.Empty Then
                    ' The children attribute is printed as stored, not as a count that the code
                    ' calculates.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Children", userDetail.Attributes.GetAttributeValue("Kinder")))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Children", "-"))
                End If

                ' Each weekday shows Yes when it is among the user's work days.
                If workday.WeekDays.Contains(DayOfWeek.Monday) Then
                    ' WeekDays is tested for each DayOfWeek value separately, so seven checks fill
                    ' seven parameters.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Monday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Monday", My.Resources.WORD_No))
                End If
                If workday.WeekDays.Contains(DayOfWeek.Tuesday) Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Tuesday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Tuesday", My.Resources.WORD_No))
                End If
                If workday.WeekDays.Contains(DayOfWeek.Wednesday) Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Wednesday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Wednesday", My.Resources.WORD_No))
                End If
                If workday.WeekDays.Contains(DayOfWeek.Thursday) Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Thursday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Thursday", My.Resources.WORD_No))
                End If
                If workday.WeekDays.Contains(DayOfWeek.Friday) Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Friday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Friday", My.Resources.WORD_No))
                End If
                If workday.WeekDays.Contains(DayOfWeek.Saturday) Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Saturday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Saturday", My.Resources.WORD_No))
                End If
                ' Sunday is tested last. Each day gets either Yes or No and none keeps its "0"
                ' placeholder.
                If workday.WeekDays.Contains(DayOfWeek.Sunday) Then
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Sunday", My.Resources.WORD_Yes))
                Else
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Sunday", My.Resources.WORD_No))
                End If
                ' The report rows come from the query. The parameters come from the detailed user
                ' object.
                calendarEntrySource = New ReportDataSource("GetUser", dsGetUser.Tables("GetUser"))

            ' This case computes totals per absence type from the selected employee's entries. It
            ' also reads the vacation year statistics of _endDate's year for _selectedUser.
            Case "DetailReport.rdlc"
                ' Without a selected employee, Load stops silently and nothing is rendered.
                If _lstEmployees.SelectedItems.Count = 0 Then
                    ' This exit happens before ReportPath is set, so the viewer keeps whatever it
                    ' showed before.
                    Exit Sub
                Else
                    ' The dataset is used only as a container for the dtTotals table built below.
                    Dim dsTotals As New UM4_GetReportsCalendarEntry
                    Dim row As DataRow = Nothing

                    If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                        ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\DetailReport.de.rdlc")
                    Else
                        ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\DetailReport.rdlc")
                    End If


                    ' ActualYear starts as an empty string, not as 0.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ActualYear", ""))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("CurrentLeave", 0))
                    ' UserName starts as "No user", spelled differently from the
                    ' DetailReportExtended placeholder.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", "No user"))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ApprovedLeave", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("SpecialLeave", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Modification", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("LeavePaydInDays", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("PaidRemLeave", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("RemLeavePrevYear", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Expired", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Avaliable", 0))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Overtime", 0))

                    ' The detailed user is loaded for the first selected item's ID and calculated
                    ' for _startDate to _endDate.
                    Dim _detailedAbsUser As AbsenceUser = UM4.GetUserWithFullCalculationDetailsEx(CType(_lstEmployees.SelectedItems(0).Tag, AbsenceUser).ID, _startDate, _endDate, True)
                    ' Sub-absences of a sickness that may be reported as an indisposition are
                    ' removed before counting. They therefore appear neither in the entry list nor
                    ' in dtTotals.
                    _detailedAbsUser.ActualCalendarEntries.RemoveAll(Function(ce1)
                                                                         ' The test checks for Nothing first, so entries
                                                                         ' without a parent absence stay in the list.
                                                                         Return ((ce1.SubAbsenceOf IsNot Nothing AndAlso ce1.SubAbsenceOf.IsSickness AndAlso ce1.CanBeReportedAsIndisposition = True))
                                                                     End Function)

                    ' Clearing comes after the entries are filtered and before any table is built.
                    ReportViewer.LocalReport.DataSources.Clear()

                    ' New Date throws ArgumentOutOfRangeException when _selectedYear is outside 1
                    ' to 9999.
                    Dim startOfYear As New Date(_selectedYear, 1, 1)

                    ' The totals table has the same five columns as the one Totals copies from a
                    ' list view.
                    dsTotals.Tables.Add("dtTotals")
                    With dsTotals.Tables("dtTotals").Columns
                        .Add("Absence", Type.GetType("System.String"))
                        .Add("Planed", Type.GetType("System.String"))
                        .Add("Requested", Type.GetType("System.String"))
                        .Add("Approved", Type.GetType("System.String"))
                        .Add("Type", Type.GetType("System.String"))
                    End With

                    ' The type list is fetched fresh, and its counters are filled on these objects
                    ' during the entry loop.
                    Dim absenceTypes As CalendarEntryTypeList = UM4.GetCalendarEntryTypes
                    ' Every entry left after RemoveAll adds to exactly one counter of its type, or
                    ' to none when its status is not listed.
                    For Each loopEntries As CalendarEntry In _detailedAbsUser.ActualCalendarEntries
                        ' The loop variable is copied into calEntry so the lambda below captures a
                        ' local value.
                        Dim calEntry As CalendarEntry = loopEntries
                        ' Types are matched by AbsName, not by ID.
                        Dim absence As CalendarEntryType = absenceTypes.Find(Function(ce1) ce1.AbsName = calEntry.Type.AbsName)
                        ' tempCounter is reset for each entry, so each entry adds only its own
                        ' amount.
                        Dim tempCounter As Decimal = 0.0
                        ' The amount counted depends on the type. Overtime counts in hours (90
                        ' minutes count 1.5), sickness as absolute work days, user-defined types
                        ' as length in days, and all other types as charge value in days.
                        If Not loopEntries.Type.IsOvertime Then
                            ' CalClass is checked with Contains, so any class text that includes
                            ' SICKNESS is treated as sickness.
                            If Not loopEntries.Type.CalClass.Contains("SICKNESS") Then
                                If loopEntries.Type.CalClass.Contains("USER_DEFINED") Then
                                    ' User-defined types count their total length, even when a
                                    ' charge value would differ.
                                    tempCounter = loopEntries.TotalLengthInDays
                                Else
                                    ' For all other types, the charge value is counted, which can
                                    ' be negative.
                                    tempCounter = loopEntries.TotalChargeValueInDays
                                End If
                            Else
                                ' Example: a sickness of -3 work days counts 3.
                                tempCounter = Math.Abs(loopEntries.TotalLengthInWorkDays)
                            End If
                        Else
                            ' The division is done in Decimal. Example: 100 minutes give 1.6666…
                            ' hours, and the sign is dropped.
                            tempCounter = Math.Abs(CDec(loopEntries.OverTimeMinutes) / CDec(60.0))
                        End If
                        ' Statuses not listed here are not counted in any column.
                        Select Case loopEntries.ActualStatus
                            ' These four statuses go to the Requested column through
                            ' CounterCreated.
                            Case "APPLICATION", "PARTIALAPPROVAL", "CREATE", "DEPUTYAPPROVAL"
                                absence.CounterCreated += tempCounter
                            ' Only PLAN goes to the Planed column.
                            Case "PLAN"
                                absence.CounterPlaned += tempCounter
                            ' CANCELAPPLICATION is counted with APPROVAL in the approved column.
                            Case "APPROVAL", "CANCELAPPLICATION"
                                absence.CounterApproved += tempCounter
                        End Select
                        ' When the current user may not view this employee's entries, the type row
                        ' is named after the entry's DisplayText instead of the absence name.
                        If Not UM4.MayViewEntriesOfUser(loopEntries.User) Then
                            ' The renamed type object is the one whose row is written, so the
                            ' printed row shows that DisplayText.
                            absence.AbsName = loopEntries.DisplayText
                        End If
                    Next

                    ' Rows follow the order of the type list that UM4 returned, not the order of
                    ' the entries.
                    For Each calEntry As CalendarEntryType In absenceTypes
                        ' Only absence types with a non-zero counter get a row, and the counters
                        ' are printed as absolute values.
                        If Not calEntry.CounterPlaned = 0 OrElse Not calEntry.CounterCreated = 0 OrElse Not calEntry.CounterApproved = 0 Then
                            ' Each row gets the type's name and its three counters.
                            row = dsTotals.Tables("dtTotals").NewRow
                            row(0) = calEntry.AbsName
                            ' Example: a counter of -4.5 planned days prints as 4.5.
                            row(1) = Math.Abs(calEntry.CounterPlaned)
                            row(2) = Math.Abs(calEntry.CounterCreated)
                            row(3) = Math.Abs(calEntry.CounterApproved)
                            ' The Type column is left empty for every row in this report.
                            row(4) = String.Empty
                            dsTotals.Tables("dtTotals").Rows.Add(row)
                        End If
                    Next

                    ' yearStartDate is 1 January of _endDate's year.
                    Dim yearStartDate As New Date(_endDate.Year, 1, 1)
                    ' yearEndDate, 31 December of _endDate's year, is the date on which the
                    ' available overtime is read for the Overtime parameter.
                    Dim yearEndDate As New Date(_endDate.Year, 12, 31)
                    ' _selectedUser is reloaded before its statistics and overtime are read.
                    _selectedUser = UM4.GetUser(_selectedUser.ID, True, True, True, False)
                    ' The statistics belong to _endDate's year up to the end of that year. The two
                    ' MinValue dates and False are passed unchanged.
                    Dim vyStat As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(_selectedUser.ID, _endDate.Year, AbsenceManagementUtil.EndOfYear(_endDate.Year), False, Date.MinValue, Date.MinValue)


                    ' Without statistics for the year, Load stops and the report is not rendered.
                    If vyStat Is Nothing Then
                        ' This exit comes after the data sources were cleared and the placeholders
                        ' were set, so the viewer gets no data for this load.
                        Exit Sub
                    End If

                    ' ActualYear joins both dates with a space, each formatted by the current
                    ' culture.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ActualYear", _startDate & " " & _endDate))
                    ' From here on, every figure except Overtime comes from the vacation year
                    ' statistics and not from the detailed user.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("AnnualLeave", vyStat.AnnualLeave))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("CurrentLeave", vyStat.LeaveEntitlement))
                    ' The first name comes from the reloaded _selectedUser, and the surname from
                    ' the detailed user of the selected list item.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("UserName", _selectedUser.FirstName & " " & _detailedAbsUser.SurName))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ApprovedLeave", vyStat.LeaveSubtractionsApproved))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("SpecialLeave", vyStat.SpecialLeave))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Modification", vyStat.LeaveModifiersTotal))
                    ' LeavePaidAfterExpiry goes to LeavePaydInDays, and LeavePaidBeforeExpiry goes
                    ' to PaidRemLeave on the next line.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("LeavePaydInDays", vyStat.LeavePaidAfterExpiry))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("PaidRemLeave", vyStat.LeavePaidBeforeExpiry))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("RemLeavePrevYear", vyStat.CarriedLeave))
                    ' A missing expiry date prints " - " with spaces. A set date prints with its
                    ' default ToString, which includes the time.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("ExpireDate", If(vyStat.ExpiryDate Is Nothing, " - ", vyStat.ExpiryDate.Value.ToString)))
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Expired", vyStat.ExpiredLeave))
                    ' Avaliable receives LeaveRemaining from the statistics, not a value worked
                    ' out here.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Avaliable", vyStat.LeaveRemaining))
                    ' AwayFromZero rounds 2.345 to 2.35, while the default rounding used elsewhere
                    ' in this method gives 2.34.
                    ReportViewer.LocalReport.SetParameters(New ReportParameter("Overtime", Math.Round(UM4.GetOverTimeAvailableHoursOnDateInHours(_selectedUser, yearEndDate), 2, MidpointRounding.AwayFromZero)))
                    ' The filtered entry collection is bound directly, under the same name that
                    ' DetailReportExtended uses.
                    calendarEntrySource = New ReportDataSource("UM4_ActualCalendarEntries", _detailedAbsUser.ActualCalendarEntries)
                    ' The totals table is bound as dsTotals through datasourceBase.
                    datasourceBase = New ReportDataSource("dsTotals", dsTotals.Tables("dtTotals"))
                End If
            ' This case lists the users of one org unit straight from a query.
            Case "EmployeeList.rdlc"
                Dim dsEmployeeList As New UM4_GetUserList
                Dim daEmployeeList As New UM4_GetUserListTableAdapters.GetUserListTableAdapter

                daEmployeeList.Connection = evrolorDataAdapter.Connection
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EmployeeList.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\EmployeeList.rdlc")
                End If
                ReportViewer.LocalReport.DataSources.Clear()

                ' The query is filtered by UM4.Language and _selectedOrgUnitID. The last two
                ' arguments are Nothing.
                daEmployeeList.Fill(dsEmployeeList.GetUserList, UM4.Language, _selectedOrgUnitID, Nothing, Nothing)

                ' The generated table GetUserList is bound under the name UM4_GetUserList.
                calendarEntrySource = New ReportDataSource("UM4_GetUserList", dsEmployeeList.Tables("GetUserList"))

            ' This case builds one RemainingLeaveObj per qualifying employee in _lstEmployees. It
            ' covers 1 January of _deadLine's year to _deadLine, with Total taken from the leave
            ' entitlement.
            Case "RemainingLeave.rdlc"

                ' userList keeps the order of _lstEmployees, which is also the order of the rows.
                Dim userList As New List(Of AbsenceUser)
                Dim header As String
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\RemainingLeave.de.rdlc")
                    ' The header is a format string written in code. {0} is the period start and
                    ' {1} the period end.
                    header = "Übersicht {0} - {1}"
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\RemainingLeave.rdlc")
                    header = "Overview {0} - {1}"
                End If

                ' Each Tag must hold an AbsenceUser.
                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next

                ' compareDate is 1 January of the deadline's year and is used only for the title.
                Dim compareDate As Date = New Date(_deadLine.Year, 1, 1)
                Dim periodEnd As Date = _deadLine

                ' year is the deadline's year, turned into text.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("year", _deadLine.Year))
                ' The title spans 1 January of the deadline's year up to the deadline, in the
                ' current culture's short date format.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("title", String.Format(header, compareDate.ToShortDateString, periodEnd.ToShortDateString)))
                ' listAusgabe collects the rows of all users and becomes the report's data source.
                Dim listAusgabe As New RemainingLeaveList

                ' Every test that follows can skip a user with Continue For, and a skipped user
                ' adds no row.
                For Each user As AbsenceUser In userList
                    ' Employees who joined after the deadline, or who retired in a year before it,
                    ' are left out. A retirement year of 1900 never excludes anyone.
                    If user.EntryDate > periodEnd Then
                        Continue For
                    End If
                    ' Retirement in the deadline's year itself is kept. Retirement in any earlier
                    ' year skips the user.
                    If user.RetirementDate.Year <> 1900 AndAlso user.RetirementDate.Year < periodEnd.Year Then
                        Continue For
                    End If

                    ' DefaultIfEmpty(0) lets an employee with no vacation years pass this check,
                    ' since the minimum then becomes 0.
                    If UM4.GetUsersYearsList(user, False).DefaultIfEmpty(0).Min <= periodEnd.Year Then
                        ' The vacation year is ensured before its statistics are read.
                        UM4.EnsureVacationYearForUser(user, periodEnd.Year)
                        ' Statistics are read for the deadline's year up to the deadline. False
                        ' and the two MinValue dates mean no separate period is given.
                        Dim userYearStat As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(user.ID, periodEnd.Year, periodEnd, False, Date.MinValue, Date.MinValue)
                        ' This sums the work days of completed sickness entries. The sign is
                        ' dropped only once, on the total: -3 and -2 give 5.
                        Dim SICKNESS As Decimal = 0.0
                        ' Only completed sickness entries add their work days.
                        For Each ce1 As CalendarEntry In userYearStat.UserEntries
                            If ce1.Type.IsSickness AndAlso ce1.IsCompleted Then
                                SICKNESS += ce1.TotalLengthInWorkDays
                            End If
                        Next
                        ' A new list is made for each user and merged into listAusgabe at the end
                        ' of the iteration.
                        Dim remainloader As New RemainingLeaveList
                        ' The lookup key is the personal number plus first name and surname.
                        Dim entry As RemainingLeaveObj = remainloader.GetRemainingLeaveByData(user.PersonalNumber, user.FirstName & " " & user.SurName)
                        ' When the lookup returns an object, none of the fields below are filled
                        ' for it. Only Planned and the visibility check still apply.
                        If entry Is Nothing Then
                            entry = New RemainingLeaveObj
                            entry.EmployeeName = user.GetFormattedName(True)
                            entry.OrgUnit = user.OrgUnit.Name
                            entry.PersonalNr = user.PersonalNumber
                            ' Leave takes the annual leave from the statistics.
                            entry.Leave = userYearStat.AnnualLeave
                            entry.SpecialLeave = userYearStat.SpecialLeave
                            entry.LeaveOfPrevYear = userYearStat.CarriedLeave
                            ' Taken counts approved deductions up to the deadline only.
                            entry.Taken = userYearStat.LeaveSubstractionsApprovedUptoDueDate
                            ' Applied counts the requested deductions over the whole year, not
                            ' only up to the deadline.
                            entry.Applied = userYearStat.LeaveSubtractionsRequested
                            entry.PaidLeaveBeforeExpiry = userYearStat.LeavePaidBeforeExpiry
                            entry.PaidLeaveAfterExpiry = userYearStat.LeavePaidAfterExpiry
                            entry.Sicknes = Math.Abs(SICKNESS)
                            ' Total is the leave entitlement in this report.
                            entry.Total = userYearStat.LeaveEntitlement
                            ' Expired leave counts only once the period end is past the expiry
                            ' date. With no expiry date, or on the expiry date itself, it is 0.
                            If userYearStat.ExpiryDate Is Nothing OrElse periodEnd <= userYearStat.ExpiryDate Then
                                ' The expired figure is kept at 0 up to and including the expiry
                                ' date.
                                entry.ExpiredLeave = 0.0
                            Else
                                entry.ExpiredLeave = userYearStat.ExpiredLeave
                            End If
                            ' ActualRemainingLeave is the remaining leave on the deadline.
                            entry.ActualRemainingLeave = userYearStat.LeaveRemainingOnDueDate
                            ' The new row is added to this user's list before Planned is
                            ' accumulated on the same object.
                            remainloader.Add(entry)

                        End If
                        ' Planned sums only entries whose status is CREATE or PLAN. All other
                        ' statuses are left out.
                        For Each abs As CalendarEntry In userYearStat.EntriesAbsences
                            If abs.ActualStatus = "CREATE" OrElse abs.ActualStatus = "PLAN" Then
                                ' Charge values of created and planned entries are negated before
                                ' adding: charges of -2 and -1.5 give 3.5 planned days.
                                entry.Planned += abs.TotalChargeValueInDays * -1
                            End If
                        Next
                        ' If the current user may not view this employee's entries, the row keeps
                        ' the name, org unit and personal number, and the name gets a
                        ' presence-only note. Every figure is zeroed, including the Planned days
                        ' added above.
                        If Not UM4.MayViewEntriesOfUser(user) AndAlso entry IsNot Nothing Then
                            ' The name is formatted the same way as above, with the presence-only
                            ' note in brackets.
                            entry.EmployeeName = user.GetFormattedName(True) & " (" & My.Resources.MSG_AbsencePresenceOnly & ")"
                            entry.OrgUnit = user.OrgUnit.Name
                            entry.PersonalNr = user.PersonalNumber
                            ' Every figure is reset to 0, so the row stays in the report without
                            ' showing leave data.
                            entry.Leave = 0
                            entry.SpecialLeave = 0
                            entry.LeaveOfPrevYear = 0
                            entry.Taken = 0
                            entry.Applied = 0
                            entry.PaidLeaveBeforeExpiry = 0
                            entry.PaidLeaveAfterExpiry = 0
                            entry.Sicknes = 0
                            entry.Total = 0
                            entry.ExpiredLeave = 0.0
                            entry.ActualRemainingLeave = 0.0

                            entry.Planned = 0.0
                        End If
                        ' This user's list is appended to the shared output list.
                        listAusgabe.AddRange(remainloader)
                    End If


                Next

                ' Clearing happens after all users are processed, so only the list built here is
                ' bound.
                ReportViewer.LocalReport.DataSources.Clear()
                ' The data source is the RemainingLeaveList itself, and the report reads each
                ' object's properties.
                calendarEntrySource = New ReportDataSource("DataSetRemainingLeave", listAusgabe)

            ' This case works like RemainingLeave but is anchored on one due date. It adds a day
            ' parameter and takes Total from the remaining leave instead of the entitlement.
            Case "RemainingLeaveYear.rdlc"

                Dim userList As New List(Of AbsenceUser)
                Dim header As String
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\RemainingLeaveYear.de.rdlc")
                    header = "Urlaubsdaten zum Stichtag: {0}"
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\RemainingLeaveYear.rdlc")
                    header = "Remaining leave to due date: {0}"
                End If

                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next

                Dim compareDate As Date = New Date(_deadLine.Year, 1, 1)
                Dim periodEnd As Date = _deadLine

                ReportViewer.LocalReport.SetParameters(New ReportParameter("year", _deadLine.Year))
                ' The title holds only the deadline date, and {0} takes its short date.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("title", String.Format(header, periodEnd.ToShortDateString)))
                ' day holds the same short date as the title.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("day", periodEnd.ToShortDateString))
                ' This output list collects one row per qualifying user.
                Dim listAusgabe As New RemainingLeaveList

                ' Users are skipped by the same three tests as in RemainingLeave: joined after the
                ' deadline, retired in an earlier year, or first vacation year after the deadline.
                For Each user As AbsenceUser In userList
                    If user.EntryDate > periodEnd Then
                        Continue For
                    End If
                    If user.RetirementDate.Year <> 1900 AndAlso user.RetirementDate.Year < periodEnd.Year Then
                        Continue For
                    End If

                    ' With no vacation years, DefaultIfEmpty(0) makes the minimum 0, so the user
                    ' passes this check.
                    If UM4.GetUsersYearsList(user, False).DefaultIfEmpty(0).Min <= periodEnd.Year Then
                        UM4.EnsureVacationYearForUser(user, periodEnd.Year)
                        ' The statistics are read the same way as in RemainingLeave, up to the
                        ' deadline.
                        Dim userYearStat As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(user.ID, periodEnd.Year, periodEnd, False, Date.MinValue, Date.MinValue)
                        Dim SICKNESS As Decimal = 0.0
                        For Each ce1 As CalendarEntry In userYearStat.UserEntries
                            ' Only completed sickness entries count toward the sickness total.
                            If ce1.Type.IsSickness AndAlso ce1.IsCompleted Then
                                SICKNESS += ce1.TotalLengthInWorkDays
                            End If
                        Next
                        ' A fresh list per user is filled and appended at the end of the loop
                        ' body.
                        Dim remainloader As New RemainingLeaveList
                        Dim entry As RemainingLeaveObj = remainloader.GetRemainingLeaveByData(user.PersonalNumber, user.FirstName & " " & user.SurName)
                        ' A found object skips the field filling and keeps its own values.
                        If entry Is Nothing Then
                            entry = New RemainingLeaveObj
                            entry.EmployeeName = user.GetFormattedName(True)
                            entry.OrgUnit = user.OrgUnit.Name
                            entry.PersonalNr = user.PersonalNumber
                            entry.Leave = userYearStat.AnnualLeave
                            entry.SpecialLeave = userYearStat.SpecialLeave
                            entry.LeaveOfPrevYear = userYearStat.CarriedLeave
                            ' Taken again counts approved deductions up to the deadline.
                            entry.Taken = userYearStat.LeaveSubstractionsApprovedUptoDueDate
                            entry.Applied = userYearStat.LeaveSubtractionsRequested
                            entry.PaidLeaveBeforeExpiry = userYearStat.LeavePaidBeforeExpiry
                            entry.PaidLeaveAfterExpiry = userYearStat.LeavePaidAfterExpiry
                            entry.Sicknes = Math.Abs(SICKNESS)
                            ' Unlike RemainingLeave.rdlc, Total here is the remaining leave, not
                            ' the entitlement.
                            entry.Total = userYearStat.LeaveRemaining
                            ' The expired figure stays 0 until the deadline is past the expiry
                            ' date.
                            If userYearStat.ExpiryDate Is Nothing OrElse periodEnd <= userYearStat.ExpiryDate Then
                                entry.ExpiredLeave = 0.0
                            Else
                                entry.ExpiredLeave = userYearStat.ExpiredLeave
                            End If
                            ' ActualRemainingLeave is the remaining leave on the deadline.
                            entry.ActualRemainingLeave = userYearStat.LeaveRemainingOnDueDate
                            remainloader.Add(entry)

                        End If
                        For Each abs As CalendarEntry In userYearStat.EntriesAbsences
                            If abs.ActualStatus = "CREATE" OrElse abs.ActualStatus = "PLAN" Then
                                ' Charge values are negated before adding, the same as in
                                ' RemainingLeave.
                                entry.Planned += abs.TotalChargeValueInDays * -1
                            End If
                        Next
                        ' Without view rights, the row keeps its identity fields and every figure
                        ' is zeroed.
                        If Not UM4.MayViewEntriesOfUser(user) AndAlso entry IsNot Nothing Then
                            entry.EmployeeName = user.GetFormattedName(True) & " (" & My.Resources.MSG_AbsencePresenceOnly & ")"
                            entry.OrgUnit = user.OrgUnit.Name
                            entry.PersonalNr = user.PersonalNumber
                            entry.Leave = 0
                            entry.SpecialLeave = 0
                            entry.LeaveOfPrevYear = 0
                            entry.Taken = 0
                            entry.Applied = 0
                            entry.PaidLeaveBeforeExpiry = 0
                            entry.PaidLeaveAfterExpiry = 0
                            entry.Sicknes = 0
                            entry.Total = 0
                            entry.ExpiredLeave = 0.0
                            entry.ActualRemainingLeave = 0.0

                            entry.Planned = 0.0
                        End If
                        ' The user's rows join the shared output list.
                        listAusgabe.AddRange(remainloader)
                    End If
                Next

                ReportViewer.LocalReport.DataSources.Clear()

                ' The binding name DataSetRemainingLeave is the same for all three remaining-leave
                ' cases.
                calendarEntrySource = New ReportDataSource("DataSetRemainingLeave", listAusgabe)

            ' This case covers a free period from _startDate to _endDate instead of a deadline
            ' year. The statistics are limited to that period.
            Case "RemainingLeave_bySpace.rdlc"

                Dim userList As New List(Of AbsenceUser)
                Dim header As String
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ' This uses the same report files as RemainingLeave.rdlc. The period comes
                    ' from _startDate and _endDate instead of the deadline year.
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\RemainingLeave.de.rdlc")
                    header = "Übersicht {0} - {1}"
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\RemainingLeave.rdlc")
                    header = "Overview {0} - {1}"
                End If

                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next

                ' compareDate is _startDate and feeds both the title and the year parameter.
                Dim compareDate As Date = _startDate
                Dim periodEnd As Date = _endDate

                ' year is _startDate's year, while the statistics below use _endDate's year. The
                ' two differ when the period spans a year boundary.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("year", compareDate.Year))
                ' The title shows the start and end dates in the current culture's short date
                ' format.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("title", String.Format(header, compareDate.ToShortDateString, periodEnd.ToShortDateString)))
                Dim listAusgabe As New RemainingLeaveList

                ' Unlike the other two remaining-leave cases, no entry-date test is made before
                ' the statistics are read.
                For Each user As AbsenceUser In userList
                    ' Statistics are limited to the start and end dates of this period. Only when
                    ' the first read returns nothing are the year and retirement checks applied.
                    ' In that case the year is ensured and the statistics are read again.
                    Dim userYearStat As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(user.ID, periodEnd.Year, periodEnd, True, StartDate, EndDate)
                    ' Only a user with no statistics is checked against the year list and the
                    ' retirement year.
                    If userYearStat Is Nothing Then
                        ' A user whose first vacation year is after the end date is skipped.
                        If UM4.GetUsersYearsList(user, False).DefaultIfEmpty(0).Min > periodEnd.Year Then
                            Continue For
                        End If

                        If user.RetirementDate.Year <> 1900 AndAlso user.RetirementDate.Year < periodEnd.Year Then
                            Continue For
                        End If
                        ' The vacation year is created for the end date's year before the second
                        ' read.
                        UM4.EnsureVacationYearForUser(user, periodEnd.Year)
                        ' The code after this needs a non-Nothing result. If this second read also
                        ' returns Nothing, the loop over UserEntries throws
                        ' NullReferenceException.
                        userYearStat = UM4.GetVacationYearStatisticsForUserWithID(user.ID, periodEnd.Year, periodEnd, True, StartDate, EndDate)

                    End If


                    Dim SICKNESS As Decimal = 0.0
                    ' Only completed sickness entries add their work days.
                    For Each ce1 As CalendarEntry In userYearStat.UserEntries
                        If ce1.Type.IsSickness AndAlso ce1.IsCompleted Then
                            SICKNESS += ce1.TotalLengthInWorkDays
                        End If
                    Next
                    Dim remainloader As New RemainingLeaveList

                    ' The lookup key is the personal number plus first name and surname.
                    Dim entry As RemainingLeaveObj = remainloader.GetRemainingLeaveByData(user.PersonalNumber, user.FirstName & " " & user.SurName)
                    If entry Is Nothing Then
                        entry = New RemainingLeaveObj
                        ' Names are printed surname first here, and the org unit is its full path
                        ' with line breaks.
                        entry.EmployeeName = user.SurName & " " & user.FirstName
                        entry.OrgUnit = user.OrgUnit.GetFullOrgUnitPathWithBreakLines
                        entry.PersonalNr = user.PersonalNumber
                        entry.Leave = userYearStat.AnnualLeave
                        entry.SpecialLeave = userYearStat.SpecialLeave
                        entry.LeaveOfPrevYear = userYearStat.CarriedLeave
                        entry.Taken = userYearStat.LeaveSubstractionsApprovedUptoDueDate
                        ' Applied here counts requested deductions up to the due date only. The
                        ' other two remaining-leave cases use the full-year figure.
                        entry.Applied = userYearStat.LeaveSubstractionsRequestedUptoDueDate
                        entry.PaidLeaveBeforeExpiry = userYearStat.LeavePaidBeforeExpiry
                        entry.PaidLeaveAfterExpiry = userYearStat.LeavePaidAfterExpiry
                        entry.Sicknes = Math.Abs(SICKNESS)
                        ' Total is the leave entitlement, the same as in RemainingLeave.
                        entry.Total = userYearStat.LeaveEntitlement
                        ' The expired figure stays 0 up to and including the expiry date.
                        If userYearStat.ExpiryDate Is Nothing OrElse periodEnd <= userYearStat.ExpiryDate Then
                            entry.ExpiredLeave = 0.0
                        Else
                            entry.ExpiredLeave = userYearStat.ExpiredLeave
                        End If
                        ' ActualRemainingLeave is the remaining leave on the due date.
                        entry.ActualRemainingLeave = userYearStat.LeaveRemainingOnDueDate
                        remainloader.Add(entry)

                    End If
                    ' Planned sums the negated charge values of created and planned entries.
                    For Each abs As CalendarEntry In userYearStat.EntriesAbsences
                        If abs.ActualStatus = "CREATE" OrElse abs.ActualStatus = "PLAN" Then
                            entry.Planned += abs.TotalChargeValueInDays * -1
                        End If
                    Next
                    ' Without view rights, the name changes to the formatted name with the
                    ' presence-only note.
                    If Not UM4.MayViewEntriesOfUser(user) AndAlso entry IsNot Nothing Then
                        entry.EmployeeName = user.GetFormattedName(True) & " (" & My.Resources.MSG_AbsencePresenceOnly & ")"
                        ' OrgUnit goes back to the plain name here, not the full path with line
                        ' breaks.
                        entry.OrgUnit = user.OrgUnit.Name
                        entry.PersonalNr = user.PersonalNumber
                        entry.Leave = 0
                        entry.SpecialLeave = 0
                        entry.LeaveOfPrevYear = 0
                        entry.Taken = 0
                        entry.Applied = 0
                        entry.PaidLeaveBeforeExpiry = 0
                        entry.PaidLeaveAfterExpiry = 0
                        entry.Sicknes = 0
                        entry.Total = 0
                        entry.ExpiredLeave = 0.0
                        entry.ActualRemainingLeave = 0.0

                        entry.Planned = 0.0
                    End If
                    ' This user's list is appended to the shared output list.
                    listAusgabe.AddRange(remainloader)


                Next

                ReportViewer.LocalReport.DataSources.Clear()

                ' The binding name matches the RemainingLeave report files that this case loads.
                calendarEntrySource = New ReportDataSource("DataSetRemainingLeave", listAusgabe)

            ' This case makes one overtime row per employee in _lstEmployees for _startDate to
            ' _endDate.
            Case "Employee_OverTime.rdlc"
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Employee_OverTime.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Employee_OverTime.rdlc")
                End If
                ' Visual Basic turns a Date with no time part into its short date alone, so
                ' midnight dates print without a time.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("DueDate", _startDate & " - " & _endDate))
                ' The previous-year label is the year before _startDate's year.
                ReportViewer.LocalReport.SetParameters(New ReportParameter("DueDatePrev", (_startDate.Year - 1)))

                ' calentrylist is cleared and refilled for each user, and it serves only as the
                ' loop copy.
                Dim calentrylist As New CalendarEntryList
                Dim userList As New List(Of AbsenceUser)

                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next
                Dim compareDate As Date = _startDate
                Dim periodEnd As Date = _endDate
                ' listAusgabe collects one ReportOvertimeObj per user.
                Dim listAusgabe As New ReportOvertimeList

                For Each user As AbsenceUser In userList
                    ' The user objects from the list's tags are reused: their
                    ' ActualCalendarEntries are replaced by the overtime entries of the period.
                    user.ActualCalendarEntries.Clear()
                    ' The three True arguments are passed unchanged. Only this period's overtime
                    ' entries are held on the user afterward.
                    user.ActualCalendarEntries.AddRange(UM4.GetOvertimeEntriesOfUser(user, compareDate, periodEnd, True, True, True))
                    calentrylist.Clear()
                    ' The copy lets the loop below remove entries from ActualCalendarEntries while
                    ' it runs over calentrylist.
                    calentrylist.AddRange(user.ActualCalendarEntries)
                    ' A fresh list is made per user and appended to listAusgabe at the end of the
                    ' iteration.
                    Dim moveover As New ReportOvertimeList
                    ' The lookup key is the personal number plus first name and surname.
                    Dim entry As ReportOvertimeObj = moveover.GetOvertimeByData(user.PersonalNumber, user.FirstName & " " & user.SurName)

                    ' The same change-history test as in DetailReportExtended drops entries that
                    ' were deleted, cancelled or disapproved.
                    For Each item As CalendarEntry In calentrylist
                        If item.ChangeEntries.Count > 0 Then
                            If item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "DELETION" OrElse item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "CANCELATION" OrElse item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "DISAPPROVAL" Then
                                user.ActualCalendarEntries.Remove(item)
                            End If
                        End If
                    Next

                    ' Only when the lookup finds nothing is a new row filled.
                    If entry Is Nothing Then
                        entry = New ReportOvertimeObj
                        entry.PersonalNr = user.PersonalNumber
                        entry.OrgUnit = user.OrgUnit.Name
                        entry.EmployeeName = user.FirstName & " " & user.SurName
                        ' The previous year's overtime is read for _startDate's year.
                        entry.OvertimeOfPrevYear = UM4.GetOverTimeLeaveOfPrevYearInHours(user, compareDate.Year)
                        ' Made, taken and available hours are read from the user object after its
                        ' entries were replaced and filtered.
                        entry.OvertimeMade = user.ActualOvertimeInHoursMade
                        entry.OvertimeTaken = user.ActualOvertimeInHoursTaken
                        entry.Availiable = user.ActualTotalOvertimeInHours
                        moveover.Add(entry)
                    End If
                    ' For an employee whose entries the current user may not view, the name gets a
                    ' presence-only note and all overtime figures are zeroed.
                    If Not UM4.MayViewEntriesOfUser(user) AndAlso entry IsNot Nothing Then
                        ' The identity fields are set again and every hour figure is zeroed.
                        entry.PersonalNr = user.PersonalNumber
                        entry.OrgUnit = user.OrgUnit.Name
                        entry.EmployeeName = user.FirstName & " " & user.SurName & " (" & My.Resources.MSG_AbsencePresenceOnly & ")"
                        entry.OvertimeOfPrevYear = 0
                        entry.OvertimeMade = 0
                        entry.OvertimeTaken = 0
                        entry.Availiable = 0
                    End If
                    ' Each user's list is appended in the order of _lstEmployees.
                    listAusgabe.AddRange(moveover)
                Next

                ReportViewer.LocalReport.DataSources.Clear()

                ' ReportOvertime is the binding name, and the list's objects supply the row
                ' properties.
                calendarEntrySource = New ReportDataSource("ReportOvertime", listAusgabe)
            ' This case binds the AbsenceUser objects from _lstEmployees. Before binding, their
            ' entries, spare leave and region holidays for _startDate to _endDate are loaded onto
            ' those objects.
            Case "Employee_AnnualOverview.rdlc"
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Employee_AnnualOverview.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Employee_AnnualOverview.rdlc")
                End If

                ' The new collection is replaced by the result of UM4.GetHolidays.
                Dim holidays As New DateListCollection
                holidays = UM4.GetHolidays

                Dim calentrylist As New CalendarEntryList
                Dim userList As New List(Of AbsenceUser)


                ' Each Tag must hold an AbsenceUser, and these objects are changed in place below.
                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next
                For Each user As AbsenceUser In userList
                    ' Each user's entries for the period, overtime included, are appended to
                    ' ActualCalendarEntries. The data source is the user list itself.
                    user.ActualCalendarEntries.SpareLeaveInDays = UM4.GetVLAnnualLeave(user, _selectedYear)
                    ' The fetch methods take a list of users, so each user is wrapped in a
                    ' one-element list.
                    Dim tempUserList As New List(Of AbsenceUser)
                    tempUserList.Add(user)
                    ' tempStartDate is a copy of _startDate.
                    Dim tempStartDate As Date
                    tempStartDate = _startDate
                    ' Entries are appended to whatever ActualCalendarEntries already holds on the
                    ' tag object. The collection is not cleared first.
                    user.ActualCalendarEntries.AddRange(UM4.GetCalendarEntriesOfUsers(tempUserList, tempStartDate, _endDate, False, True, True, False))
                    ' Overtime entries are appended after the regular entries.
                    user.ActualCalendarEntries.AddRange(UM4.GetOvertimeEntriesOfUsers(tempUserList, tempStartDate, _endDate, True))
                    calentrylist.Clear()
                    ' The copy lets the filter below remove from ActualCalendarEntries safely
                    ' during the loop.
                    calentrylist.AddRange(user.ActualCalendarEntries)

                    ' The same change-history filter drops entries whose last change is a
                    ' deletion, cancellation or disapproval.
                    For Each item As CalendarEntry In calentrylist
                        If item.ChangeEntries.Count > 0 Then
                            If item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "DELETION" OrElse item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "CANCELATION" OrElse item.ChangeEntries(item.ChangeEntries.Count - 1).ChangeID = "DISAPPROVAL" Then
                                user.ActualCalendarEntries.Remove(item)
                            End If
                        End If
                    Next
                    ' Every holiday list, nested ones included, whose user list contains this user
                    ' adds all its dates to the user's region holidays.
                    For Each currentdatelist As Datelist In holidays.GetAllDateListsRecursive
                        ' Each holiday list's users are compared with the current user by ID.
                        For Each calendardate As User In currentdatelist.UserList
                            If user.ID = calendardate.ID Then
                                ' A user who appears in several lists gets the dates of each of
                                ' them added.
                                user.ActualRegionHolidays.AddRange(currentdatelist.GetAllDates)
                            End If
                        Next
                    Next
                Next

                ' Clearing happens after every user object has been prepared.
                ReportViewer.LocalReport.DataSources.Clear()
                ' The value bound under this name is the list of AbsenceUser objects.
                calendarEntrySource = New ReportDataSource("CalendarEntryTypeList", userList)
            ' This case binds the AbsenceUser objects from _lstEmployees, sorted for the birthday
            ' list.
            Case "Summary_BirthdayList.rdlc"
                Dim userList As New List(Of AbsenceUser)

                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Summary_BirthdayList.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Summary_BirthdayList.rdlc")
                End If


                ' Each Tag must hold an AbsenceUser.
                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next

                ' compareUserBirthdays decides the print order.
                userList.Sort(AddressOf compareUserBirthdays)

                ' Clearing happens after sorting and before binding.
                ReportViewer.LocalReport.DataSources.Clear()
                ' The sorted list of AbsenceUser objects is bound directly.
                calendarEntrySource = New ReportDataSource("Summary_BirthDayList", userList)
            ' This case binds the AbsenceUser objects from _lstEmployees in list order, without
            ' sorting.
            Case "Jubilee.rdlc"
                Dim userList As New List(Of AbsenceUser)
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Jubilee.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\Jubilee.rdlc")
                End If


                ' Each Tag must hold an AbsenceUser.
                For Each listItem As ListViewItem In _lstEmployees.Items
                    userList.Add(CType(listItem.Tag, AbsenceUser))
                Next

                ReportViewer.LocalReport.DataSources.Clear()
                ' The list is bound under the name JubileeDataSet.
                calendarEntrySource = New ReportDataSource("JubileeDataSet", userList)
            ' This case loads an empty application form and sets no parameters.
            Case "BlancApplicationForm.rdlc"
                If Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\BlancApplicationForm.de.rdlc")
                Else
                    ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\BlancApplicationForm.rdlc")
                End If

                ' Clearing removes any source bound earlier, so the form renders with no data.
                ReportViewer.LocalReport.DataSources.Clear()
                ' This form binds no data. A ReportDataSource is still created because the Add
                ' after the Select runs for every case that reaches it.
                calendarEntrySource = New ReportDataSource("")
            ' Any ReportEmbeddedResource not matched above goes to the plugin manager, which looks
            ' it up by that same name.
            Case Else
                ' proceed stays True when no plugin matches or the plugin is not of the
                ' parameter-result type. In those cases the form closes without rendering.
                Dim proceed As Boolean = True
                ' The plugin is found by the embedded resource name. When no plugin matches, the
                ' result is Nothing.
                Dim plugin As IReportPlugin = PluginManager.Instance.GetReportPluginByRdlcName(ReportViewer.LocalReport.ReportEmbeddedResource)
                If Not IsNothing(plugin) Then
                    ' Each Tag here is cast to User, not AbsenceUser.
                    Dim listAusgabe As New UserList
                    For Each listItem As ListViewItem In _lstEmployees.Items
                        ' Every list item's Tag must be a User, or the cast throws.
                        listAusgabe.Add(CType(listItem.Tag, User))
                    Next
                    ' A new request and response are built for each load.
                    Dim request As New PluginRequest
                    Dim response As New PluginResponse

                    ' These are the keys the plugin receives: UserList, SelectedYear, StartDate
                    ' and EndDate.
                    request.Parameters = New Generic.Dictionary(Of String, Object) From {
                        {"UserList", listAusgabe},
                        {"SelectedYear", _selectedYear},
                        {"StartDate", _startDate},
                        {"EndDate", _endDate}
                    }
                    ' Only the Rdlc plugin type renders in this form. Every other type only runs.
                    Select Case plugin.ReportPluginType
                        Case ReportPluginType.Rdlc
                            ' The plugin receives the LocalReport itself so it can set the
                            ' report's parameters.
                            request.Parameters.Add("Report", ReportViewer.LocalReport)

                            ' The plugin's RdlcName is combined with the Reports folder without a
                            ' culture test, so only one language file is used.
                            ReportViewer.LocalReport.ReportPath = Path.Combine(Application.StartupPath, "Reports\" + plugin.RdlcName)
                            ' Clearing happens after ReportPath is set and before the plugin runs,
                            ' so the plugin starts with no data sources.
                            ReportViewer.LocalReport.DataSources.Clear()

                            ' The plugin runs synchronously, and the response is available on the
                            ' next line.
                            response = PluginManager.Instance.ExecutePlugin(plugin, request)
                            ' A response that passes verification keeps the form open and renders
                            ' the plugin's ReportDataSource. A response that fails verification
                            ' closes the form.
                            proceed = Not PluginManager.Instance.VerifyPluginResponse(plugin, response)

                            ' CType throws InvalidCastException when ReturnValue holds a value of
                            ' another type.
                            calendarEntrySource = CType(response.ReturnValue, ReportDataSource)
                        ' The response is verified but its result is not read, so this branch
                        ' always reaches the close below.
                        Case Else
                            response = PluginManager.Instance.ExecutePlugin(plugin, request)
                            PluginManager.Instance.VerifyPluginResponse(plugin, response)
                    End Select

                End If

                ' Reaching this line with proceed True closes the form before anything is
                ' rendered.
                If proceed Then
                    ' Close inside Load disposes the form once Load returns.
                    Me.Close()
                    Exit Sub
                End If
        End Select

        ' calendarEntrySource is added for every case that reaches this point, so each such case
        ' must assign it. The other holders are added only when a case set them. Each data source
        ' name must match a dataset name in the loaded .rdlc.
        ReportViewer.LocalReport.DataSources.Add(calendarEntrySource)

        ' Data sources are bound by name, so the order of these Adds does not change which table a
        ' report region reads.
        If datatableYearData IsNot Nothing Then
            ReportViewer.LocalReport.DataSources.Add(datatableYearData)
        End If
        ' datasourceBase is set by EmployeeSummary and DetailReport.
        If datasourceBase IsNot Nothing Then
            ReportViewer.LocalReport.DataSources.Add(datasourceBase)
        End If
        ' parametersListView is set only by EmployeeSummary.
        If parametersListView IsNot Nothing Then
            ReportViewer.LocalReport.DataSources.Add(parametersListView)
        End If
        ' remainingLeaveDatebase is set only by EmployeeSummary.
        If remainingLeaveDatebase IsNot Nothing Then
            ReportViewer.LocalReport.DataSources.Add(remainingLeaveDatebase)
        End If
        ' dtMessageLog is set only by EntryProperties.
        If dtMessageLog IsNot Nothing Then
            ReportViewer.LocalReport.DataSources.Add(dtMessageLog)
        End If
        ' dtEntryProperties is set only by AvailabilityAll.
        If dtEntryProperties IsNot Nothing Then
            ReportViewer.LocalReport.DataSources.Add(dtEntryProperties)
        End If

        ' Print layout shows the pages as they will be printed.
        ReportViewer.SetDisplayMode(DisplayMode.PrintLayout)
        ' Nothing is rendered before this call. Every early Exit Sub above leaves the viewer
        ' without a report from this load.
        ReportViewer.RefreshReport()
    End Sub

#End Region

End Class
