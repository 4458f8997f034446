' Shows, for a date range, which users are absent and which are present, by splitting per-user day
' information into two list views that can be sorted, printed and refiltered. On the first load it
' takes the user manager's list and keeps only users whose entry-to-retirement span overlaps the
' range. Later loads reuse the last chosen set. The checkboxes, the date pickers and the
' user-selection dialog all lead into AddUserToEmployeeList, which rebuilds both lists. Calendar
' view queries the UserList property instead of the current selection, so the caller supplies that
' list along with StartDate and EndDate.
Imports DevComponents.DotNetBar
Imports EvroLor
Imports EvroLor.Utils
Imports EvroLor.Controls
Imports EvroLor.AbsenceManagement

Public Class FormAvailability

    Private _selectedDate As Date
    Private _startDate As Date
    Private _endDate As Date
    ''' <summary>
    ''' Users supplied by the caller through UserList; calendar view queries these instead of the
    ''' current selection.
    ''' </summary>
    Private _ulist As List(Of AbsenceUser)
    ''' <summary>
    ''' Users shown last outside calendar view; reused whenever a checkbox or date changes.
    ''' </summary>
    Private _selectedUlist As IEnumerable(Of AbsenceUser)
    ''' <summary>
    ''' Stays True until the first Load completes, which makes Load read users fresh and makes both
    ''' date picker handlers ignore the values Load assigns.
    ''' </summary>
    Private _firstLoad As Boolean = True

    Private Sub FormAvailability_Load(sender As Object, e As EventArgs) Handles Me.Load

        If _firstLoad Then
            Dim ulist = Program.UM4.GetUserList(1)
            ' An unset Date equals Nothing (Date.MinValue), so the overlap filter runs only when
            ' the caller set both ends of the range.
            If _startDate <> Nothing AndAlso _endDate <> Nothing Then
                ulist = ulist.FindAll(Function(u) IsOverlapping(u.EntryDate, u.RetirementDate, _startDate, _endDate) = True)
            End If
            AddUserToEmployeeList(ulist)
        Else
            AddUserToEmployeeList(_selectedUlist)
        End If

        ' These assignments raise ValueChanged, but _firstLoad is still True, so the handlers
        ' return without a second rebuild.
        dtiFrom.Value = _startDate
        dtiUntil.Value = _endDate

        txtOrgUnit.Text = Program.UM4.GetOrganisationName

        ctAvailability.SelectedTab = tiAway

        _firstLoad = False

    End Sub


    Public Property SelectedDate() As Date
        Get
            Return _selectedDate
        End Get
        Set(ByVal value As Date)
            _selectedDate = value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            _startDate = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
        End Set
    End Property

    Public Property UserList() As List(Of AbsenceUser)
        Get
            Return _ulist
        End Get
        Set(ByVal value As List(Of AbsenceUser))
            _ulist = value
        End Set
    End Property

    Private Sub btnSelectOrgUnit_Click(sender As Object, e As EventArgs) Handles btnSelectOrgUnit.Click
        SelectEmployee()
    End Sub

    Private Sub SelectEmployee()
        ' The dialog's Saved event passes its chosen users straight to AddUserToEmployeeList, so
        ' saving there rebuilds both lists and, outside calendar view, replaces _selectedUlist.
        Dim fauu As New FormEvrolorUserSelection(Program.UM4, FormEvrolorUserSelection.modes.standard)
        AddHandler fauu.Saved, AddressOf AddUserToEmployeeList
        fauu.ShowDialog()
        fauu.Dispose()
    End Sub

    ''' <summary>
    ''' Both ends are inclusive, so ranges that only touch still overlap: range 1–10 against test
    ''' 10–20 fails both checks (10 &lt; 10 and 1 &gt; 20 are false) and returns True.
    ''' </summary>
    Private Function IsOverlapping(ByVal rangeStart As Date, ByVal rangeEnd As Date, _
    ByVal testStart As Date, ByVal testEnd As Date) As Boolean

        If rangeEnd < testStart Then
            Return False
        ElseIf rangeStart > testEnd Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Queries availability for the range and filter flags, then numbers each entry and routes it
    ''' to the away or present list. A Nothing argument leaves both lists and the org unit text
    ''' untouched.
    ''' </summary>
    Private Sub AddUserToEmployeeList(users As IEnumerable(Of AbsenceUser))
        If users Is Nothing Then
            Exit Sub
        End If


        ' The org unit box shows the first user's unit and assumes a single-unit selection.
        If users.Any Then
            txtOrgUnit.Text = users(0).OrgUnit.Name
        End If

        lstAway.Items.Clear()
        lstPresent.Items.Clear()
        Dim infoList As UserDayInformationList
        Dim lvi As ListViewItem
        Dim cntListEntriesAway As Integer = 0

        ' In calendar view the query ignores the users argument and uses _ulist, and
        ' _selectedUlist keeps its earlier value; otherwise the passed users become the new
        ' selection.
        If chkCalendarView.Checked = True Then
            infoList = Program.UM4.GetUserAvailability(_ulist, _startDate, _endDate, _
                                                       chkShowRequestedEntries.Checked, _
                                                       chkVacationAndIllnessOnly.Checked)
        Else
            infoList = Program.UM4.GetUserAvailability(users, _startDate, _endDate, _
                                                       chkShowRequestedEntries.Checked, _
                                                       chkVacationAndIllnessOnly.Checked)
            _selectedUlist = users
        End If

        ' An empty users argument leaves both lists empty, even in calendar view where infoList
        ' came from _ulist.
        If users.Count > 0 Then


            For Each entr As UserDayInformation In infoList

                ' With the vacation-and-illness filter on, entries without a calendar entry are
                ' skipped and do not use up a number.
                If Me.chkVacationAndIllnessOnly.Checked = True AndAlso entr.CalEntry Is Nothing Then
                    Continue For
                End If

                ' One counter serves both lists, so the numbers within each list have gaps: if the
                ' first three entries go away, present, away, the away list shows 001 and 003.
                cntListEntriesAway = cntListEntriesAway + 1
                ' PadLeft only widens, so 7 becomes "007" and 1000 stays "1000".
                lvi = New ListViewItem(cntListEntriesAway.ToString.PadLeft(3, "0"c))
                With entr
                    lvi.SubItems.Add(.User.PersonalNumber)
                    lvi.SubItems.Add(.User.OrgUnit.Name)
                    lvi.SubItems.Add(.User.UserFullName)
                    lvi.SubItems.Add(.Reason)
                    lvi.SubItems.Add(.InfoStartDate.ToShortDateString)
                    lvi.SubItems.Add(.InfoEndDate.ToShortDateString)
                    ' IsAbsent alone decides which tab an entry lands on.
                    If entr.IsAbsent = True Then
                        lstAway.Items.Add(lvi)
                    Else
                        lstPresent.Items.Add(lvi)
                    End If
                End With

            Next

        End If

    End Sub


    ''' <summary>
    ''' Switching view reloads from the matching source. The org unit box is disabled in calendar
    ''' view because that view is not tied to the selection.
    ''' </summary>
    Private Sub chkCalendarView_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalendarView.CheckedChanged
        If chkCalendarView.Checked Then
            AddUserToEmployeeList(_ulist)
            txtOrgUnit.Enabled = False
        Else
            AddUserToEmployeeList(_selectedUlist)
            txtOrgUnit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler and the vacation-and-illness handler re-query the active source so that the
    ''' flags passed to GetUserAvailability take effect.
    ''' </summary>
    Private Sub chkShowRequestedEntries_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowRequestedEntries.CheckedChanged
        If chkCalendarView.Checked Then
            AddUserToEmployeeList(_ulist)
        Else
            AddUserToEmployeeList(_selectedUlist)
        End If
    End Sub

    Private Sub chkVacationAndIllnessOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkVacationAndIllnessOnly.CheckedChanged
        If chkCalendarView.Checked Then
            AddUserToEmployeeList(_ulist)
        Else
            AddUserToEmployeeList(_selectedUlist)
        End If
    End Sub

    ''' <summary>
    ''' Keeps From at or before Until. Setting dtiFrom fires its own handler, which updates
    ''' _startDate and reloads, so this path rebuilds the lists twice.
    ''' </summary>
    Private Sub dtiUntil_ValueChanged(sender As Object, e As EventArgs) Handles dtiUntil.ValueChanged
        If _firstLoad = True Then Return

        _endDate = dtiUntil.Value

        If dtiUntil.Value < dtiFrom.Value Then
            dtiFrom.Value = dtiUntil.Value

        End If

        If chkCalendarView.Checked Then
            AddUserToEmployeeList(_ulist)
        Else
            AddUserToEmployeeList(_selectedUlist)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the Until handler: if From moves past Until, Until follows, and its handler also
    ''' reloads.
    ''' </summary>
    Private Sub dtiFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtiFrom.ValueChanged
        If _firstLoad = True Then Return

        _startDate = dtiFrom.Value

        If dtiUntil.Value < dtiFrom.Value Then
            dtiUntil.Value = dtiFrom.Value
        End If

        If chkCalendarView.Checked Then
            AddUserToEmployeeList(_ulist)
        Else
            AddUserToEmployeeList(_selectedUlist)
        End If

    End Sub

    ''' <summary>
    ''' Prints only the list on the visible tab. The period comes from the pickers, which match
    ''' _startDate and _endDate once the first load is done.
    ''' </summary>
    Private Sub btnPrintCurrentPage_Click(sender As Object, e As EventArgs) Handles btnPrintCurrentPage.Click
        Dim fvr As New FormReportViewer
        fvr.ReportResource = "Urlaubsmanager4.Availability.rdlc"

        If tiAway.IsSelected Then
            fvr.LSTVAway = Me.lstAway
        ElseIf tiPresent.IsSelected Then
            fvr.LSTVPresent = Me.lstPresent
        End If

        fvr.StartDate = dtiFrom.Value
        fvr.EndDate = dtiUntil.Value
        fvr.ShowDialog()
        fvr.Dispose()
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Passes both lists to the combined report layout.
    ''' </summary>
    Private Sub btnPrintAll_Click(sender As Object, e As EventArgs) Handles btnPrintAll.Click

        Dim fvr As New FormReportViewer()
        fvr.ReportResource = "Urlaubsmanager4.AvailabilityAll.rdlc"
        fvr.LSTVAway = Me.lstAway
        fvr.LSTVPresent = Me.lstPresent
        fvr.StartDate = dtiFrom.Value
        fvr.EndDate = dtiUntil.Value
        fvr.ShowDialog()
        fvr.Dispose()
        Application.DoEvents()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Each assignment fires its ValueChanged handler, so the lists are rebuilt for the one-day
    ''' range of today.
    ''' </summary>
    Private Sub btnToday_Click(sender As Object, e As EventArgs) Handles btnToday.Click
        dtiFrom.Value = Now.Date
        dtiUntil.Value = Now.Date
    End Sub

    ''' <summary>
    ''' Sorting cycles None, Ascending, Descending, Ascending and never returns to None. A new
    ''' comparer bound to the clicked column is installed each time.
    ''' </summary>
    Private Sub lstAway_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstAway.ColumnClick

        Select Case lstAway.Sorting
            Case Windows.Forms.SortOrder.None
                lstAway.Sorting = Windows.Forms.SortOrder.Ascending
            Case Windows.Forms.SortOrder.Ascending
                lstAway.Sorting = Windows.Forms.SortOrder.Descending
            Case Windows.Forms.SortOrder.Descending
                lstAway.Sorting = Windows.Forms.SortOrder.Ascending
        End Select

        lstAway.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstAway.Sorting)

    End Sub

    Private Sub lstPresent_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstPresent.ColumnClick

        Select Case lstPresent.Sorting
            Case Windows.Forms.SortOrder.None
                lstPresent.Sorting = Windows.Forms.SortOrder.Ascending
            Case Windows.Forms.SortOrder.Ascending
                lstPresent.Sorting = Windows.Forms.SortOrder.Descending
            Case Windows.Forms.SortOrder.Descending
                lstPresent.Sorting = Windows.Forms.SortOrder.Ascending
        End Select

        lstPresent.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstPresent.Sorting)

    End Sub

    ''' <summary>
    ''' Right-click opens the tab's popup menu at the cursor's screen position, not at the click
    ''' point within the list.
    ''' </summary>
    Private Sub lstAway_MouseClick(sender As Object, e As MouseEventArgs) Handles lstAway.MouseClick
        If e.Button = MouseButtons.Right Then

            biAway.PopupLocation = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
            biAway.PopupMenu(biAway.PopupLocation)

        End If
    End Sub

    Private Sub lstPresent_MouseClick(sender As Object, e As MouseEventArgs) Handles lstPresent.MouseClick
        If e.Button = MouseButtons.Right Then

            biPresent.PopupLocation = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
            biPresent.PopupMenu(biPresent.PopupLocation)

        End If
    End Sub

    Private Sub btnPrintAway_Click(sender As Object, e As EventArgs) Handles btnPrintAway.Click

        Dim fvr As New FormReportViewer()
        fvr.ReportResource = "Urlaubsmanager4.Availability.rdlc"
        fvr.LSTVAway = Me.lstAway
        fvr.StartDate = dtiFrom.Value
        fvr.EndDate = dtiUntil.Value
        fvr.ShowDialog()
        fvr.Dispose()
        Application.DoEvents()

    End Sub

    Private Sub btnPrintPresent_Click(sender As Object, e As EventArgs) Handles btnPrintPresent.Click

        Dim fvr As New FormReportViewer()
        fvr.ReportResource = "Urlaubsmanager4.Availability.rdlc"
        fvr.LSTVPresent = Me.lstPresent
        fvr.StartDate = dtiFrom.Value
        fvr.EndDate = dtiUntil.Value
        fvr.ShowDialog()
        fvr.Dispose()
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Any selection is cleared at once, so rows never stay highlighted.
    ''' </summary>
    Private Sub lstAway_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAway.SelectedIndexChanged
        lstAway.SelectedItems.Clear()
    End Sub

    Private Sub lstPresent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPresent.SelectedIndexChanged
        lstPresent.SelectedItems.Clear()
    End Sub


    ''' <summary>
    ''' Replaces the Clear and Today button captions of both pickers' calendars with the
    ''' application's resource strings. Other keys keep the library's default text.
    ''' </summary>
    Private Sub localizeDateTimePickers(sender As Object, e As LocalizeEventArgs) Handles dtiFrom.LocalizeString, dtiUntil.LocalizeString
        Select Case e.Key
            Case LocalizationKeys.MonthCalendarClearButtonText 'When MonthCalendar.ClearButtonVisible is true you can change the default localized text for Clear button if needed.
                e.LocalizedValue = My.Resources.WORD_Clear
                e.Handled = True

            Case LocalizationKeys.MonthCalendarTodayButtonText 'When MonthCalendar.TodayButtonVisible is true you can be change the default localized text used for Today button if needed.
                e.LocalizedValue = My.Resources.WORD_Today
                e.Handled = True
        End Select
    End Sub

    'added compare to allow for date compares
    Private Class mixedListViewItemComparer
        Implements IComparer
        ''' <summary>
        ''' Index of the subitem to compare. The column passed to the constructor must exist on
        ''' every row.
        ''' </summary>
        Private column As Integer
        Private order As System.Windows.Forms.SortOrder
        Public Sub New()
            column = 0
            order = Windows.Forms.SortOrder.Ascending
        End Sub
        Public Sub New(ByVal column As Integer, ByVal order As System.Windows.Forms.SortOrder)
            Me.column = column
            Me.order = order
        End Sub
        ''' <summary>
        ''' When both cells parse as dates they are ordered chronologically, so the start and end
        ''' columns sort by date and not by text. If only one cell parses, both are compared as
        ''' strings.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
         Implements System.Collections.IComparer.Compare

            Dim returnVal As Integer = 0
            If IsDate(CType(x, ListViewItem).SubItems(column).Text) AndAlso _
               IsDate(CType(y, ListViewItem).SubItems(column).Text) Then
                Dim x1 As DateTime = DateTime.Parse(CType(x, ListViewItem).SubItems(column).Text)
                Dim y1 As DateTime = DateTime.Parse(CType(y, ListViewItem).SubItems(column).Text)
                returnVal = DateTime.Compare(x1, y1)
            Else
                returnVal = [String].Compare( _
                 CType(x, ListViewItem).SubItems(column).Text, _
                 CType(y, ListViewItem).SubItems(column).Text)
            End If

            ' Descending order is produced by negating the ascending result.
            If order = Windows.Forms.SortOrder.Descending Then
                returnVal = returnVal * -1
            End If
            Return returnVal
        End Function
    End Class

End Class
