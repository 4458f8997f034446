' Collects the settings for a printed month overview (start month, month count, year, employees,
' date bar list, display options and colours) and hands them to FormMonthOverView. On load it
' fills the combo boxes from Program.UM4 and restores saved options; FormClosing writes them back,
' with checkbox states kept as a string of "1"/"0" characters whose order both methods must share.
' Employees live in lstEmployees, each item carrying its user object in Tag; printing reads those
' tags and reloads each user for the whole selected year. The month and month-count handlers keep
' the printed range inside one calendar year.
Imports DevComponents.DotNetBar.Controls
Imports EvroLor
Imports EvroLor.Utils
Imports System.Text
Imports EvroLor.Controls
Imports System.IO

Public Class FormMonthOverViewOptions
    ''' <summary>
    ''' Backing fields for the public User, UserList and StartDate properties; _datelists holds the
    ''' user-defined date lists offered in cboDatebar.
    ''' </summary>
    Private _usr As AbsenceUser = New AbsenceUser
    Private _ul As New UserManagement.UserList
    Private _startDate As Date = Nothing
    Private _datelists As New Utils.DateListCollection

#Region "Form Events"
    Private Sub FormMonthOverViewOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Items are added January first, so a combo index is always the month number minus one.
        For i As Integer = 1 To 12
            cboMonth.Items.Add(MonthName(i, False))
        Next
        cboMonth.SelectedIndex = DateTime.Now.Month - 1

        ' Only years that have calendar entries are offered; the current year is preselected when
        ' it is among them.
        For Each y As Integer In Program.UM4.GetCalendarEntriesYearsList()
            cboYear.Items.Add(y)
        Next
        cboYear.SelectedItem = Now.Year

        _datelists.AddRange(Program.UM4.GetUserDefinedDateLists)

        'Feiertragskalender vorbelegen
        Dim locRegion As Integer = 0
        ' TryParse leaves locRegion at 0 when the parameter is missing or not numeric, and the
        ' recursive search may then return Nothing.
        Integer.TryParse(Program.UM4.GetGlobalParameter("DEFAULT_EMPLOYEE_REGION"), locRegion)
        Dim defaultDL As Utils.Datelist = Program.UM4.GetHolidays.GetAllDateListsRecursive.Find(Function(dl) dl.DateListID = locRegion)


        ' Each date list becomes a ComboItem whose Value holds the Datelist itself, which btnPrint
        ' and FormClosing later cast back. The first item is selected as a fallback, and a later
        ' match overrides it, so the last matching list wins.
        For Each dl As Datelist In _datelists
            Dim ci As New DevComponents.Editors.ComboItem(dl.DateListName)
            ci.Value = dl
            cboDatebar.Items.Add(ci)
            If cboDatebar.SelectedIndex < 0 Then
                cboDatebar.SelectedIndex = 0
            End If

            ' A non-blank saved list ID takes precedence: the default-region match is not tried at
            ' all, even if no list carries that ID, leaving the first item selected.
            If Not String.IsNullOrWhiteSpace(My.Settings.UM4_Month_SelectedDateList.ToString) Then
                If dl.DateListID.ToString = My.Settings.UM4_Month_SelectedDateList.ToString Then
                    cboDatebar.SelectedItem = ci
                End If
            ElseIf defaultDL IsNot Nothing Then
                ' Matches by a case-insensitive substring of the default region's holiday list
                ' name, using the current culture.
                If dl.DateListName.ToLower(Threading.Thread.CurrentThread.CurrentCulture).Contains(defaultDL.DateListName.ToLower(Threading.Thread.CurrentThread.CurrentCulture)) Then
                    cboDatebar.SelectedItem = ci
                End If
            End If
        Next

        'Checkbox settings
        My.Settings.Reload()
        ' Each position 0 to 12 maps to one checkbox in exactly the order FormClosing writes them,
        ' so the saved string must be at least 13 characters long.
        If Not String.IsNullOrEmpty(My.Settings.UM4_Month_Checkedboxes) Then
            chkDisplayOrgUnits.Checked = My.Settings.UM4_Month_Checkedboxes(0) = "1"
            chkDisplayPersonalNumber.Checked = My.Settings.UM4_Month_Checkedboxes(1) = "1"
            chkIgnoreApplicationEntries.Checked = My.Settings.UM4_Month_Checkedboxes(2) = "1"
            chkLeaveColumn.Checked = My.Settings.UM4_Month_Checkedboxes(3) = "1"
            chkPlain.Checked = My.Settings.UM4_Month_Checkedboxes(4) = "1"
            chkPrintDatebars.Checked = My.Settings.UM4_Month_Checkedboxes(5) = "1"
            chkPrintLegend.Checked = My.Settings.UM4_Month_Checkedboxes(6) = "1"
            chkPrintProjects.Checked = My.Settings.UM4_Month_Checkedboxes(7) = "1"
            chkPrintSickness.Checked = My.Settings.UM4_Month_Checkedboxes(8) = "1"
            chkPrintSubstitutes.Checked = My.Settings.UM4_Month_Checkedboxes(9) = "1"
            chkShowHolidays.Checked = My.Settings.UM4_Month_Checkedboxes(10) = "1"
            chkRemLeaveColumn.Checked = My.Settings.UM4_Month_Checkedboxes(11) = "1"
            chkSkipUserWithoutData.Checked = My.Settings.UM4_Month_Checkedboxes(12) = "1"
        End If

        Dim intValue As Integer = 0
        ' Colours are per-user settings on the logged-in account, stored as ARGB integers;
        ' unreadable or missing values fall back to LemonChiffon and Transparent.
        If Integer.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_PrintCalendars_FreeDaysColor"), intValue) Then
            cpFreeDays.SelectedColor = Color.FromArgb(intValue)
        Else
            cpFreeDays.SelectedColor = Color.LemonChiffon
        End If

        If Integer.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_PrintCalendars_WorkDaysColor"), intValue) Then
            cpWorkDays.SelectedColor = Color.FromArgb(intValue)
        Else
            cpWorkDays.SelectedColor = Color.Transparent
        End If

        ' Cell height is editable only when grouping by org unit is off;
        ' chkDisplayOrgUnits_CheckedChanged keeps this in sync afterwards.
        numCellHeight.Enabled = Not chkDisplayOrgUnits.Checked
        numCellHeight.Value = CDec(My.Settings.UM4_Month_LineHeight)

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Me.Cursor = Cursors.WaitCursor

        Dim frm As New FormMonthOverView
        frm.CellHeight = CInt(numCellHeight.Value)
        ' Users are loaded for the entire selected year, independent of the printed month range.
        Dim startDate As Date = New Date(CInt(cboYear.SelectedItem), 1, 1)
        Dim enddate As Date = New Date(startDate.Year, 12, 31, 23, 59, 59)
        ' This local shadows the _startDate field and is derived from the combos, not from the
        ' StartDate property.
        Dim _startDate As Date = New Date(CInt(cboYear.SelectedItem), cboMonth.SelectedIndex + 1, 1) 'Calendar month has higher value then month property.
        ' The end is the last day of the final printed month. Example: March (index 2) with 3
        ' months gives month 2+1+3-1 = 5 and DaysInMonth 31, so 31 May; the month handlers keep
        ' this month at 12 or lower.
        Dim _EndDate As Date = New Date(CInt(cboYear.SelectedItem), cboMonth.SelectedIndex + 1 + CInt(numMonths.Value) - 1, Date.DaysInMonth(CInt(cboYear.SelectedItem), cboMonth.SelectedIndex + 1 + CInt(numMonths.Value) - 1))

        Dim UserList As New List(Of AbsenceUser)
        ' Every list item is printed regardless of its Checked state, and each Tag is cast to
        ' AbsenceUser and reloaded by ID with full calculation details.
        For Each lvi As ListViewItem In lstEmployees.Items
            Dim usr As AbsenceUser = Program.UM4.GetUserWithFullCalculationDetailsEx(CType(lvi.Tag, AbsenceUser).ID, startDate, enddate, True)
            UserList.Add(usr)
        Next

        ' With no employees nothing is opened, and the cursor is restored before leaving.
        If Not UserList.Any Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'Vertreter ermitteln
        Dim deputiesCalendarEntryList As CalendarEntryList = Program.UM4.GetCalendarEntriesOfDeputies(UserList, _startDate, _EndDate, True, False, False)

        'Benutzerliste aufbauen
        If chkSkipUserWithoutData.Checked Then
            ' A user is kept when one of their own entries overlaps the printed range (starts on
            ' or before its end and ends on or after its start), or when they are the deputy on an
            ' overlapping entry.
            frm.LocUserList = (From u As AbsenceUser In UserList
                Where u.ActualCalendarEntries.Any(
                        Function(ce As CalendarEntry) _
                            ce.EntryStart <= _EndDate AndAlso ce.EntryEnd >= _startDate) _
                        OrElse
                        deputiesCalendarEntryList.Any(
                        Function(ce As CalendarEntry) _
                            ce.Deputy.ID = u.ID AndAlso ce.EntryStart <= _EndDate AndAlso ce.EntryEnd >= _startDate)
                ).ToList
        Else
            frm.LocUserList = UserList
        End If
        frm.Caption = txtTitle.Text
        ' Month and EndMonth are 1-based; March with 3 months gives Month 3 and EndMonth 5.
        frm.Month = cboMonth.SelectedIndex + 1
        frm.EndMonth = cboMonth.SelectedIndex + 1 + CInt(numMonths.Value) - 1
        frm.Year = CInt(cboYear.SelectedItem)
        frm.PrintLegend = chkPrintLegend.Checked
        frm.IgnoreApplications = chkIgnoreApplicationEntries.Checked
        frm.GroupByOrgUnit = chkDisplayOrgUnits.Checked
        frm.ShowHolidays = chkShowHolidays.Checked
        frm.PrintProjects = chkPrintProjects.Checked
        frm.PrintSickness = chkPrintSickness.Checked
        frm.StartLeaveColumn = chkLeaveColumn.Checked
        frm.EndLeaveColumn = chkRemLeaveColumn.Checked
        ' The date list is only passed when date bars are printed and one is selected in
        ' cboDatebar. With no user-defined date list, none is printed.
        If chkPrintDatebars.Checked AndAlso cboDatebar.SelectedItem IsNot Nothing Then
            frm.PrintDateBars = True
            frm.Datelist = CType(CType(cboDatebar.SelectedItem, DevComponents.Editors.ComboItem).Value, Datelist)
        Else
            frm.PrintDateBars = False
        End If
        frm.PrintSubstitutes = chkPrintSubstitutes.Checked
        frm.Plain = chkPlain.Checked
        frm.DisplayPersonalNumber = chkDisplayPersonalNumber.Checked
        frm.FreeDaysColor = cpFreeDays.SelectedColor
        frm.WorkDaysColor = cpWorkDays.SelectedColor

        ' The wait cursor stays on until DialogDarstellen returns.
        frm.DialogDarstellen()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "lstEmployee"
    Public Property User As AbsenceUser
        Get
            Return _usr
        End Get
        Set(value As AbsenceUser)
            _usr = value
        End Set
    End Property

    Public Property UserList As UserManagement.UserList
        Get
            Return _ul
        End Get
        Set(value As UserManagement.UserList)
            _ul = value
        End Set
    End Property

    ''' <summary>
    ''' The print path does not read this property; it computes its own start date from the combo
    ''' boxes.
    ''' </summary>
    Public Property StartDate As Date
        Get
            Return _startDate
        End Get
        Set(value As Date)
            _startDate = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the held user list and merges it into the visible list.
    ''' </summary>
    Private Sub AddSelectedUser(ul As UserManagement.UserList)
        _ul = ul
        RefreshUserList()
    End Sub

    ''' <summary>
    ''' With a non-empty list, a user is added only if FindItemWithText, searching item and subitem
    ''' text from index 0, finds nothing for first and last name joined by a space; an empty list
    ''' takes every user. New rows are checked and use the columns first name, surname, org unit.
    ''' </summary>
    Private Sub RefreshUserList()
        If lstEmployees.Items.Count > 0 Then
            For Each usr As UserManagement.User In _ul
                If lstEmployees.FindItemWithText(String.Concat(usr.FirstName, " ", usr.SurName), True, 0) Is Nothing Then
                    Dim tmpLvi As ListViewItem = New ListViewItem(usr.FirstName)
                    tmpLvi.Tag = usr
                    tmpLvi.SubItems.Add(usr.SurName)
                    tmpLvi.SubItems.Add(usr.OrgUnit.Name)

                    tmpLvi.Checked = True
                    lstEmployees.Items.Add(tmpLvi)
                End If
            Next
        Else
            For Each usr As UserManagement.User In _ul
                Dim tmpLvi As ListViewItem = New ListViewItem(usr.FirstName)
                tmpLvi.Tag = usr
                tmpLvi.SubItems.Add(usr.SurName)
                tmpLvi.SubItems.Add(usr.OrgUnit.Name)
                tmpLvi.Checked = True
                lstEmployees.Items.Add(tmpLvi)
            Next
        End If

        Colorize()
    End Sub

    ''' <summary>
    ''' Clicking a column cycles None to Ascending, then alternates Ascending and Descending;
    ''' assigning the comparer re-sorts, so row shading is reapplied to the new order.
    ''' </summary>
    Private Sub lstEmployees_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstEmployees.ColumnClick
        Select Case lstEmployees.Sorting
            Case Windows.Forms.SortOrder.None
                lstEmployees.Sorting = Windows.Forms.SortOrder.Ascending
            Case Windows.Forms.SortOrder.Ascending
                lstEmployees.Sorting = Windows.Forms.SortOrder.Descending
            Case Windows.Forms.SortOrder.Descending
                lstEmployees.Sorting = Windows.Forms.SortOrder.Ascending
        End Select
        lstEmployees.ListViewItemSorter = New ListViewItemComparer(e.Column, lstEmployees.Sorting)

        Colorize()
    End Sub

    ''' <summary>
    ''' Shades every second row light yellow and copies the row colour onto each subitem so whole
    ''' rows match.
    ''' </summary>
    Private Sub Colorize()
        Dim rowAlternation As Boolean = False
        For Each itm As ListViewItem In lstEmployees.Items
            If rowAlternation Then
                itm.BackColor = Color.FromArgb(255, 255, 192)
            Else
                itm.BackColor = Color.White
            End If
            For i As Integer = 0 To itm.SubItems.Count - 1
                itm.SubItems(i).BackColor = itm.BackColor
            Next
            ' Xor True flips the flag each row.
            rowAlternation = rowAlternation Xor True 'Eleganter als reines = "not".
        Next
    End Sub
#End Region

#Region "Close"
    ''' <summary>
    ''' Close raises FormClosing, so options are saved before the form is disposed.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
#End Region

#Region "Ausgewählten Benutzer entfernen"
    ''' <summary>
    ''' Removes only the first selected item.
    ''' </summary>
    Private Sub btnDeleteSelectedUser_Click(sender As Object, e As EventArgs)
        If lstEmployees.SelectedItems.Count > 0 Then
            lstEmployees.SelectedItems(0).Remove()
        End If
    End Sub
#End Region

#Region "Save-/OpenEmployeeList"
    ''' <summary>
    ''' IDs are written comma-separated with a trailing comma, e.g. "12,34,"; cancelling the dialog
    ''' writes nothing.
    ''' </summary>
    Private Sub SaveEmployeeList()
        Dim ids As New StringBuilder

        For Each lvi As ListViewItem In lstEmployees.Items
            ids.Append(CType(lvi.Tag, AbsenceUser).ID).Append(",")
        Next

        Using sfd As New SaveFileDialog
            sfd.Filter = "CSV File (*.csv)|*.csv"
            sfd.DefaultExt = "csv"
            If sfd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            File.WriteAllText(sfd.FileName, ids.ToString)
        End Using
    End Sub

    Private Sub OpenEmployeeList()
        Dim ids As String = String.Empty

        Dim ul As UserManagement.UserList
        Try
            'Benutzer aus Datei lesen
            Using ofd As New OpenFileDialog
                ofd.Filter = "CSV File (*.csv)|*.csv"
                ofd.DefaultExt = "csv"
                If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                ids = File.ReadAllText(ofd.FileName)
            End Using

            'Benutzer suchen
            ul = New UserManagement.UserList
            ' Blank pieces are skipped, which absorbs the trailing comma SaveEmployeeList writes;
            ' a non-numeric piece or failed lookup jumps to the catch before the list is cleared,
            ' leaving the current employees in place.
            For Each usrid As ULong In From substr As String In ids.Split(","c) Where Not String.IsNullOrWhiteSpace(substr) Select ULong.Parse(substr)
                ul.Add(Program.UM4.GetUser(usrid, False, False, True, False))
            Next

            'Benutzer anzeigen
            lstEmployees.Items.Clear()

            ' Rows get image 1 for female users and image 0 otherwise; unlike RefreshUserList they
            ' are not checked.
            For Each usr As AbsenceUser In ul
                Dim tmpLvi As ListViewItem = New ListViewItem(usr.FirstName)
                tmpLvi.Tag = usr
                tmpLvi.SubItems.Add(usr.SurName)
                tmpLvi.SubItems.Add(usr.OrgUnit.Name)
                Select Case usr.Gender
                    Case UserManagement.Gender.Female
                        tmpLvi.ImageIndex = 1
                    Case Else
                        tmpLvi.ImageIndex = 0
                End Select
                lstEmployees.Items.Add(tmpLvi)
            Next
        Catch ex As Exception
            ' Any failure while reading, parsing or loading users ends here with one generic
            ' message.
            MessageBox.Show("Wrong .csv file", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Colorize()
    End Sub

    ''' <summary>
    ''' The handler is attached before the modal dialog opens, so users confirmed in it reach
    ''' AddUserToEmployeeList through the Saved event.
    ''' </summary>
    Private Sub SelectEmployee()
        Dim ss As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)

        AddHandler ss.Saved, AddressOf AddUserToEmployeeList
        ss.ShowDialog()
    End Sub

    ''' <summary>
    ''' A null list returns without recolouring. Rows here put the personal number in the third
    ''' column, before the org unit.
    ''' </summary>
    Private Sub AddUserToEmployeeList(users As Generic.List(Of Utils.AbsenceUser))
        Dim userAreadyinList As Boolean

        If users Is Nothing Then
            Exit Sub
        End If

        If users.Count > 0 Then
            For Each user As Utils.AbsenceUser In users
                Dim tmpLvi As ListViewItem = New ListViewItem(user.FirstName)
                tmpLvi.Tag = user
                tmpLvi.SubItems.Add(user.SurName)
                tmpLvi.SubItems.Add(user.PersonalNumber)
                tmpLvi.SubItems.Add(user.OrgUnit.Name)
                Select Case user.Gender
                    Case UserManagement.Gender.Female
                        tmpLvi.ImageIndex = 1
                    Case Else
                        tmpLvi.ImageIndex = 0
                End Select

                'Check der Doppelten
                userAreadyinList = False
                ' Duplicates are detected by user ID against the current list, including users
                ' added earlier in this same call.
                For Each lvi As ListViewItem In lstEmployees.Items
                    If CType(lvi.Tag, AbsenceUser).ID = user.ID Then
                        userAreadyinList = True
                        Exit For
                    End If
                Next

                'Und nur zufügen wenn noch nicht. Keine doppelten Monatsübersichten.
                If Not userAreadyinList Then
                    lstEmployees.Items.Add(tmpLvi)
                End If
            Next
        End If

        Colorize()
    End Sub

    Private Sub btnSaveEmployeeList_Click(sender As Object, e As EventArgs) Handles btnSaveEmployeeList.Click
        SaveEmployeeList()
    End Sub

    Private Sub btnOpenEmployeeList_Click(sender As Object, e As EventArgs) Handles btnOpenEmployeeList.Click
        OpenEmployeeList()
    End Sub
#End Region

#Region "Add-/DeleteUser"
    Private Sub btnAddUser_Click(sender As Object, e As EventArgs) Handles btnAddUser.Click
        SelectEmployee()
    End Sub

    Private Sub btnDeleteUser_Click(sender As Object, e As EventArgs) Handles btnDeleteUser.Click
        ' Selected items are copied first because removing them while enumerating SelectedItems
        ' would change that collection.
        Dim lviList As New List(Of ListViewItem)

        For Each lvi As ListViewItem In lstEmployees.SelectedItems
            lviList.Add(lvi)
        Next

        If lstEmployees.SelectedItems.Count > 0 Then
            For Each lvi As ListViewItem In lviList
                lstEmployees.Items.Remove(lvi)
            Next
        End If
    End Sub
#End Region

    Private Sub FormMonthOverViewOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim checkboxes As New StringBuilder

        ' IIf returns 1 or 0 as Object, so each Append adds one character; the order must match
        ' the indices read in the Load handler.
        With checkboxes
            .Append(IIf(chkDisplayOrgUnits.Checked, 1, 0))
            .Append(IIf(chkDisplayPersonalNumber.Checked, 1, 0))
            .Append(IIf(chkIgnoreApplicationEntries.Checked, 1, 0))
            .Append(IIf(chkLeaveColumn.Checked, 1, 0))
            .Append(IIf(chkPlain.Checked, 1, 0))
            .Append(IIf(chkPrintDatebars.Checked, 1, 0))
            .Append(IIf(chkPrintLegend.Checked, 1, 0))
            .Append(IIf(chkPrintProjects.Checked, 1, 0))
            .Append(IIf(chkPrintSickness.Checked, 1, 0))
            .Append(IIf(chkPrintSubstitutes.Checked, 1, 0))
            .Append(IIf(chkShowHolidays.Checked, 1, 0))
            .Append(IIf(chkRemLeaveColumn.Checked, 1, 0))
            .Append(IIf(chkSkipUserWithoutData.Checked, 1, 0))
        End With

        ' The date list ID is only stored when a list is selected; otherwise the previously saved
        ' ID is kept.
        If (Not cboDatebar.SelectedItem Is Nothing) AndAlso (Not CType(cboDatebar.SelectedItem, DevComponents.Editors.ComboItem).Value Is Nothing) Then
            My.Settings.UM4_Month_SelectedDateList = CType(CType(cboDatebar.SelectedItem, DevComponents.Editors.ComboItem).Value, Datelist).DateListID.ToString
        End If
        My.Settings.UM4_Month_Checkedboxes = checkboxes.ToString
        My.Settings.UM4_Month_LineHeight = CInt(numCellHeight.Value)
        My.Settings.Save()

        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_PrintCalendars_FreeDaysColor", cpFreeDays.SelectedColor.ToArgb.ToString)
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_PrintCalendars_WorkDaysColor", cpWorkDays.SelectedColor.ToArgb.ToString)
    End Sub

    Private Sub chkDisplayOrgUnits_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayOrgUnits.CheckedChanged
        numCellHeight.Enabled = Not chkDisplayOrgUnits.Checked
    End Sub

    Private Sub numMonths_ValueChanged(sender As Object, e As EventArgs) Handles numMonths.ValueChanged
        ' Caps the start month so start index plus month count stays within 12. Example: 4 months
        ' gives a maximum index of 8, September, covering September to December.
        Dim monthOutOfRangeIndex As Integer = 12 - CInt(numMonths.Value)

        If cboMonth.SelectedIndex > monthOutOfRangeIndex Then
            cboMonth.SelectedIndex = monthOutOfRangeIndex
        End If
    End Sub

    Private Sub cboMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMonth.SelectedIndexChanged
        ' The reverse check: November (index 10) with 5 months sets the count to 12 - 10 = 2, so
        ' the range ends in December.
        If cboMonth.SelectedIndex > 12 - numMonths.Value Then
            numMonths.Value = 12 - (CInt(cboMonth.SelectedIndex))
        End If
    End Sub
End Class
