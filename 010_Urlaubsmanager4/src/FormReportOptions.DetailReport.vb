' Sends the Print button to one of several report outputs, chosen by the Tag of the selected
' report entry: the dynamic report dialog, per-employee detail report files, a sickness diagram,
' or the general report viewer. For detail files, CreateDetailReportList loops over the selected
' employees. For each one it has PrepareDetailReport fill a fresh LocalReport with parameters and
' two data sources, then renders it and writes it into the chosen folder. Both paths read the form
' fields _startDate and _endDate and the year chosen in cboReportYear.
Imports System.IO
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports Microsoft.Reporting.WinForms


Partial Public Class FormReportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Declaration"

#End Region

#Region "Events"

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Only the first selected report entry is looked at, and a disabled entry ends the click
        ' before any Tag is compared.
        If Not IsItemEnabled(lstReportList.SelectedItems(0)) Then Exit Sub

        If lstReportList.SelectedItems(0).Tag = "DynamicReport.rdlc" Then
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor paint before the employee selection check runs.
            Application.DoEvents()
            If Not ProofEmployeeSelection() Then
                ' The cursor has to be reset on this early exit as well, or it stays a wait
                ' cursor.
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            Dim frmDr As New FormDynamicReports
            ' The dialog gets the employee ListView itself together with the form's current user
            ' and date range.
            frmDr.UserListView = lstEmployees
            frmDr.SeldctedUser = _selectedUser
            frmDr.StartDate = _startDate
            frmDr.EndDate = _endDate

            frmDr.ShowDialog()
            Me.Cursor = Cursors.Default
        Else
            If lstReportList.SelectedItems(0).Tag = "Detailreport" Then
                ' This tag skips ProofEmployeeSelection and goes straight to the Word export of
                ' the selected employees.
                Call GenerateDetailReport()
            Else
                If ProofEmployeeSelection() Then
                    If lstReportList.SelectedItems(0).Tag = "Krankheitsdiagramm" Then
                        Dim users As New AbsenceUserList
                        ' Every item in the list is taken, not just the selected ones, and TryCast
                        ' drops items whose Tag is not an AbsenceUser.
                        For Each item As ListViewItem In lstEmployees.Items
                            Dim look As AbsenceUser = TryCast(item.Tag, AbsenceUser)
                            If Not IsNothing(look) Then users.Add(look)
                        Next
                        GenerateSicknessDiagram(users, _startDate, _endDate)
                        ' Exit Sub keeps the RDLC branches below from also running for the
                        ' diagram.
                        Exit Sub
                    End If

                    ' With two or more employees selected, the detail report is written to one
                    ' file per employee. With one selected, it opens in the viewer instead.
                    If lstReportList.SelectedItems(0).Tag = "DetailReport.rdlc" AndAlso lstEmployees.SelectedItems.Count > 1 Then
                        ' special for people wanting letters per employee
                        ' fragt nach ausgabeverzeichnis
                        Dim frmExportReport As New FormExportReport
                        If frmExportReport.ShowDialog = DialogResult.OK Then
                            CreateDetailReportList(frmExportReport.outputFormat, frmExportReport.outputFolder)
                        End If
                        ' The settings tab is shown again after the export dialog, whether or not
                        ' it was confirmed.
                        tiSettings.Visible = True

                    Else
                        Dim frmReportViewer As New FormReportViewer


                        If lstReportList.SelectedItems.Count > 0 Then

                            frmReportViewer.ReportResource = CType(lstReportList.SelectedItems(0).Tag, String)
                            If cboOrgUnits.SelectedItem IsNot Nothing Then
                                ' The selected org unit entry must be an ExtendetComboboxItem, or
                                ' this cast throws.
                                frmReportViewer.SelectedOrgUnitID = CType(cboOrgUnits.SelectedItem, ExtendetComboboxItem).ID

                            End If
                            frmReportViewer.LSTVEmployees = lstEmployees
                            frmReportViewer.StartDate = _startDate
                            frmReportViewer.EndDate = _endDate
                            frmReportViewer.DeadLine = dtiDeadLine.Value
                            ' With no year selected, CType of Nothing to Integer yields 0.
                            frmReportViewer.SelectedYear = CType(cboReportYear.SelectedItem, Integer)
                            If lstEmployees.SelectedItems.Count > 0 Then
                                ' Only the first selected employee is passed as the single user.
                                frmReportViewer.SelectedUser = DirectCast(lstEmployees.SelectedItems(0).Tag, AbsenceUser)
                            End If
                            If Not _selectedOrgUnit Is Nothing Then
                                frmReportViewer.SelectedOrgUnit = _selectedOrgUnit
                            End If

                            frmReportViewer.SelectedAbsence = _selectedAbsence
                            frmReportViewer.SelectedStatus = CheckStatus()

                            frmReportViewer.ShowDialog()
                            tiSettings.Visible = True
                        End If
                    End If
                Else
                    ' A failed employee selection check ends the click without opening anything.
                    Exit Sub
                End If
            End If
        End If
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Writes the detail report of each selected employee as a Word document into a folder that
    ''' the user picks.
    ''' </summary>
    Private Sub GenerateDetailReport()
        Using dlg As New FolderBrowserDialog
            ' This path always writes Word files, and a cancelled folder dialog writes nothing.
            If dlg.ShowDialog() = DialogResult.OK Then CreateDetailReportList("Word", dlg.SelectedPath)
        End Using
    End Sub


    ''' <summary>
    ''' Detailreports in verschiedenen Formaten ausgeben
    ''' </summary>
    ''' <param name="fmt">Output format : Word | Excel | PDF</param>
    ''' <param name="outPath">Output path</param>
    Private Sub CreateDetailReportList(fmt As String, outPath As String)
        Dim ext As String
        ' The format name goes unchanged to LocalReport.Render, so only these three names are
        ' passed through. Any other value is turned into PDF, so the renderer and the file
        ' extension still agree.
        Select Case fmt
            Case "Word"
                ext = "doc"
            Case "Excel"
                ext = "xls"
            Case "PDF"
                ext = "pdf"
            Case Else
                ' default is PDF
                fmt = "PDF"
                ext = "pdf"
        End Select
        Me.Cursor = Cursors.WaitCursor
        ' Hauptschleife durch die User
        For Each lvi In lstEmployees.SelectedItems
            Dim repSelUser As AbsenceUser = lvi.Tag
            Dim locrep As New LocalReport
            Dim rptData As New ReportDataSource
            Dim rptTotals As New ReportDataSource
            ' When PrepareDetailReport returns False (no year statistics), that employee is
            ' skipped silently and no file is written.
            If PrepareDetailReport(rptData, rptTotals, locrep, repSelUser, _startDate, _endDate, CType(cboReportYear.SelectedItem, Integer), Program.UM4) Then
                locrep.DataSources.Add(rptData)
                locrep.DataSources.Add(rptTotals)
                Dim bytep As Byte() = locrep.Render(fmt)
                ' Spaces in the full name become underscores. For example, year 2024, name "A B",
                ' ID 17 and PDF give "Detailreport-2024-A_B_17.pdf". File.Create overwrites an
                ' existing file of that name.
                Dim stream As FileStream = File.Create(Path.Combine(outPath, String.Format("Detailreport-{0}-{1}_{2}.{3}", CType(cboReportYear.SelectedItem, Integer), repSelUser.UserFullName.Replace(" ", "_"), repSelUser.ID, ext)))
                stream.Write(bytep, 0, bytep.Length)
                stream.Close()
            End If
        Next
        Me.Cursor = Cursors.Default
        ' Starting a folder path opens it in the shell's file browser. This happens even when no
        ' file was written.
        System.Diagnostics.Process.Start(outPath)
    End Sub

    ''' <summary>
    ''' The two data sources are handed back ByRef and replaced only on the success path. The
    ''' LocalReport passed in gets its report path and parameters set here.
    ''' </summary>
    Private Function PrepareDetailReport(ByRef rptDataSource As ReportDataSource, ByRef rptTotals As ReportDataSource,
                                         locrep As LocalReport, repSelUser As AbsenceUser, repStartDate As Date, repEndDate As Date, repSelYear As Integer,
                                         mgr As EvroLor.AbsenceManagement.AbsenceManager) As Boolean
        Dim RepDs1 As New UM4_GetReportsCalendarEntry
        Dim dr As DataRow = Nothing

        ' doppelt genaeht haelt besser
        If System.Threading.Thread.CurrentThread.CurrentCulture.Name.ToLower.StartsWith("de") Then
            locrep.ReportPath = Path.Combine(Windows.Forms.Application.StartupPath, "Reports\DetailReport.de.rdlc")
        Else
            locrep.ReportPath = Path.Combine(Windows.Forms.Application.StartupPath, "Reports\DetailReport.rdlc")
        End If


        ' set default values
        locrep.SetParameters(New ReportParameter("ActualYear", ""))
        ' Every parameter first gets a placeholder. The same names are set again below once the
        ' year statistics load, and setting an existing name replaces its value.
        locrep.SetParameters(New ReportParameter("AnnualLeave", 0))
        locrep.SetParameters(New ReportParameter("CurrentLeave", 0))
        locrep.SetParameters(New ReportParameter("UserName", "No user"))
        locrep.SetParameters(New ReportParameter("ApprovedLeave", 0))
        locrep.SetParameters(New ReportParameter("SpecialLeave", 0))
        locrep.SetParameters(New ReportParameter("Modification", 0))
        locrep.SetParameters(New ReportParameter("LeavePaydInDays", 0))
        locrep.SetParameters(New ReportParameter("PaidRemLeave", 0))
        locrep.SetParameters(New ReportParameter("RemLeavePrevYear", 0))
        locrep.SetParameters(New ReportParameter("ExpireDate", 0))
        locrep.SetParameters(New ReportParameter("Expired", 0))
        locrep.SetParameters(New ReportParameter("Avaliable", 0))
        locrep.SetParameters(New ReportParameter("Overtime", 0))

        ' This user object supplies both the totals loop and the entry data source at the end.
        Dim user = mgr.GetUserWithFullCalculationDetailsEx(repSelUser.ID, repStartDate, repEndDate, True)

        ' Deleted entries are removed once here, so they count neither in the totals nor in the
        ' listed entries.
        user.ActualCalendarEntries.RemoveAll(Function(ce) ce.IsDeleted)

        locrep.DataSources.Clear()
        Dim sDate = New Date(repSelYear, 1, 1)

        RepDs1.Tables.Add("dtTotals")

        ' All five columns are strings, so the numeric totals assigned below are stored as their
        ' text.
        With RepDs1.Tables("dtTotals").Columns
            .Add("Absence", Type.GetType("System.String"))
            .Add("Planed", Type.GetType("System.String"))
            .Add("Requested", Type.GetType("System.String"))
            .Add("Approved", Type.GetType("System.String"))
            .Add("Type", Type.GetType("System.String"))
        End With

        ' The counters are added up on the objects of this list, giving one set of totals per
        ' calendar entry type.
        Dim absences As EvroLor.Utils.CalendarEntryTypeList = mgr.GetCalendarEntryTypes()
        Dim absencesCEL As CalendarEntryList = user.ActualCalendarEntries

        For Each eintrag In absencesCEL
            Dim urlaub = eintrag
            Dim abs = absences.Find(Function(ce) ce.ID = urlaub.CalendarEntryType_ID)
            Dim lenthInDays As Decimal
            ' The measure depends on the entry's type. Overtime counts as hours from minutes (90
            ' minutes give 1.5). Sickness counts as the absolute number of working days.
            ' User-defined classes count total length in days, and everything else counts charged
            ' days.
            If Not urlaub.Type.IsOvertime Then
                If Not urlaub.Type.CalClass.Contains("SICKNESS") Then
                    If urlaub.Type.CalClass.Contains("USER_DEFINED") Then
                        lenthInDays = urlaub.TotalLengthInDays
                    Else
                        lenthInDays = urlaub.TotalChargeValueInDays
                    End If
                Else
                    lenthInDays = Math.Abs(urlaub.TotalLengthInWorkDays)
                End If
            Else
                lenthInDays = Math.Abs(CDec(urlaub.OverTimeMinutes) / 60)
            End If

            ' Statuses not listed here add nothing to any counter.
            Select Case urlaub.ActualStatus
                Case "DEPUTYAPPROVAL",
                    "PARTIALAPPROVAL",
                    "APPLICATION",
                    "CREATE"
                    abs.CounterCreated += lenthInDays
                Case "PLAN"
                    abs.CounterPlaned += lenthInDays
                Case "APPROVAL",
                    "CANCELAPPLICATION"
                    abs.CounterApproved += lenthInDays
            End Select
        Next

        For Each abs In absences
            ' Types with all three counters at zero get no row, so the totals table lists only
            ' types that occur.
            If abs.CounterPlaned = 0 AndAlso abs.CounterCreated = 0 AndAlso abs.CounterApproved = 0 Then Continue For
            dr = RepDs1.Tables("dtTotals").NewRow
            dr(0) = abs.AbsName
            ' Each sum is shown as an absolute value, so a counter of -2.5 appears as 2.5.
            dr(1) = Math.Abs(abs.CounterPlaned)
            dr(2) = Math.Abs(abs.CounterCreated)
            dr(3) = Math.Abs(abs.CounterApproved)
            dr(4) = String.Empty
            RepDs1.Tables("dtTotals").Rows.Add(dr)
        Next

        ' The calendar year of the end date is used from here on, and 31 December of that year is
        ' the date for the overtime balance.
        sDate = New Date(repEndDate.Year, 1, 1)
        Dim sDate2 = New Date(repEndDate.Year, 12, 31)

        ' aktuellen User laden

        repSelUser = mgr.GetUser(repSelUser.ID, True, True, True, False)
        ' The statistics are for the end date's year. Without them the method returns False and
        ' the caller writes no file for this employee.
        Dim vys = mgr.GetVacationYearStatisticsForUserWithID(repSelUser.ID, repEndDate.Year, EvroLor.AbsenceManagement.AbsenceManagementUtil.EndOfYear(repEndDate.Year), False, Date.MinValue, Date.MinValue)
        If vys Is Nothing Then
            Return False
        End If
        ' ActualYear receives the start and end dates joined as text, not a year number.
        locrep.SetParameters(New ReportParameter("ActualYear", repStartDate & " " & repEndDate))
        locrep.SetParameters(New ReportParameter("AnnualLeave", vys.AnnualLeave))
        locrep.SetParameters(New ReportParameter("CurrentLeave", vys.LeaveEntitlement))
        ' The first name comes from the freshly loaded user and the surname from the user with
        ' calculation details.
        locrep.SetParameters(New ReportParameter("UserName", repSelUser.FirstName & " " & user.SurName))
        locrep.SetParameters(New ReportParameter("ApprovedLeave", vys.LeaveSubtractionsApproved))
        locrep.SetParameters(New ReportParameter("SpecialLeave", vys.SpecialLeave))

        locrep.SetParameters(New ReportParameter("Modification", vys.LeaveModifiersTotal))
        locrep.SetParameters(New ReportParameter("LeavePaydInDays", vys.LeavePaidAfterExpiry))
        locrep.SetParameters(New ReportParameter("PaidRemLeave", vys.LeavePaidBeforeExpiry))
        locrep.SetParameters(New ReportParameter("RemLeavePrevYear", vys.CarriedLeave))

        ' A missing expiry date is shown as 1 January 2200, converted to text in the current
        ' culture.
        locrep.SetParameters(New ReportParameter("ExpireDate", CStr(If(vys.ExpiryDate, New Date(2200, 1, 1)))))
        locrep.SetParameters(New ReportParameter("Expired", vys.ExpiredLeave))
        locrep.SetParameters(New ReportParameter("Avaliable", vys.LeaveRemaining))
        ' The overtime balance at year end is rounded to two places, away from zero, so 7.125
        ' becomes 7.13.
        locrep.SetParameters(New ReportParameter("Overtime", Math.Round(mgr.GetOverTimeAvailableHoursOnDateInHours(repSelUser, sDate2), 2, MidpointRounding.AwayFromZero)))

        ' These data source names must match the dataset names defined in the RDLC layout.
        rptDataSource = New ReportDataSource("UM4_ActualCalendarEntries", user.ActualCalendarEntries)
        rptTotals = New ReportDataSource("dsTotals", RepDs1.Tables("dtTotals"))
        Return True
    End Function

    ''' <summary>
    ''' Checks whether an Office program is registered by looking up its ProgID, so "Word" is
    ''' checked as "Word.Application".
    ''' </summary>
    Private Function IsOfficeInstalled(ByVal officeApplication As String) As Boolean
        Try
            ' Try getting the program's type by ProgID.
            If IsNothing(Type.GetTypeFromProgID(officeApplication & ".Application")) Then
                ' We could not create the object. This
                ' means the program is not installed.
                Return False
            Else
                Return True
            End If
        Catch ex As NotImplementedException
            ' Mono activates no COM types by ProgID; VB's CreateObject makes the class whose ProgId fits.
            Try
                ' CreateObject makes a live COM instance, so on this path the check starts the
                ' application itself.
                Return CreateObject(officeApplication & ".Application") IsNot Nothing
            Catch
                Return False
            End Try
        End Try
    End Function
#End Region
End Class
