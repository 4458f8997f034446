' Shows one user's overtime for a single year: a four-row summary (carry-over from earlier years,
' overtime made, overtime taken, total) and three lists that sort approved entries into made,
' taken and manual entries. On load the year box is filled and a year is picked. The user is then
' reloaded with calculation details, edit controls are hidden when editing is not allowed, and the
' summary and lists are built. Changing the year reruns both the summary and the lists. Deletes
' and saves from the manual-entry dialog reload only the lists. The User property must be set
' before the form loads, because loading reads the user's ID.
Imports EvroLor.UserManagement
Imports EvroLor.Utils

Public Class FormOvertimeDetails
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Row indices in lstYearOverView; they must match the order in which BuildYearOverViewListView
    ''' adds the rows, since UpdateYearOverView writes to rows by these numbers. Rows 1 to 3 also
    ''' use their index as ImageIndex.
    ''' </summary>
    Private Const ITEM_PREVYEARS As Integer = 0
    Private Const ITEM_OVERTIMEMADE As Integer = 1
    Private Const ITEM_OVERTIMETAKEN As Integer = 2
    Private Const ITEM_OVERTIMESUM As Integer = 3

    ''' <summary>
    ''' Subitem column that holds the hours text in every summary row; column 0 is the row caption.
    ''' </summary>
    Private Const COL_HOUR As Integer = 1

    ''' <summary>
    ''' Set from outside through User, then replaced in Load by the copy that has full calculation
    ''' details for the chosen year.
    ''' </summary>
    Private _user As AbsenceUser
    ''' <summary>
    ''' Holds the entries from the last InitListViews fetch; every list item's Tag points to one of
    ''' these entries.
    ''' </summary>
    Private _CalEntryList As New CalendarEntryList
    ''' <summary>
    ''' True only while Load picks the first year, so cboJahr_SelectedIndexChanged does not refresh
    ''' before the summary rows exist.
    ''' </summary>
    Private _inInitialYearSelect As Boolean = False


    ''' <summary>
    ''' IComparer, der Datumswerte mit Uhrzeit als Datum und alles andere als Text sortiert
    ''' </summary>
    ''' <remarks></remarks>
    Private Class mixedListViewItemComparer
        Implements IComparer

        ''' <summary>
        ''' Index of the subitem compared; 0 is the item's own text, which holds the signed hours.
        ''' </summary>
        Private column As Integer
        Private order As SortOrder

        Public Sub New()
            column = 0
            order = SortOrder.Ascending
        End Sub 'New

        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            Me.column = column
            Me.order = order
        End Sub 'New

        ''' <summary>
        ''' Compares two ListViewItems on one column. When both texts parse as dates, they are
        ''' compared as DateTime; otherwise they are compared as strings. The sign is flipped for
        ''' descending order.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim result As Integer
            ' Both sides must parse as dates; if only one does, the pair falls back to text
            ' comparison.
            If IsDate(CType(x, ListViewItem).SubItems(column).Text) AndAlso _
            IsDate(CType(y, ListViewItem).SubItems(column).Text) Then
                Dim dtX As DateTime = DateTime.Parse(CType(x, ListViewItem).SubItems(column).Text)
                Dim dtY As DateTime = DateTime.Parse(CType(y, ListViewItem).SubItems(column).Text)
                result = DateTime.Compare(dtX, dtY)
            Else
                ' Text comparison is character-wise, so hour values such as "+10" and "+2" sort
                ' with "+10" first in ascending order.
                result = [String].Compare(CType(x, ListViewItem).SubItems(column).Text, _
                       CType(y, ListViewItem).SubItems(column).Text)
            End If
            ' Descending is done by negating the ascending result, so equal items stay equal (0).
            If order = SortOrder.Descending Then
                result *= -1
            End If
            Return result
        End Function
    End Class 'mixedListViewItemComparer

    ''' <summary>
    ''' Fills the year box, selects a year, reloads the user for that year, applies permissions,
    ''' then builds and fills the summary and lists. The summary rows must be added before
    ''' UpdateYearOverView, because it indexes them.
    ''' </summary>
    Private Sub FormOvertimeDetails_Load(sender As Object, e As EventArgs) Handles Me.Load

        'als initial das Jahr auswählen, das in der main als ausgewählt angezeigt wird...
        _inInitialYearSelect = True

        ' Only years for which the user has data are offered; the selection below can only land on
        ' one of these.
        For Each Jahr As Integer In Program.UM4.GetUsersYearsList(_user, False)
            cboJahr.Items.Add(Jahr)
        Next

        ' SelectedYear is 0 (Nothing) when the caller set no year, which skips straight to the
        ' fallback.
        Dim CboSelected As Boolean = False
        If Me.SelectedYear <> Nothing Then
            For i As Integer = 0 To cboJahr.Items.Count - 1
                If CInt(cboJahr.Items(i)) = Me.SelectedYear Then
                    cboJahr.SelectedIndex = i
                    CboSelected = True
                    Exit For
                End If
            Next
        End If

        ' Fallback to the current calendar year when no requested year was found in the list; if
        ' the current year is also missing, no item is selected.
        If Not CboSelected Then
            For i As Integer = 0 To cboJahr.Items.Count - 1
                If CInt(cboJahr.Items(i)) = Date.Now.Year Then
                    cboJahr.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' Handler events resume from here; later changes to the combo box refresh the summary and
        ' lists.
        _inInitialYearSelect = False

        ' The range covers the whole selected year, from 1 January 00:00:00 to 31 December
        ' 23:59:59. The same bounds are rebuilt in UpdateYearOverView, InitListViews and
        ' btnRefresh_Click.
        Dim DateStart = New DateTime(cboJahr.SelectedItem, 1, 1)
        Dim DateEnd = New DateTime(cboJahr.SelectedItem, 12, 31, 23, 59, 59)
        ' Reloads the user by ID for that range, so the instance passed in through User is
        ' discarded here.
        _user = Program.UM4.GetUserWithFullCalculationDetailsEx(_user.ID, DateStart, DateEnd, False)

        'Wenn der angemeldete User keine Berechtigung hat Stunden zu editieren...
        If Not MayEditOvertime() Then
            ' Hides every edit, remove, add and properties button; double-click and right-click
            ' menus are gated separately by MayEditOvertime.
            btnOvertimeTakenEdit.Visible = False
            btnOverTimeTakenProperties.Visible = False
            btnOvertimeTakenRemove.Visible = False
            btnOverTimeMadeEdit.Visible = False
            btnOverTimeMadeProperties.Visible = False
            btnOverTimeMadeRemove.Visible = False
            btnManProperties.Visible = False
            btnManualAddOvertime.Visible = False
            btnManualEntryEdit.Visible = False
            btnManualEntryRemove.Visible = False
        End If


        ' Order matters: rows are created with 0.00, then filled, then the entry lists are loaded.
        Me.BuildYearOverViewListView()
        Me.UpdateYearOverView()
        Me.InitListViews()
        ' Every column except the last is sized to its header plus 5 pixels of padding; the last
        ' one gets header size only.
        For i As Integer = 0 To lstOvertimeMade.Columns.Count - 2
            lstOvertimeMade.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstOvertimeMade.Columns(i).Width += 5
        Next
        lstOvertimeMade.AutoResizeColumn(lstOvertimeMade.Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)

        For i As Integer = 0 To lstOvertimeTaken.Columns.Count - 2
            lstOvertimeTaken.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstOvertimeTaken.Columns(i).Width += 5
        Next
        lstOvertimeTaken.AutoResizeColumn(lstOvertimeTaken.Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)

        For i As Integer = 0 To lstManOvertime.Columns.Count - 2
            lstManOvertime.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstManOvertime.Columns(i).Width += 5
        Next
        lstManOvertime.AutoResizeColumn(lstManOvertime.Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)

    End Sub

    ''' <summary>
    ''' Decides whether the logged user may edit this user's overtime. An ID equal to Nothing allows
    ''' editing outright. A positive ID needs one of three rights: the admin overtime right, the
    ''' own-overtime right when both users match, or the unit right when both share an org unit.
    ''' </summary>
    Private Function MayEditOvertime() As Boolean

        ' When the logged user's ID equals Nothing, the function returns True without checking any
        ' right.
        If Program.UM4.LoggedUser.ID <> Nothing Then
            If Program.UM4.LoggedUser.ID > Nothing Then
                ' The admin right covers every user, regardless of ID or org unit.
                If Program.UM4.LoggedUser.HasAuthorisation("UM_ADM_OVERTIME") Then
                    Return True
                ElseIf _user.ID = Program.UM4.LoggedUser.ID AndAlso Program.UM4.LoggedUser.HasAuthorisation("UM_ENTRY_EDIT_OWN_OVERTIME") Then
                    Return True
                ElseIf _user.OrgUnit.ID = Program.UM4.LoggedUser.OrgUnit.ID AndAlso Program.UM4.LoggedUser.HasAuthorisation("UM_ENTRY_EDIT_UNIT_OVERTIME") Then
                    Return True
                End If
            End If
            ' Reached when the ID is set but none of the three checks matched; a negative ID also
            ' ends here.
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Creates the four summary rows, all showing 0.00, in the fixed order that the ITEM_ constants
    ''' expect. Calling it twice would append a second set of rows that UpdateYearOverView never
    ''' touches.
    ''' </summary>
    Private Sub BuildYearOverViewListView()

        Dim overtimeleaveofprevyearstotal As New Decimal

        Dim BoldFont As New Font("Consolas", 9.75, FontStyle.Bold)

        'Per default sind alle Werte 0,00...
        Dim lItem As New ListViewItem(My.Resources.WORD_OvertimeLeaveOfPrevYears)
        ' The hours subitem is the last one added, so Count - 1 addresses it for the bold font.
        lItem.SubItems.Add(overtimeleaveofprevyearstotal.ToString("0.00"))
        lItem.SubItems(lItem.SubItems.Count - 1).Font = BoldFont
        lItem.BackColor = Color.LemonChiffon
        lstYearOverView.Items.Add(lItem)

        'Jahresstunden geleistet
        lItem = New ListViewItem(My.Resources.WORD_OvertimeMade)
        lItem.SubItems.Add(overtimeleaveofprevyearstotal.ToString("0.00"))
        lItem.SubItems(lItem.SubItems.Count - 1).Font = BoldFont
        lItem.BackColor = Color.LemonChiffon
        ' The first row gets no ImageIndex; the others reuse their row constant as image index.
        lItem.ImageIndex = ITEM_OVERTIMEMADE
        lstYearOverView.Items.Add(lItem)

        'Jahresstunden genommen
        lItem = New ListViewItem(My.Resources.WORD_OvertimeTaken)
        lItem.SubItems.Add(overtimeleaveofprevyearstotal.ToString("0.00"))
        lItem.SubItems(lItem.SubItems.Count - 1).Font = BoldFont
        lItem.BackColor = Color.LemonChiffon
        lItem.ImageIndex = ITEM_OVERTIMETAKEN
        lstYearOverView.Items.Add(lItem)

        'Stundensumme
        lItem = New ListViewItem(My.Resources.WORD_TotalOvertime)
        lItem.SubItems.Add(overtimeleaveofprevyearstotal.ToString("0.00"))
        lItem.SubItems(lItem.SubItems.Count - 1).Font = BoldFont
        ' The total row is the only one in light blue, which sets it apart from the three input
        ' rows.
        lItem.BackColor = Color.LightBlue
        lItem.ImageIndex = ITEM_OVERTIMESUM
        lstYearOverView.Items.Add(lItem)

    End Sub

    ''' <summary>
    ''' Recomputes the four summary values for the selected year. It first resets them to 0.00, then
    ''' fetches the user's overtime entries for that year. Previous-year leave comes from UM4 and is
    ''' added to the list total for the sum row.
    ''' </summary>
    Private Sub UpdateYearOverView()

        Dim CalEntryList As New CalendarEntryList

        Dim DateStart = New DateTime(cboJahr.SelectedItem, 1, 1)
        Dim DateEnd = New DateTime(cboJahr.SelectedItem, 12, 31, 23, 59, 59)

        'initial alte Werte setzen..
        Dim overtimeleaveofprevyearstotal As New Decimal
        ' Resetting first means stale numbers from another year never remain if a later call
        ' fails.
        lstYearOverView.Items(ITEM_PREVYEARS).SubItems(COL_HOUR).Text = overtimeleaveofprevyearstotal.ToString("0.00")
        lstYearOverView.Items(ITEM_OVERTIMEMADE).SubItems(COL_HOUR).Text = overtimeleaveofprevyearstotal.ToString("0.00")
        lstYearOverView.Items(ITEM_OVERTIMETAKEN).SubItems(COL_HOUR).Text = overtimeleaveofprevyearstotal.ToString("0.00")
        lstYearOverView.Items(ITEM_OVERTIMESUM).SubItems(COL_HOUR).Text = overtimeleaveofprevyearstotal.ToString("0.00")

        ' Without a user the list stays empty, so made, taken and the list part of the total stay
        ' at zero.
        If _user IsNot Nothing Then
            CalEntryList = Program.UM4.GetOvertimeEntriesOfUser(_user, DateStart, DateEnd, True, True, True)
        End If

        ' Carry-over is asked from UM4 by user and year, not taken from the entry list.
        lstYearOverView.Items(ITEM_PREVYEARS).SubItems(COL_HOUR).Text = Program.UM4.GetOverTimeLeaveOfPrevYearInHours(_user, cboJahr.SelectedItem).ToString("0.00")
        lstYearOverView.Items(ITEM_OVERTIMEMADE).SubItems(COL_HOUR).Text = Math.Round(CalEntryList.OvertimeMadeInHours, 2).ToString("0.00")
        lstYearOverView.Items(ITEM_OVERTIMETAKEN).SubItems(COL_HOUR).Text = Math.Round(CalEntryList.OvertimeTakenInHours, 2).ToString("0.00")
        ' Total = carry-over + TotalOvertimeInHours, rounded to 2 places; for example 12.5 + 3.25
        ' gives 15.75. Math.Round rounds half to even by default, so 2.125 would show as 2.12.
        lstYearOverView.Items(ITEM_OVERTIMESUM).SubItems(COL_HOUR).Text = Math.Round(Program.UM4.GetOverTimeLeaveOfPrevYearInHours(_user, cboJahr.SelectedItem) + CalEntryList.TotalOvertimeInHours, 2).ToString("0.00")


    End Sub

    ''' <summary>
    ''' Rebuilds all three entry lists from a fresh fetch for the selected year. Only entries whose
    ''' status is APPROVAL or CANCELAPPLICATION are shown. Types visible in the app go to the made
    ''' or taken list with a time range; all other types go to the manual list with the date only.
    ''' The summary rows are not touched here.
    ''' </summary>
    Private Sub InitListViews()

        ' All lists are cleared first, so repeated calls (year change, save, delete) never
        ' duplicate rows.
        lstOvertimeMade.Items.Clear()
        lstOvertimeTaken.Items.Clear()
        lstManOvertime.Items.Clear()

        Dim lItem As ListViewItem
        Dim totalOvertimeMade As Decimal = 0
        Dim totalOvertimeTaken As Decimal = 0

        Dim DateStart = New DateTime(cboJahr.SelectedItem, 1, 1)
        Dim DateEnd = New DateTime(cboJahr.SelectedItem, 12, 31, 23, 59, 59)

        ' Replaces the shared list; items from the previous fetch are gone from the views after
        ' the clear above.
        _CalEntryList = Program.UM4.GetOvertimeEntriesOfUser(_user, DateStart, DateEnd, True, True, True)

        For Each calEntry As CalendarEntry In _CalEntryList

            ' The last change entry supplies the change date, name and changer shown in columns 2
            ' to 4; an entry with no change entries would make this index -1.
            Dim calChange As CalendarEntryChange = calEntry.ChangeEntries(calEntry.ChangeEntries.Count - 1)

            ' Any other status (for example a plain application) is skipped and appears in no
            ' list.
            If calEntry.ActualStatus = "APPROVAL" OrElse calEntry.ActualStatus = "CANCELAPPLICATION" Then

                ' Visible types are split into made and taken lists; non-visible ones land in the
                ' manual list below.
                If calEntry.Type.VisibleInApp Then

                    lItem = New ListViewItem
                    lItem.Font = New Font("Arial", 9, FontStyle.Bold)
                    lItem.Tag = calEntry

                    ' Column 1 shows date plus start and end time, because these entries carry a
                    ' real time span.
                    lItem.SubItems.Add(String.Concat(calEntry.EntryStart.ToShortDateString(), _
                                                    " ", _
                                                    calEntry.EntryStart.ToShortTimeString(), " - ", _
                                                    calEntry.EntryEnd.ToShortTimeString()))
                    lItem.SubItems.Add(calChange.ChangeDate.ToString("g"))
                    lItem.SubItems.Add(calChange.ChangeName)
                    lItem.SubItems.Add(calChange.ChangerUser.UserFullName)
                    ' Newlines become two spaces so that a multi-line comment stays on one row.
                    lItem.SubItems.Add(calEntry.Comment.Replace(vbNewLine, "  "))

                    ' A CalClass other than OVERTIME_MADE or OVERTIME_TAKEN builds an item that is
                    ' never added to a list.
                    Select Case calEntry.Type.CalClass
                        Case "OVERTIME_MADE"
                            lItem.ForeColor = Color.Green
                            ' Column 0 holds the signed hours: 90 minutes shows as +1.5 (with the
                            ' culture's decimal separator), and 120 taken minutes shows as -2.
                            lItem.Text = "+" & calEntry.OverTimeMinutes / 60
                            lstOvertimeMade.Items.Add(lItem)
                            totalOvertimeMade += CDec(calEntry.OverTimeMinutes) / 60

                        Case "OVERTIME_TAKEN"
                            lItem.ForeColor = Color.Red
                            lItem.Text = "-" & calEntry.OverTimeMinutes / 60
                            lstOvertimeTaken.Items.Add(lItem)
                            totalOvertimeTaken += CDec(calEntry.OverTimeMinutes) / 60

                    End Select

                Else

                    ' Manual entries show the same columns, except that column 1 holds only the
                    ' start date.
                    lItem = New ListViewItem
                    lItem.Font = New Font("Arial", 9, FontStyle.Bold)
                    lItem.Tag = calEntry

                    lItem.SubItems.Add(calEntry.EntryStart.ToShortDateString())
                    lItem.SubItems.Add(calChange.ChangeDate.ToString("g"))
                    lItem.SubItems.Add(calChange.ChangeName)
                    lItem.SubItems.Add(calChange.ChangerUser.UserFullName)
                    lItem.SubItems.Add(calEntry.Comment.Replace(vbNewLine, "  "))

                    ' Made and taken manual entries share one list and differ only by sign and
                    ' colour.
                    Select Case calEntry.Type.CalClass
                        Case "OVERTIME_MADE"
                            lItem.ForeColor = Color.Green
                            lItem.Text = "+" & calEntry.OverTimeMinutes / 60
                            lstManOvertime.Items.Add(lItem)

                        Case "OVERTIME_TAKEN"
                            lItem.ForeColor = Color.Red
                            lItem.Text = "-" & calEntry.OverTimeMinutes / 60
                            lstManOvertime.Items.Add(lItem)

                    End Select

                End If

            End If

        Next

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Must be set before the form is shown; Load reads its ID and then replaces it with the
    ''' detailed copy.
    ''' </summary>
    Public Property User As AbsenceUser
        Get
            Return _user
        End Get
        Set(value As AbsenceUser)
            _user = value
        End Set
    End Property

    ''' <summary>
    ''' Year to preselect in the combo box; 0 means none, and the current year is tried instead.
    ''' </summary>
    Public Property SelectedYear As Integer

#End Region

#Region "Event"

    ''' <summary>
    ''' Dispose right after Close releases the form's controls; callers must not use the form
    ''' afterwards.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cboJahr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJahr.SelectedIndexChanged
        ' Skipped during Load's first selection; afterwards every year change recomputes the
        ' summary, then the lists.
        If Not _inInitialYearSelect Then
            UpdateYearOverView()
            InitListViews()
        End If
    End Sub

#Region "Column Click"

    ''' <summary>
    ''' Each header click cycles the sort direction and installs a new comparer for the clicked
    ''' column. Assigning ListViewItemSorter makes the list sort at once.
    ''' </summary>
    Private Sub lstOvertimeMade_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstOvertimeMade.ColumnClick

        ' The direction toggles on every click, whichever column is clicked, so switching columns
        ' keeps the flipped direction of the previous column.
        Select Case lstOvertimeMade.Sorting
            Case SortOrder.None
                lstOvertimeMade.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstOvertimeMade.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstOvertimeMade.Sorting = SortOrder.Ascending
        End Select

        ' The comparer gets the new direction from Sorting, so its flip matches the list's
        ' setting.
        lstOvertimeMade.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstOvertimeMade.Sorting)

    End Sub

    Private Sub lstOvertimeTaken_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstOvertimeTaken.ColumnClick

        Select Case lstOvertimeTaken.Sorting
            Case SortOrder.None
                lstOvertimeTaken.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstOvertimeTaken.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstOvertimeTaken.Sorting = SortOrder.Ascending
        End Select

        lstOvertimeTaken.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstOvertimeTaken.Sorting)

    End Sub

    Private Sub lstManOvertime_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstManOvertime.ColumnClick

        Select Case lstManOvertime.Sorting
            Case SortOrder.None
                lstManOvertime.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstManOvertime.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstManOvertime.Sorting = SortOrder.Ascending
        End Select

        lstManOvertime.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstManOvertime.Sorting)

    End Sub

#End Region

#Region "Doubleclick"

    ''' <summary>
    ''' Double-click opens the entry properties only when the user may edit; without that right
    ''' nothing happens.
    ''' </summary>
    Private Sub lstOvertimeMade_DoubleClick(sender As Object, e As EventArgs) Handles lstOvertimeMade.DoubleClick
        If MayEditOvertime() Then
            If lstOvertimeMade.SelectedItems.Count > 0 Then
                ShowEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry))
            End If
        End If

    End Sub

    ''' <summary>
    ''' The properties buttons skip the permission check because Load hides them when editing is not
    ''' allowed.
    ''' </summary>
    Private Sub btnOverTimeMadeProperties_Click(sender As Object, e As EventArgs) Handles btnOverTimeMadeProperties.Click
        If lstOvertimeMade.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    ''' <summary>
    ''' Context-menu items such as this one are only reachable through the right-click handlers,
    ''' which check MayEditOvertime.
    ''' </summary>
    Private Sub cbtnMadeProperties_Click(sender As Object, e As EventArgs) Handles cbtnMadeProperties.Click
        If lstOvertimeMade.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub lstOvertimeTaken_DoubleClick(sender As Object, e As EventArgs) Handles lstOvertimeTaken.DoubleClick
        If MayEditOvertime() Then
            If lstOvertimeTaken.SelectedItems.Count > 0 Then
                ShowEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry))
            End If
        End If
    End Sub

    Private Sub btnOverTimeTakenProperties_Click(sender As Object, e As EventArgs) Handles btnOverTimeTakenProperties.Click
        If lstOvertimeTaken.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub cbtnTakenProperties_Click(sender As Object, e As EventArgs) Handles cbtnTakenProperties.Click
        If lstOvertimeTaken.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub lstManOvertime_DoubleClick(sender As Object, e As EventArgs) Handles lstManOvertime.DoubleClick
        If MayEditOvertime() Then
            If lstManOvertime.SelectedItems.Count > 0 Then
                ShowEntry(DirectCast(lstManOvertime.SelectedItems(0).Tag, CalendarEntry))
            End If
        End If
    End Sub

    Private Sub btnManProperties_Click(sender As Object, e As EventArgs) Handles btnManProperties.Click
        If lstManOvertime.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstManOvertime.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub cbtnManProperties_Click(sender As Object, e As EventArgs) Handles cbtnManProperties.Click
        If lstManOvertime.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstManOvertime.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub
#End Region

#Region "Remove"

    ''' <summary>
    ''' Removes the first selected made entry after a confirmation prompt; DeleteEntry reloads the
    ''' lists afterwards.
    ''' </summary>
    Private Sub btnOverTimeMadeRemove_Click(sender As Object, e As EventArgs) Handles btnOverTimeMadeRemove.Click
        If lstOvertimeMade.SelectedItems.Count > 0 Then
            DeleteEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub cbtnMadeRemove_Click(sender As Object, e As EventArgs) Handles cbtnMadeRemove.Click
        If lstOvertimeMade.SelectedItems.Count > 0 Then
            DeleteEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    ''' <summary>
    ''' Opens the general entry dialog for the first selected taken entry, passing the displayed
    ''' user as a one-element list.
    ''' </summary>
    Private Sub btnOvertimeTakenEdit_Click(sender As Object, e As EventArgs) Handles btnOvertimeTakenEdit.Click
        If lstOvertimeTaken.SelectedItems.Count = 0 Then
            Return
        End If
        Dim changeForm As New FormSetCalendarEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry), New List(Of AbsenceUser) From {_user}, True)
        changeForm.ShowDialog()
        changeForm.Dispose()
    End Sub

    Private Sub btnManualEntryEdit_Click(sender As Object, e As EventArgs) Handles btnManualEntryEdit.Click

        ' Count compared with Nothing means a count of zero, so the handler returns when nothing
        ' is selected.
        If lstManOvertime.SelectedItems.Count = Nothing Then
            Return
        End If

        ' Prefills the manual-overtime dialog from the selected entry so that it edits rather than
        ' creates.
        Dim entry As CalendarEntry = DirectCast(lstManOvertime.SelectedItems(0).Tag, CalendarEntry)

        'Frm für Manuelle Eingabe erzeugen...
        Dim addOvertimeFrm As New FormAddManualOvertime

        'Wichtige Eigenschaften zuweisen, die wir nicht erraten können...
        addOvertimeFrm.Calentry = entry
        addOvertimeFrm.User = _user
        ' The dialog receives the entry's start date as its manual date.
        addOvertimeFrm.dtiManualDate.Value = entry.EntryStart

        ' Taken overtime is shown as negative hours in the dialog: 120 taken minutes become -2,
        ' and 120 made minutes become 2.
        If entry.Type.CalClass = "OVERTIME_TAKEN" Then
            addOvertimeFrm.numOverTimeHours.Value = (CDec(entry.OverTimeMinutes) / 60) * -1
        Else
            addOvertimeFrm.numOverTimeHours.Value = (CDec(entry.OverTimeMinutes) / 60)
        End If

        'Set all checkbox to false...
        addOvertimeFrm.chkShowTimeInComment.Checked = False
        addOvertimeFrm.txtComment.Text = entry.Comment

        ' Only the first line of the comment is checked for a time range of the form "start-end",
        ' such as "08:00-10:30".
        Dim firstLineOfComment As String = entry.Comment.Split(New String() {Environment.NewLine}, StringSplitOptions.None)(0)
        ' A first line without a dash leaves the full comment in the text box and the checkbox
        ' unchecked.
        If firstLineOfComment.Contains("-") Then

            'Datumsteile extrahieren, falls möglich
            Dim teile As String() = firstLineOfComment.Split("-"c)

            Dim oStart As DateTime
            Dim oEnd As DateTime
            ' Only the first two dash-separated parts are parsed; both must parse, otherwise the
            ' time fields stay untouched.
            If Date.TryParse(teile(0), oStart) AndAlso Date.TryParse(teile(1), oEnd) Then
                addOvertimeFrm.numFromHour.Value = oStart.Hour
                addOvertimeFrm.numFromMinute.Value = oStart.Minute
                addOvertimeFrm.numToHour.Value = oEnd.Hour
                addOvertimeFrm.numToMinute.Value = oEnd.Minute
                ' With "08:00-10:30" the fields become 8, 0, 10 and 30, and the time line is
                ' treated as generated.
                addOvertimeFrm.chkShowTimeInComment.Checked = True ' Set it that it shows the time

                'Set the new comment without time..
                If entry.Comment.Contains(vbNewLine) Then
                    addOvertimeFrm.txtComment.Text = entry.Comment.Substring(entry.Comment.IndexOf(vbNewLine) + vbNewLine.Length) ' Cut out the time string from the comment
                Else
                    addOvertimeFrm.txtComment.Text = String.Empty
                End If
            End If
        End If

        ' After a save in the dialog, the three entry lists are reloaded; the summary rows stay as
        ' they were.
        AddHandler addOvertimeFrm.SavedOvertime, AddressOf InitListViews
        addOvertimeFrm.ShowDialog()
        addOvertimeFrm.Dispose()

    End Sub

    ''' <summary>
    ''' Context-menu version of the manual edit: same prefill, but the comment is passed whole and
    ''' no time range is parsed out.
    ''' </summary>
    Private Sub cbtnManEdit_Click(sender As Object, e As EventArgs) Handles cbtnManEdit.Click

        If lstManOvertime.SelectedItems.Count = Nothing Then
            Return
        End If

        Dim entry As CalendarEntry = DirectCast(lstManOvertime.SelectedItems(0).Tag, CalendarEntry)

        'Frm für Manuelle Eingabe erzeugen...
        Dim addOvertimeFrm As New FormAddManualOvertime

        'Wichtige Eigenschaften zuweisen, die wir nicht erraten können...
        addOvertimeFrm.Calentry = entry
        addOvertimeFrm.User = _user
        addOvertimeFrm.dtiManualDate.Value = entry.EntryStart

        If entry.Type.CalClass = "OVERTIME_TAKEN" Then
            addOvertimeFrm.numOverTimeHours.Value = (CDec(entry.OverTimeMinutes) / 60) * -1
        Else
            addOvertimeFrm.numOverTimeHours.Value = (CDec(entry.OverTimeMinutes) / 60)
        End If

        ' The time checkbox and hour/minute fields keep the dialog's own defaults here.
        addOvertimeFrm.txtComment.Text = entry.Comment

        AddHandler addOvertimeFrm.SavedOvertime, AddressOf InitListViews
        addOvertimeFrm.ShowDialog()
        addOvertimeFrm.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the general entry dialog for the first selected taken entry; reached through the
    ''' right-click menu, which only opens with a selection.
    ''' </summary>
    Private Sub cbtnTakenEdit_Click(sender As Object, e As EventArgs) Handles cbtnTakenEdit.Click
        Dim changeForm As New FormSetCalendarEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry), New List(Of AbsenceUser) From {_user}, True)
        changeForm.ShowDialog()
        changeForm.Dispose()
    End Sub

    Private Sub btnOvertimeTakenRemove_Click(sender As Object, e As EventArgs) Handles btnOvertimeTakenRemove.Click
        If lstOvertimeTaken.SelectedItems.Count > 0 Then
            DeleteEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub cbtnTakenRemove_Click(sender As Object, e As EventArgs) Handles cbtnTakenRemove.Click
        If lstOvertimeTaken.SelectedItems.Count > 0 Then
            DeleteEntry(DirectCast(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both the button and the context item. It asks once, then deletes every
    ''' selected manual entry without further prompts.
    ''' </summary>
    Private Sub btnManualEntryRemove_Click(sender As Object, e As EventArgs) Handles btnManualEntryRemove.Click, cbtnManRemove.Click

        ' Count greater than Nothing means at least one item is selected; the prompt is only shown
        ' then, thanks to AndAlso.
        If lstManOvertime.SelectedItems.Count > Nothing _
            AndAlso MessageBox.Show(My.Resources.WORD_Delete_Overtime_Entry, Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            ' DeleteEntry with False skips its own prompt, because the question was already
            ' answered above.
            For Each itm As ListViewItem In lstManOvertime.SelectedItems
                DeleteEntry(DirectCast(itm.Tag, CalendarEntry), False)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Same as the taken-list edit, for the first selected made entry.
    ''' </summary>
    Private Sub btnOverTimeMadeEdit_Click(sender As Object, e As EventArgs) Handles btnOverTimeMadeEdit.Click
        If lstOvertimeMade.SelectedItems.Count = 0 Then
            Return
        End If
        Dim changeForm As New FormSetCalendarEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry), New List(Of AbsenceUser) From {_user}, True)
        changeForm.ShowDialog()
        changeForm.Dispose()
    End Sub

    Private Sub cbtnMadeEdit_Click(sender As Object, e As EventArgs) Handles cbtnMadeEdit.Click
        Dim changeForm As New FormSetCalendarEntry(DirectCast(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry), New List(Of AbsenceUser) From {_user}, True)
        changeForm.ShowDialog()
        changeForm.Dispose()
    End Sub

#End Region

#Region "MouseClick"

    ''' <summary>
    ''' A right click with a selection and edit permission opens the context menu at the mouse
    ''' position.
    ''' </summary>
    Private Sub lstOvertimeMade_MouseClick(sender As Object, e As MouseEventArgs) Handles lstOvertimeMade.MouseClick

        If MayEditOvertime() Then
            If e.Button = Windows.Forms.MouseButtons.Right And lstOvertimeMade.SelectedItems.Count > 0 Then
                ' Cursor.Position is in screen coordinates, which is where the popup is placed.
                biMade.PopupLocation = New Point(Cursor.Position.X, Cursor.Position.Y)
                biMade.PopupMenu(biMade.PopupLocation)
            End If
        End If

    End Sub

    Private Sub lstOvertimeTaken_MouseClick(sender As Object, e As MouseEventArgs) Handles lstOvertimeTaken.MouseClick

        If MayEditOvertime() Then
            If e.Button = Windows.Forms.MouseButtons.Right And lstOvertimeTaken.SelectedItems.Count > 0 Then
                biTaken.PopupLocation = New Point(Cursor.Position.X, Cursor.Position.Y)
                biTaken.PopupMenu(biTaken.PopupLocation)
            End If
        End If

    End Sub

    Private Sub lstManOvertime_MouseClick(sender As Object, e As MouseEventArgs) Handles lstManOvertime.MouseClick

        If MayEditOvertime() Then
            If e.Button = Windows.Forms.MouseButtons.Right And lstManOvertime.SelectedItems.Count > 0 Then
                biManual.PopupLocation = New Point(Cursor.Position.X, Cursor.Position.Y)
                biManual.PopupMenu(biManual.PopupLocation)
            End If
        End If

    End Sub
#End Region

#Region "Custom Functions"

    ''' <summary>
    ''' Deletes one entry through UM4 and reloads the lists. With showWarningMsg False, the answer
    ''' is taken as Yes, so callers that already asked can skip the prompt.
    ''' </summary>
    Private Sub DeleteEntry(ByVal calEntry As CalendarEntry, Optional ByVal showWarningMsg As Boolean = True)

        Dim result As DialogResult

        If showWarningMsg Then

            result = MessageBox.Show(My.Resources.WORD_Delete_Overtime_Entry, _
                                              Application.ProductName, MessageBoxButtons.YesNo)
        Else
            result = Windows.Forms.DialogResult.Yes
        End If

        ' Answering No leaves both the stored entry and the lists unchanged.
        If result = Windows.Forms.DialogResult.Yes Then
            Program.UM4.DeleteCalendarEntry(calEntry)
            ' A full reload drops the deleted entry's row; the summary values are not recomputed
            ' here.
            InitListViews()
        End If

    End Sub

    ''' <summary>
    ''' Opens a modal properties dialog for the entry, titled with the entry type's AbsName.
    ''' </summary>
    Private Sub ShowEntry(ByVal calEntry As CalendarEntry)
        Dim _entryProperties As New FormEntryProperties
        With calEntry
            _entryProperties.Entry = calEntry
            _entryProperties.Text = My.Resources.WORD_PropertiesOf & ": " & .Type.AbsName
            _entryProperties.ShowDialog()
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Opens the manual dialog empty apart from the user, so a new entry is created; saving reloads
    ''' the lists.
    ''' </summary>
    Private Sub btnManualAddOvertime_Click(sender As Object, e As EventArgs) Handles btnManualAddOvertime.Click

        Dim addOvertimeFrm As New FormAddManualOvertime()
        addOvertimeFrm.User = Me._user
        AddHandler addOvertimeFrm.SavedOvertime, AddressOf InitListViews
        addOvertimeFrm.ShowDialog()
        addOvertimeFrm.Dispose()

    End Sub

    ''' <summary>
    ''' Recomputes the summary and compares carry-over and total before and after. When the
    ''' carry-over changed, the summary is computed once more, so that a carry-over which shifted
    ''' during the first pass shows its settled value.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        Dim DateStart = New DateTime(cboJahr.SelectedItem, 1, 1)
        Dim DateEnd = New DateTime(cboJahr.SelectedItem, 12, 31, 23, 59, 59)

        'initial alte Werte setzen..
        Dim prevYear As New Decimal
        Dim yearTotal As New Decimal
        ' TryParse leaves 0 when the text does not parse, so an unreadable cell counts as 0.00 in
        ' the comparison.
        Decimal.TryParse(lstYearOverView.Items(ITEM_PREVYEARS).SubItems(COL_HOUR).Text, prevYear)
        Decimal.TryParse(lstYearOverView.Items(ITEM_OVERTIMESUM).SubItems(COL_HOUR).Text, yearTotal)

        ' The entry lists are not reloaded by this button; only the four summary rows change.
        UpdateYearOverView()

        Dim aktPrevYear As New Decimal
        Dim aktYearTotal As New Decimal

        Decimal.TryParse(lstYearOverView.Items(ITEM_PREVYEARS).SubItems(COL_HOUR).Text, aktPrevYear)
        Decimal.TryParse(lstYearOverView.Items(ITEM_OVERTIMESUM).SubItems(COL_HOUR).Text, aktYearTotal)

        ' Only the carry-over is compared; a change in the total alone triggers no second pass.
        If prevYear <> aktPrevYear Then
            'ich weiss auch keine bessere Lösung...
            'denn der User schaltet einen Monat rüber, sieht die Zahlen und speichert dann zb. das Einsenden von AU.
            'das Resultat könnte eine andere Jahresbilanz sein.
            UpdateYearOverView()
        End If

    End Sub

    ''' <summary>
    ''' Edit, remove and properties buttons are enabled only while at least one manual entry is
    ''' selected; the other two lists follow the same rule.
    ''' </summary>
    Private Sub lstManOvertime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstManOvertime.SelectedIndexChanged
        If lstManOvertime.SelectedItems.Count > Nothing Then
            btnManualEntryEdit.Enabled = True
            btnManualEntryRemove.Enabled = True
            btnManProperties.Enabled = True
        Else
            btnManualEntryEdit.Enabled = False
            btnManualEntryRemove.Enabled = False
            btnManProperties.Enabled = False
        End If
    End Sub

    Private Sub lstOvertimeMade_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOvertimeMade.SelectedIndexChanged
        If lstOvertimeMade.SelectedItems.Count > Nothing Then
            btnOverTimeMadeProperties.Enabled = True
            btnOverTimeMadeEdit.Enabled = True
            btnOverTimeMadeRemove.Enabled = True
        Else
            btnOverTimeMadeProperties.Enabled = False
            btnOverTimeMadeEdit.Enabled = False
            btnOverTimeMadeRemove.Enabled = False
        End If
    End Sub

    Private Sub lstOvertimeTaken_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOvertimeTaken.SelectedIndexChanged
        If lstOvertimeTaken.SelectedItems.Count > Nothing Then
            btnOverTimeTakenProperties.Enabled = True
            btnOvertimeTakenEdit.Enabled = True
            btnOvertimeTakenRemove.Enabled = True
        Else
            btnOverTimeTakenProperties.Enabled = False
            btnOvertimeTakenEdit.Enabled = False
            btnOvertimeTakenRemove.Enabled = False
        End If
    End Sub


#End Region

End Class
