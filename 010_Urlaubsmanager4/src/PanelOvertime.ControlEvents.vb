' Event handlers for the overtime panel. They cover moving the panel between docked and pop-up
' display, closing it and saving its pop-up state, and printing an overtime report for one
' selected employee. They also edit or delete approval-state entries in the made and taken lists,
' sort the lists by column, and open entry properties on double-click. Finally, they keep the
' manual from/to time spinners in order and derive the overtime hours from them. The pop-up
' handlers and CloseThis share _poppedupvalue, _openedvalue and _separatewindowMode. The two time
' handlers share skipNextTimeAdjust so that a value one handler changes is not processed again by
' the other.
Imports Evrolor.GlobalStuff
Imports EvroLor
Imports EvroLor.Utils



Imports System.ComponentModel

Partial Public Class PanelOvertime
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel


    ''' <summary>
    ''' Sorts ListViewItems by one column's text. A pair is compared as dates only when both cells
    ''' parse as dates; otherwise it is compared as strings, so date columns sort chronologically
    ''' rather than by their characters.
    ''' </summary>
    Private Class mixedListViewItemComparer
        Implements System.Collections.IComparer

        ''' <summary>
        ''' With the parameterless constructor, the first column is compared in ascending order.
        ''' </summary>
        Private column As Integer = 0
        Private order As SortOrder = SortOrder.Ascending

        Public Sub New()
        End Sub

        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            Me.column = column
            Me.order = order
        End Sub

        ' Compare the items in the appropriate column
        ' For date columns, use their actual date values for comparisons.
        ' For other values, use their text.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements System.Collections.IComparer.Compare

            Dim result As Integer

            ' Both cells must parse for the date path. If one cell is a date and the other is not,
            ' the pair falls back to the string comparison. IsDate and DateTime.Parse use the
            ' current culture's date format.
            If (IsDate(CType(x, ListViewItem).SubItems(column).Text)) AndAlso (IsDate(CType(y, ListViewItem).SubItems(column).Text)) Then
                ' This is a date comparison.
                Dim dateX As Date = DateTime.Parse(CType(x, ListViewItem).SubItems(column).Text)
                Dim dateY As Date = DateTime.Parse(CType(y, ListViewItem).SubItems(column).Text)
                result = DateTime.Compare(dateX, dateY)
            Else
                ' Compare as ordinary strings.
                result = String.Compare(CType(x, ListViewItem).SubItems(column).Text, _
                    CType(y, ListViewItem).SubItems(column).Text)
            End If

            ' Descending only flips the sign of the result, so a comparison giving -1 becomes 1
            ' and the two items swap places.
            If order = SortOrder.Descending Then result *= -1

            Return result
        End Function

    End Class

    ''' <summary>
    ''' Signature with a refresh flag and the popped-out state, matching the arguments CloseThis
    ''' raises OnClose with.
    ''' </summary>
    Public Delegate Sub OnCloseEventHandler(ByVal refresh As Boolean, ByVal poppedOut As Boolean)

    ''' <summary>
    ''' See IPopUpAblePanel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnPopUpIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopUpIn.Click
        ' Toggles the flag instead of setting it, so the flag stays correct only while this button
        ' and btnPopUpOut are shown alternately, as the next two lines arrange.
        _poppedupvalue = Not _poppedupvalue

        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = True


        ' Closes the form currently hosting the panel before raising PanelPopIn, so the handler
        ' receives a panel that no longer has that window open.
        FindForm.Close()
        RaiseEvent PanelPopIn(Me)
    End Sub

    ''' <summary>
    ''' See IPopUpAblePanel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnPopUpOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopUpOut.Click
        _poppedupvalue = Not _poppedupvalue

        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False

        ' No form is closed here; the PanelPopOut handler receives the panel with the flag already
        ' toggled to popped up.
        RaiseEvent PanelPopOut(Me)
    End Sub

    ''' <summary>
    ''' See IPopUpAblePanel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis

        ' The popped-up preference is written to the user settings only outside separate window
        ' mode. In separate window mode, closing leaves the stored setting as it was.
        If Not _separatewindowMode Then

            My.Settings.UM4_UI_PopUp_Overtime = _poppedupvalue
            My.Settings.Save()

        End If

        ' Marks the panel closed before notifying listeners; OnClose always passes refresh as
        ' False.
        _openedvalue = False
        RaiseEvent OnClose(False, _poppedupvalue)
    End Sub

    ''' <summary>
    ''' See IPopUpAblePanel
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property PoppedUp() As Boolean Implements IPopUpAblePanel.PoppedUp
        Get
            Return _poppedupvalue
        End Get

    End Property

    ''' <summary>
    ''' See IPopUpAblePanel
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Opened() As Boolean Implements IPopUpAblePanel.Opened
        Get
            Return _openedvalue
        End Get

        Set(ByVal value As Boolean)
            _openedvalue = value
        End Set
    End Property

    Private Sub btnPrintOvertimeListing_Click(sender As Object, e As EventArgs) Handles btnPrintOvertimeListing.Click
        ' The report covers exactly one employee. Zero or several selected users show a message
        ' and stop.
        If lstOvertimeUser.SelectedItems.Count <> 1 Then
            MessageBox.Show("Please select Employee from Userlist", "no employee is selected",
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim user = CType(lstOvertimeUser.SelectedItems(0).Tag, AbsenceUser)


        ' Überstundennachlassbestand
        Dim UeberstundenNachlassBestand = Math.Round(Program.UM4.GetOverTimeLeaveOfPrevYearInHours(user, dtiSelRangeFrom.Value.Year), 2)

        ' Kalendereinträge mit Überstunden
        Dim calEntries = Program.UM4.GetOvertimeEntriesOfUser(user, dtiSelRangeFrom.Value, dtiRangeUntil.Value.AddDays(1).AddSeconds(-1), True, True, True)

        ' Balance = carry-over + total overtime in the range. For example, 5.25 + 3.5 gives 8.75.
        Dim UeberstundenBestand = Math.Round(UeberstundenNachlassBestand + calEntries.TotalOvertimeInHours, 2)
        Dim UeberstundenTacken = Math.Round(calEntries.OvertimeTakenInHours, 2)
        Dim UeberstundenMade = Math.Round(calEntries.OvertimeMadeInHours, 2)

        Dim newReportViewer As New FormReportViewer()
        newReportViewer.ReportResource = "Urlaubsmanager4.TotalOvertimeReport.rdlc"
        ' The report reads its parameters as one semicolon-separated string, so the order here
        ' must stay fixed. The order is language, user ID, start and end in sortable "s" format, a
        ' constant 0, carry-over, balance, taken and made.
        newReportViewer.Parameters = Program.UM4.Language & ";" _
            & user.ID & ";" _
            & CStr(dtiSelRangeFrom.Value.ToString("s")) & ";" _
            & CStr(dtiRangeUntil.Value.AddDays(1).AddSeconds(-1).ToString("s")) & ";" _
            & 0 & ";" _
            & UeberstundenNachlassBestand & ";" _
            & UeberstundenBestand & ";" _
            & UeberstundenTacken & ";" _
            & UeberstundenMade

        ' Modal, so the method returns only after the report window is closed.
        newReportViewer.ShowDialog()
    End Sub


    Private Sub btnOvertimeTakenEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOvertimeTakenEdit.Click
        ' Uses the first selected entry of the taken list. Only entries whose status is "APPROVAL"
        ' open the edit form, which gets the entry's own user as its only user. Saving refreshes
        ' the overtime lists through UpdateOverTimeEntryLists.
        Dim calentry As CalendarEntry = CType(lstOvertimeTaken.SelectedItems.Item(0).Tag, CalendarEntry)
        If calentry.ActualStatus = "APPROVAL" Then
            Dim frm As New FormSetCalendarEntry(calentry, New List(Of AbsenceUser) From {calentry.User}, True)
            AddHandler frm.SaveClicked, AddressOf UpdateOverTimeEntryLists
            frm.ShowDialog()
        End If
    End Sub

    Private Sub btnOverTimeMadeEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverTimeMadeEdit.Click
        ' Same flow as the taken-list edit, applied to the made list.
        Dim calentry As CalendarEntry = CType(lstOvertimeMade.SelectedItems.Item(0).Tag, CalendarEntry)
        If calentry.ActualStatus = "APPROVAL" Then
            Dim frm As New FormSetCalendarEntry(calentry, New List(Of AbsenceUser) From {calentry.User}, True)
            AddHandler frm.SaveClicked, AddressOf UpdateOverTimeEntryLists
            frm.ShowDialog()
        End If
    End Sub

    Private Sub btnOverTimeMadeRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnOverTimeMadeRemove.Click
        ' Confirmation comes first. Only after Yes is the selection checked, and then only the
        ' first selected entry is deleted before the lists are rebuilt.
        If MessageBox.Show(My.Resources.WORD_Delete_Overtime_Entry, _
                     Application.ProductName, _
                     MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            If lstOvertimeMade.SelectedItems.Count > 0 Then
                Program.UM4.DeleteCalendarEntry(CType(lstOvertimeMade.SelectedItems.Item(0).Tag, CalendarEntry))
                UpdateOverTimeEntryLists(True)
            End If
        End If
    End Sub

    Private Sub btnOvertimeTakenRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOvertimeTakenRemove.Click
        ' Same as the made-list removal, applied to the taken list.
        If MessageBox.Show(My.Resources.WORD_Delete_Overtime_Entry, _
               Application.ProductName, _
               MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            If lstOvertimeTaken.SelectedItems.Count > 0 Then
                Program.UM4.DeleteCalendarEntry(CType(lstOvertimeTaken.SelectedItems.Item(0).Tag, CalendarEntry))
                UpdateOverTimeEntryLists(True)
            End If
        End If
    End Sub

    Private Sub lstOvertimeUser_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstOvertimeUser.ColumnClick
        ' Set the appropriate sort order.
        Select Case lstOvertimeUser.Sorting
            Case SortOrder.None
                lstOvertimeUser.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstOvertimeUser.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstOvertimeUser.Sorting = SortOrder.Ascending
        End Select

        ' Assigning ListViewItemSorter makes the ListView sort right away. The user list uses
        ' ListViewItemComparer instead of the mixed comparer, and Colorize runs after the sort.
        lstOvertimeUser.ListViewItemSorter = New ListViewItemComparer(e.Column, lstOvertimeUser.Sorting)

        Colorize()
    End Sub

    Private Sub lstOvertimeMade_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstOvertimeMade.ColumnClick
        ' Set the appropriate sort order.
        Select Case lstOvertimeMade.Sorting
            Case SortOrder.None
                lstOvertimeMade.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstOvertimeMade.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstOvertimeMade.Sorting = SortOrder.Ascending
        End Select

        ' Assigning the sorter sorts immediately, with date-aware comparison for this list.
        lstOvertimeMade.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstOvertimeMade.Sorting)
    End Sub

    Private Sub lstOvertimeTaken_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstOvertimeTaken.ColumnClick
        ' Set the appropriate sort order.
        Select Case lstOvertimeTaken.Sorting
            Case SortOrder.None
                lstOvertimeTaken.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstOvertimeTaken.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstOvertimeTaken.Sorting = SortOrder.Ascending
        End Select

        ' Same column-click sorting as the made list.
        lstOvertimeTaken.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstOvertimeTaken.Sorting)
    End Sub

    Private Sub lstManOvertime_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstManOvertime.ColumnClick
        ' Set the appropriate sort order.
        Select Case lstManOvertime.Sorting
            Case SortOrder.None
                lstManOvertime.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstManOvertime.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstManOvertime.Sorting = SortOrder.Ascending
        End Select

        ' Same column-click sorting as the made list.
        lstManOvertime.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstManOvertime.Sorting)
    End Sub

    ''' <summary>
    ''' When True, CloseThis leaves the saved pop-up setting untouched.
    ''' </summary>
    Public Property SeparateWindowMode() As Boolean

        Get
            Return _separatewindowMode
        End Get

        Set(ByVal value As Boolean)
            _separatewindowMode = value
        End Set
    End Property

    ''' <summary>
    ''' Opens the properties dialog modally, titled with the localized "properties of" text and the
    ''' entry type's name.
    ''' </summary>
    Private Sub ShowEntry(ByVal calEntry As CalendarEntry)
        Dim frm As New FormEntryProperties()
        Dim entry As CalendarEntry = calEntry
        frm.Entry = entry
        frm.Text = My.Resources.WORD_PropertiesOf & ": " & entry.Type.AbsName
        frm.ShowDialog()
    End Sub

    Private Sub lstOvertimeMade_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstOvertimeMade.DoubleClick
        ' A double-click with no selection does nothing.
        If lstOvertimeMade.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstOvertimeMade.SelectedItems.Item(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub lstOvertimeTaken_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstOvertimeTaken.DoubleClick
        If lstOvertimeTaken.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstOvertimeTaken.SelectedItems.Item(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub lstManOvertime_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstManOvertime.DoubleClick
        If lstManOvertime.SelectedItems.Count > 0 Then
            ShowEntry(DirectCast(lstManOvertime.SelectedItems.Item(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub chkShowTimeInComment_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowTimeInComment.CheckedChanged
        ' The time spinner handlers below act only while this box is checked, so hiding the panel
        ' also stops the automatic hour calculation.
        lblManualTime.Visible = chkShowTimeInComment.Checked
        pnlFromTo.Visible = chkShowTimeInComment.Checked
    End Sub

    Private Sub manualTimeStart_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numFromMinute.ValueChanged, numFromHour.ValueChanged
        ' A change to the start time pushes the end time up so that end is never before start,
        ' then recomputes the overtime hours from the span.
        If (chkShowTimeInComment.Checked) Then

            ' Set by the end-time handler when it moved the start values itself. The first event
            ' after that is consumed here and the flag is cleared.
            If (skipNextTimeAdjust) Then
                skipNextTimeAdjust = False
                Return
            End If

            ' Both times use the same calendar day, so their difference depends only on hours and
            ' minutes.
            Dim timeStart = New DateTime(2100, 1, 1, Convert.ToInt32(numFromHour.Value), Convert.ToInt32(numFromMinute.Value), 0)
            Dim timeEnd = New DateTime(2100, 1, 1, Convert.ToInt32(numToHour.Value), Convert.ToInt32(numToMinute.Value), 0)

            If (timeEnd < timeStart) Then

                ' Setting numToHour and numToMinute raises manualTimeEnd_ValueChanged; the flag
                ' makes the first of those calls return without adjusting the start again.
                skipNextTimeAdjust = True

                numToHour.Value = numFromHour.Value
                numToMinute.Value = numFromMinute.Value

                timeEnd = timeStart

            End If

            ' for setting hour automaticly (positive or negative depending on previous sign)
            Dim sign = If(numOverTimeHours.Value >= 0, 1, -1)

            numOverTimeHours.Value = Convert.ToDecimal(Math.Abs((timeEnd - timeStart).TotalHours) * sign)

        End If

    End Sub


    Private Sub manualTimeEnd_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numToMinute.ValueChanged, numToHour.ValueChanged
        ' Mirror of the start handler: a change to the end time pulls the start back so that start
        ' never exceeds end, then recomputes the hours.
        If (chkShowTimeInComment.Checked) Then

            If (skipNextTimeAdjust) Then
                skipNextTimeAdjust = False
                Return
            End If

            Dim timeStart = New DateTime(2100, 1, 1, Convert.ToInt32(numFromHour.Value), Convert.ToInt32(numFromMinute.Value), 0)
            Dim timeEnd = New DateTime(2100, 1, 1, Convert.ToInt32(numToHour.Value), Convert.ToInt32(numToMinute.Value), 0)

            If (timeStart > timeEnd) Then

                ' Stops the start-time handler, raised by the two assignments below, from reacting
                ' to this change.
                skipNextTimeAdjust = True

                numFromHour.Value = numToHour.Value
                numFromMinute.Value = numToMinute.Value

                timeStart = timeEnd

            End If

            ' for setting hour automaticly (positive or negative depending on previous sign)
            Dim sign = If(numOverTimeHours.Value >= 0, 1, -1)

            ' Same signed calculation as in the start handler. For example, 13:15 to 17:45 with a
            ' positive field gives 4.5.
            numOverTimeHours.Value = Convert.ToDecimal(Math.Abs((timeEnd - timeStart).TotalHours) * sign)

        End If

    End Sub


    Private Sub localizeDateTimePickers(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiRangeUntil.LocalizeString, dtiSelRangeFrom.LocalizeString, dtiManualDate.LocalizeString
        ' Supplies localized text for the calendar's Clear and Today buttons of the three date
        ' pickers; all other keys are left unhandled, so the control keeps its own text.
        Select Case e.Key
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = My.Resources.WORD_Clear
                e.Handled = True
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = My.Resources.WORD_Today
                e.Handled = True
        End Select
    End Sub

End Class
