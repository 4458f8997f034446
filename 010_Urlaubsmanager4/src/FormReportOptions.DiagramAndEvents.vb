' Builds an Excel 3D column chart of sickness days per employee and handles the events of the
' report options dialog. The dialog side covers choosing a report, filter checkboxes that switch
' their linked controls, and date pickers that write the shared _startDate and _endDate fields. It
' also covers sorting lstEmployees by column and a right-click menu that adds or removes
' employees. Every filter checkbox handler funnels into CheckChanged, which dispatches on the
' control's Name. Reports are marked disabled through the Tag of their second column, which
' SetItemEnabled writes and IsItemEnabled checks before the dialog moves to the settings page.
Imports DynamicReports.Report.GUI.FormDynamicReport
Imports DevComponents.DotNetBar.Controls
Imports DynamicReports
Imports EvroLor
Imports System.Collections.Generic
Imports DynamicReports.ReportBuilderHelper.Group
Imports System.Linq
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports System.Windows.Forms

Partial Public Class FormReportOptions
	Inherits DevComponents.DotNetBar.Office2007Form

''' <summary>
''' Starts Excel, writes a header row and then one row per user with a positive sickness total,
''' sorts the rows by days descending and charts them. Returns False as soon as a required Excel
''' object is missing, and True after Excel is made visible. users must hold at least one element
''' because users(0) is read for the organisational unit.
''' </summary>
Private Function GenerateSicknessDiagram(users As AbsenceUserList, startDate As Date, endDate As Date) As Boolean
	Dim xlsApp As New Microsoft.Office.Interop.Excel.Application

	If xlsApp Is Nothing Then
		Return False
	End If

	Dim workBooks As Microsoft.Office.Interop.Excel.Workbooks

	workBooks = xlsApp.Workbooks
	workBooks.Add()

	If IsNothing(xlsApp.Worksheets) OrElse xlsApp.Worksheets.Count = 0 Then Return False

	Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet = TryCast(xlsApp.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

	If xlsSheet Is Nothing Then Return False

	' Charts.Add takes the worksheet as its Before argument, so the chart gets its own sheet
	' placed ahead of the data sheet.
	Dim chart As Microsoft.Office.Interop.Excel.Chart = xlsApp.Charts.Add(xlsSheet)
	Dim serie As Microsoft.Office.Interop.Excel.Series
	Dim valueAxis As Microsoft.Office.Interop.Excel.Axis
	Dim range As Microsoft.Office.Interop.Excel.Range
	Dim sortRange As Microsoft.Office.Interop.Excel.Range
	Dim xAx As Microsoft.Office.Interop.Excel.Axis
	Dim maxSicknessDays As Decimal = 0

	chart.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xl3DColumn

	' Row 1 holds the header and data starts at row 2; column 1 holds names and column 2 holds
	' days.
	Dim myBaseRow As Integer = 1
	Dim myBaseRow2 As Integer = 2
	Dim myBaseCol As Integer = 1
	Dim myBaseCol2 As Integer = 2
	Dim fact As Decimal
	Dim entries As CalendarEntryList
	' j counts written data rows, so the next row is 2 + j and the last filled row is 1 + j.
	Dim j As Integer = 0
	Dim org As Integer = 0
	Dim orgBool As Boolean = True

	xlsSheet.Cells(myBaseRow, myBaseCol) = My.Resources.WORD_Employee
	xlsSheet.Cells(myBaseRow, myBaseCol2) = My.Resources.WORD_Days
	' org comes from the first user; orgBool stays True only while every later user shares that
	' unit, and that decides whether the unit name appears in the title.
	org = users(0).OrgUnit.ID

	For Each usr As User In users
		Dim currentUser As AbsenceUser = AbsenceManager.Instance.GetUser(usr.ID, False, False, True, False)
		Dim listAbsenceUser As New List(Of AbsenceUser)
		listAbsenceUser.Add(currentUser)
		' im Zeitraum bearbeiten UND es müssen Fristen geschrieben werden
		entries = AbsenceManager.Instance.GetCalendarEntriesOfUsers(listAbsenceUser, startDate, endDate, True, True, True, False)
		fact = 0

		If currentUser.OrgUnit.ID <> org Then
			orgBool = False
		End If

		' An entry counts only if the viewer may see both the user's entries and the sickness
		' entry, its status is APPROVAL or CANCELAPPLICATION, and its type class contains
		' SICKNESS. Abs adds negative lengths as positive, so entries of 2.5 and -1 work days give
		' fact = 3.5.
		For Each e As CalendarEntry In entries
			If Program.UM4.MayViewEntriesOfUser(e.User) Then
				If Program.UM4.MayViewSicknessEntry(e) Then
					If e.ActualStatus = "APPROVAL" OrElse _
									e.ActualStatus = "CANCELAPPLICATION" Then
						If e.Type.CalClass.Contains("SICKNESS") Then
							fact += System.Math.Abs(e.TotalLengthInWorkDays)
						End If
					End If
				End If
			End If
		Next

		' Users with zero days get no row, so j can be smaller than users.Count. Example: three
		' users with 4, 0 and 7 days fill rows 2 and 3 with 4 and 7, leaving j = 2 and
		' maxSicknessDays = 7.
		If fact > 0 Then
			maxSicknessDays = System.Math.Max(maxSicknessDays, fact)
			xlsSheet.Cells(myBaseRow2 + j, myBaseCol) = usr.UserFullName
			xlsSheet.Cells(myBaseRow2 + j, myBaseCol2) = fact
			j += 1
		End If
	Next

	' Als Chart-Titel den aktuellen Organisationswert setzen
	Dim orgName As String = String.Empty

	If orgBool = True Then
		orgName = Program.UM4.GetOrganisationalUnitByIDLight(org).Name
	End If

	chart.HasTitle = True

	' The title reads the sickness word plus the unit name, a line break, then the short start and
	' end dates; orgName stays empty when the users span several units.
	chart.ChartTitle.Caption = String.Format("{0} {1}:", My.Resources.WORD_DaysOfSickness, orgName) & System.Environment.NewLine

	With chart.ChartTitle
		.Caption &= String.Format("{0} - {1}", startDate.ToShortDateString(), endDate.ToShortDateString())
	End With

	' With j = 2 this is A2:B3. Sorting both columns together keeps each name beside its days, and
	' the single cell in column 2 serves only as the sort key.
	range = xlsSheet.Range(xlsSheet.Cells(myBaseRow2, myBaseCol), xlsSheet.Cells(myBaseRow2 + j - 1, myBaseCol2))
	sortRange = xlsSheet.Range(xlsSheet.Cells(myBaseRow2, myBaseCol2), xlsSheet.Cells(myBaseRow2, myBaseCol2))

	xlsSheet.Columns.AutoFit()
	xlsSheet.Activate()
	range.Select()
	' Header is xlNo because the range already starts below the header row, so row 2 takes part in
	' the sort.
	range.Sort(sortRange, Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, , , , , , Microsoft.Office.Interop.Excel.XlYesNoGuess.xlNo)

	' Values-Axis (Y-Value von 0-20/0-5 je nach dem)
	range = xlsSheet.Range(xlsSheet.Cells(myBaseRow2, myBaseCol2), xlsSheet.Cells(myBaseRow2 + j - 1, myBaseCol2))
	' Only the days column becomes the chart source; the names are attached separately as category
	' labels below, after sorting so both follow the same order.
	chart.SetSourceData(range)

	range = xlsSheet.Range(xlsSheet.Cells(myBaseRow2, myBaseCol), xlsSheet.Cells(myBaseRow2 + j - 1, myBaseCol))
	' The single-column source yields one series, so index 1 is that series.
	serie = TryCast(chart.SeriesCollection(1), Microsoft.Office.Interop.Excel.Series)
	serie.XValues = range
	serie.ApplyDataLabels(Microsoft.Office.Interop.Excel.XlDataLabelsType.xlDataLabelsShowValue, , True)
	serie.Interior.ColorIndex = 3
	serie.Name = String.Empty

	valueAxis = TryCast(chart.Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary), Microsoft.Office.Interop.Excel.Axis)

	If valueAxis Is Nothing Then Return False

	valueAxis.HasTitle = True
	valueAxis.AxisTitle.Text = My.Resources.WORD_Days
	' Ticks fall every day up to a maximum of 20 days and every 5 days above it; for example, 7
	' gives unit 1 and 25 gives unit 5.
	valueAxis.MajorUnit = If(maxSicknessDays > 20, 5, 1)

	' XValues-Axis Text
	xAx = TryCast(chart.Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary), Microsoft.Office.Interop.Excel.Axis)
	xAx.HasTitle = True
	xAx.AxisTitle.Text = My.Resources.WORD_Employee

	chart.Legend.Clear()
	chart.HasLegend = False
	' Excel stays open and visible for the user after the function returns True.
	chart.Activate()
	xlsApp.Visible = True

	Return True

End Function

''' <summary>
''' Releases each object through Marshal.ReleaseComObject and returns at once on Nothing. If a
''' release throws, the loop stops and Return runs, but the Finally block still executes and forces
''' a garbage collection.
''' </summary>
Friend Sub ReleaseCOMObjects(objects As Object())
	If IsNothing(objects) Then
		Exit Sub
	End If

	Try
		For Each o As Object In objects
			System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
		Next
	Catch ex As Exception
		Return
	Finally
		For Each o As Object In objects
			o = Nothing
		Next

		System.GC.Collect()
	End Try
End Sub

#Region "Report Usage"
''' <summary>
''' Needs at least two subitems and does nothing otherwise. Disabled items get gray text and the
''' REPORT_DISABLED tag on their second column, and enabling clears that tag.
''' </summary>
Private Sub SetItemEnabled(reportListViewItem As ListViewItem, enabled As Boolean)
	If reportListViewItem.SubItems.Count >= 2 Then
		If enabled Then
			reportListViewItem.SubItems(1).ForeColor = SystemColors.WindowText
			reportListViewItem.SubItems(1).Tag = String.Empty
		Else
			reportListViewItem.SubItems(1).ForeColor = Color.Gray
			reportListViewItem.SubItems(1).Tag = REPORT_DISABLED
		End If
	End If
End Sub

''' <summary>
''' An item with only one column counts as disabled, as does any item whose second column carries
''' the REPORT_DISABLED tag.
''' </summary>
Private Function IsItemEnabled(reportListViewItem As ListViewItem) As Boolean
	If reportListViewItem.SubItems.Count > 1 AndAlso reportListViewItem.SubItems(1).Tag <> REPORT_DISABLED Then
		Return True
	Else
		Return False
	End If
End Function

''' <summary>
''' With no selection a message appears. A selected but disabled report is silently ignored;
''' otherwise Continue is swapped for Print and the report's icon and name are copied into the
''' header labels.
''' </summary>
Private Sub btnContinue_Click(sender As System.Object, e As System.EventArgs) Handles btnContinue.Click
	If lstReportList.SelectedItems.Count > 0 Then
		If IsItemEnabled(lstReportList.SelectedItems(0)) Then
			Call ProofVisibility()
			btnContinue.Visible = False
			btnPrint.Visible = True
			If lstReportList.SelectedItems.Count > 0 Then
				lblImage.ImageIndex = lstReportList.SelectedItems(0).ImageIndex
				lblReportName.Text = lstReportList.SelectedItems(0).SubItems(1).Text
			End If
		End If
	Else
		MessageBox.Show(My.Resources.WORD_NoReportSelected, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
	End If
End Sub

''' <summary>
''' Switches to the settings view like btnContinue, but without checking whether the selected report
''' is enabled.
''' </summary>
Private Sub tiSettings_Click(sender As System.Object, e As System.EventArgs) Handles tiSettings.Click
	Call ProofVisibility()
	If lstReportList.SelectedItems.Count > 0 Then
		lblImage.ImageIndex = lstReportList.SelectedItems(0).ImageIndex
		lblReportName.Text = lstReportList.SelectedItems(0).SubItems(1).Text
	End If
	btnContinue.Visible = False
	btnPrint.Visible = True
End Sub

Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
	Me.Close()
	Me.Dispose()
End Sub

''' <summary>
''' Going back to the report list restores the Continue button and hides Print.
''' </summary>
Private Sub tiReportName_Click(sender As System.Object, e As System.EventArgs) Handles tiReportName.Click
	btnContinue.Visible = True
	btnPrint.Visible = False
End Sub
#End Region

#Region "General report options"
Private Sub chkOrgUnit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOrgUnit.CheckedChanged
	Call CheckChanged(DirectCast(sender, CheckBoxX))
End Sub

''' <summary>
''' chkAbsence and chkEmployee share this handler; the Name check in CheckChanged tells them apart.
''' </summary>
Private Sub chkEmployee_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAbsence.CheckedChanged, chkEmployee.CheckedChanged
	Call CheckChanged(DirectCast(sender, CheckBoxX))
End Sub

Private Sub chkTimeSpan_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTimeSpan.CheckedChanged
	Call CheckChanged(DirectCast(sender, CheckBoxX))
End Sub

Private Sub chkStatus_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkStatus.CheckedChanged
	Call CheckChanged(DirectCast(sender, CheckBoxX))
End Sub

''' <summary>
''' After SelectEmployee runs with no preselection, a chosen unit replaces the link text and empties
''' the employee list.
''' </summary>
Private Sub LinkLblOrgUnit_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLblOrgUnit.LinkClicked
	Call SelectEmployee(Nothing)

	If Not IsNothing(_selectedOrgUnit) Then
		LinkLblOrgUnit.Text = _selectedOrgUnit.Name
		lstEmployees.Items.Clear()
	End If
End Sub

Private Sub LinkLblEmployee_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLblEmployee.LinkClicked
	lstEmployees.Items.Clear()
	Call SelectEmployee(Nothing)

	If Not IsNothing(_selectedUser) Then
		LinkLblEmployee.Text = _selectedUser.UserFullName
	End If
End Sub

''' <summary>
''' test is attached to the dialog's saved event only while it is shown modally, and is detached
''' before the dialog is disposed.
''' </summary>
Private Sub LinkLblAbsence_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLblAbsence.LinkClicked
	Dim selectForm As New FormSelectCalendarEntryType
	AddHandler selectForm.saved, AddressOf test
	selectForm.ShowDialog()
	RemoveHandler selectForm.saved, AddressOf test
	selectForm.Dispose()
End Sub

''' <summary>
''' Stores the chosen absence type for the report filter and shows its AbsName in the link.
''' </summary>
Private Sub test(ct As CalendarEntryType)
	_selectedAbsence = ct
	LinkLblAbsence.Text = ct.AbsName
End Sub

''' <summary>
''' Dispatches on the control's Name string, so renaming a checkbox silently drops its behaviour.
''' Org unit and employee are mutually exclusive: checking one unchecks the other, which raises its
''' CheckedChanged and re-enters here to disable its link.
''' </summary>
Private Sub CheckChanged(chk As CheckBoxX)
	Select Case chk.Name
		Case "chkOrgUnit"
			If chk.Checked Then
				LinkLblOrgUnit.Enabled = True
				chkEmployee.Checked = False
			Else
				LinkLblOrgUnit.Enabled = False
				LinkLblOrgUnit.Text = My.Resources.WORD_All

				If Not IsNothing(_selectedOrgUnit) Then
					' Unchecking resets the unit's ID to 0 instead of dropping the
					' _selectedOrgUnit reference.
					_selectedOrgUnit.ID = 0
				End If
			End If
		Case "chkEmployee"
			If chk.Checked Then
				LinkLblEmployee.Enabled = True
				chkOrgUnit.Checked = False
			Else
				LinkLblEmployee.Enabled = False
			End If
		Case "chkTimeSpan"
			If chk.Checked Then
				dtiSelectionFrom.Enabled = True
				dtiSelectionTo.Enabled = True
				lblSelectionUntil.Enabled = True
				' Checking preselects the current calendar year, from 1 January to 31 December,
				' and the pickers' ValueChanged handlers copy those values into _startDate and
				' _endDate.
				dtiSelectionFrom.Value = New Date(Now.Year, 1, 1)
				dtiSelectionTo.Value = New Date(Now.Year, 12, 31)
			Else
				dtiSelectionFrom.Enabled = False
				dtiSelectionTo.Enabled = False
				lblSelectionUntil.Enabled = False
				dtiSelectionFrom.Value = Nothing
				dtiSelectionTo.Value = Nothing
			End If
		Case "chkStatus"
			If chk.Checked Then
				rbtnAll.Enabled = True
				rbtnRequested.Enabled = True
				rbtnApproved.Enabled = True
				rbtnDismissed.Enabled = True
				rbtnCancelled.Enabled = True
				rbtnPlanned.Enabled = True
			Else
				rbtnAll.Enabled = False
				rbtnRequested.Enabled = False
				rbtnApproved.Enabled = False
				rbtnDismissed.Enabled = False
				rbtnCancelled.Enabled = False
				rbtnPlanned.Enabled = False
				' Unchecking the status filter also falls back to the All option.
				rbtnAll.Checked = True
			End If
		Case "chkAbsence"
			If chk.Checked Then
				LinkLblAbsence.Enabled = True
			Else
				LinkLblAbsence.Enabled = False
				LinkLblAbsence.Text = My.Resources.WORD_All
				_selectedAbsence = Nothing
			End If
	End Select
End Sub

Private Sub dtiFrom_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtiFrom.ValueChanged
	_startDate = dtiFrom.Value
End Sub

Private Sub dtiUntil_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtiUntil.ValueChanged
	' The picked day is truncated to midnight, then moved forward one day and back one second, so
	' any time on that day becomes 23:59:59 of the same day and the range includes the whole day.
	_endDate = dtiUntil.Value.Date.AddDays(1).AddSeconds(-1)
End Sub

Private Sub dtiSelectionFrom_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtiSelectionFrom.ValueChanged
	_startDate = dtiSelectionFrom.Value
End Sub

Private Sub dtiSelectionTo_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtiSelectionTo.ValueChanged
	' No .Date truncation is applied here, so a value at midnight ends at 23:59:59 that day, while
	' any time part carries over into the result.
	_endDate = dtiSelectionTo.Value.AddDays(1).AddSeconds(-1)
End Sub
#End Region

''' <summary>
''' Orders by organisational unit name, then by surname within the same unit.
''' </summary>
Private Function CompareUserByUnitAndName(user1 As User, user2 As User) As Integer
	If user1.OrgUnit.Name = user2.OrgUnit.Name Then
		Return String.Compare(user1.SurName, user2.SurName)
	Else
		Return String.Compare(user1.OrgUnit.Name, user2.OrgUnit.Name)
	End If
End Function

''' <summary>
''' Returns the second column's text, or Nothing for objects that are not list items or for items
''' with a single column.
''' </summary>
Private Function GetReportNameCompareValue(item As Object) As String
	Dim retVal As String = Nothing
	Dim lvi As ListViewItem = TryCast(item, ListViewItem)

	If IsNothing(lvi) Then Return retVal

	If lvi.SubItems.Count < 2 Then Return retVal
	Return lvi.SubItems(1).Text
End Function

''' <summary>
''' Expects each item's Tag to hold a User, because the surname is read straight from it.
''' </summary>
Private Function GetEmployeeNameCompareValue(item As Object) As String
	Dim retVal As String = Nothing
	Dim lvi As ListViewItem = TryCast(item, ListViewItem)

	If IsNothing(lvi) Then Return retVal

	Return (TryCast(lvi.Tag, User)).SurName
End Function

Private Function GetOrgUnitNameCompareValue(item As Object) As String
	Dim retVal As String = Nothing
	Dim lvi As ListViewItem = TryCast(item, ListViewItem)

	If IsNothing(lvi) Then Return retVal

	Return (TryCast(lvi.Tag, User)).OrgUnit.Name
End Function

''' <summary>
''' Column 0 sorts by surname and column 1 by unit name; clicks on other columns keep the previous
''' sorter but still flip the direction.
''' </summary>
Private Sub lstEmployees_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstEmployees.ColumnClick
	Dim cmp As LvItemComparer = Nothing

	If e.Column = 0 Then
		cmp = New LvItemComparer(AddressOf GetEmployeeNameCompareValue)
		lstEmployees.ListViewItemSorter = cmp
	End If

	If e.Column = 1 Then
		cmp = New LvItemComparer(AddressOf GetOrgUnitNameCompareValue)
		lstEmployees.ListViewItemSorter = cmp
	End If

	' Columns(x).ListView is lstEmployees itself, so the direction is one shared setting that
	' toggles on every click, whichever column was clicked.
	If lstEmployees.Columns(e.Column).ListView.Sorting = SortOrder.Ascending Then
		lstEmployees.Columns(e.Column).ListView.Sorting = SortOrder.Descending
	Else
		lstEmployees.Columns(e.Column).ListView.Sorting = SortOrder.Ascending
	End If

	If Not IsNothing(cmp) Then
		' The comparer takes its direction from the list view's Sorting value, converted to the
		' reporting library's SortOrder enum.
		cmp.Order = If(lstEmployees.Sorting = SortOrder.Ascending, Microsoft.Reporting.WinForms.SortOrder.Ascending, Microsoft.Reporting.WinForms.SortOrder.Descending)
	End If

	Call lstEmployees.Sort()
	Call Colorize()
End Sub

''' <summary>
''' Supplies localized captions for the Today and Clear buttons in the calendars of the five date
''' pickers and leaves every other key unchanged.
''' </summary>
Private Sub localizeDateTimePickers(sender As Object, e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiFrom.LocalizeString, _
																				dtiDeadLine.LocalizeString, _
																				dtiUntil.LocalizeString, _
																				dtiSelectionFrom.LocalizeString, _
																				dtiSelectionTo.LocalizeString
	Select Case e.Key
		Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
			e.LocalizedValue = My.Resources.WORD_Clear
			e.Handled = True
		Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
			e.LocalizedValue = My.Resources.WORD_Today
			e.Handled = True
	End Select

End Sub

Private Sub btnAddEmployees_Click(sender As System.Object, e As System.EventArgs) Handles btnAddEmployees.Click
	Dim startDate As Nullable(Of DateTime) = Nothing
	Dim endDate As Nullable(Of DateTime) = Nothing

	' The deadline picker gives a one-day range, and visible from and until pickers override it;
	' if neither is visible, both dates stay Nothing.
	If dtiDeadLine.Visible Then
		startDate = dtiDeadLine.Value
		endDate = dtiDeadLine.Value
	End If

	If dtiFrom.Visible AndAlso dtiUntil.Visible Then
		startDate = dtiFrom.Value
		endDate = dtiUntil.Value
	End If

	' es wurde eine Organisationseinheit mit ausgebendem Teilnehmer gewählt
	Call AddEmployeeByOrgUnit(DirectCast(DirectCast(cboOrgUnits.SelectedItem, ExtendetComboboxItem).Tag, OrganisationalUnit), startDate, endDate)
	Call Colorize()
End Sub

Private Sub lstEmployees_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstEmployees.MouseClick
	Dim lv As ListView = TryCast(sender, ListView)

	If IsNothing(lv) Then Return

	' The menu appears only on a right-click over an item whose Tag is an AbsenceUser, and it is
	' rebuilt on every click. Only the remove entry carries the clicked user, and the item is
	' selected before the menu shows.
	If e.Button = System.Windows.Forms.MouseButtons.Right Then
		Dim item As ListViewItem = lv.GetItemAt(e.X, e.Y)

		If IsNothing(item) Then Return

		Dim clickedUser As AbsenceUser = TryCast(item.Tag, AbsenceUser)

		If IsNothing(clickedUser) Then Return

		Dim employeeMenu As New ContextMenu()
		Dim menuItem1 As New MenuItem(My.Resources.MSG_AddUser, _
									  AddressOf Me.employeeContextClick)
		Dim menuItem2 As New MenuItem(My.Resources.MSG_RemoveUser, _
									  AddressOf Me.employeeContextClick)

		menuItem2.Tag = clickedUser
		employeeMenu.MenuItems.Add(menuItem1)
		employeeMenu.MenuItems.Add(menuItem2)

		item.Selected = True
		employeeMenu.Show(lv, e.Location)
	End If
End Sub

''' <summary>
''' Both menu entries share this handler and are told apart by comparing their text with the
''' resource strings. Add passes the current selection to SelectEmployee; remove drops every user
''' with the clicked ID from the selected list and writes the rest back through SetUserEmployeeList.
''' </summary>
Private Sub employeeContextClick(sender As Object, e As System.EventArgs)
	Dim clickedItem As MenuItem = CType(sender, MenuItem)
	Dim userToRemove As AbsenceUser

	Select Case clickedItem.Text
		Case My.Resources.MSG_AddUser
			Call SelectEmployee(GetSelectedUsers())
		Case My.Resources.MSG_RemoveUser
			Dim employees As List(Of AbsenceUser) = GetSelectedUsers()
			userToRemove = TryCast(clickedItem.Tag, AbsenceUser)

			If Not IsNothing(userToRemove) Then
				employees.RemoveAll(Function(u) u.ID = userToRemove.ID)
			End If

			Call SetUserEmployeeList(employees)

	End Select
End Sub

End Class
