' Fills and maintains the overtime panel: a user list for the organisational unit chosen in the
' tree, per-user overtime totals for the selected date range, detail lists of the selected user's
' entries, and a yearly summary. LoadUserList builds one row per user and puts an empty
' CalendarEntryList in each row's first subitem. LoadOverTimeList fetches the entries for the
' whole range in one call and distributes them into those lists, so the user list must be loaded
' before the entries. UpdateOverTimeEntryLists then rebuilds the three detail lists, and through
' UpdateYearOverView the summary, from the selected row's list. Manual entries are created or
' changed in an editor group whose Tag marks the mode, and each successful change through UM4 is
' followed by a full reload.
Imports EvrolorUtils
Imports Evrolor.Common

Imports EvroLor.AbsenceManagement
Imports EvroLor.UserManagement
Imports EvroLor.Utils

Partial Public Class PanelOvertime
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    ' Event OnClose, to let the Mainform know that the panel is closing or got new content to show

    ' Legt den Popup-Status des Panels fest
    ' Legt den offen-Status als Eigenschaft fest
    ' Lege fest, ob das Panel über eine eigene Form (Statt Kontextmenü) angezeigt wird

    ''' <summary>
    ''' LoadUserList - lädt die Anzeige der Benutzer
    ''' </summary>
    Private Sub LoadUserList()
        ' Clearing first means no row from the previous unit survives; _actUserList is replaced
        ' too, because LoadOverTimeList queries entries for exactly these users.
        lstOvertimeUser.Items.Clear()
        _actUserList = UM4.GetUserListLight(organisationTreeview.SelectedUnit, 1, False)


        ' Rows appear in ascending ID order, independent of the order UM4 returns them in.
        _actUserList.Sort(Function(u1 As AbsenceUser, u2 As AbsenceUser) u1.ID.CompareTo(u2.ID))

        Dim actUser As User
        Dim actLstItem As ListViewItem
        For Each actUser In _actUserList

            ' The ID is zero-padded to eight digits, e.g. 42 becomes "00000042", so IDs of up to
            ' eight digits line up and compare as text in numeric order.
            actLstItem = New ListViewItem(actUser.ID.ToString.PadLeft(8, "0"c))

            ' Column layout is fixed: 0 ID, 1 first name, 2 surname, 3 org unit, 4 made, 5 taken,
            ' 6 total; LoadOverTimeList writes columns 4 to 6 by index.
            actLstItem.SubItems.Add(actUser.FirstName)
            actLstItem.SubItems.Add(actUser.SurName)
            actLstItem.SubItems.Add(actUser.OrgUnit.Name)
            actLstItem.SubItems.Add("0")
            ' Each numeric column gets the monospaced Consolas font so the hour values align.
            actLstItem.SubItems(actLstItem.SubItems.Count - 1).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            actLstItem.SubItems.Add("0")
            actLstItem.SubItems(actLstItem.SubItems.Count - 1).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            actLstItem.SubItems.Add("0")
            actLstItem.SubItems(actLstItem.SubItems.Count - 1).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            ' The first subitem's Tag holds this user's entry list, filled later by
            ' LoadOverTimeList; the item Tag holds the user itself, used for ID matching and for
            ' UM4 calls.
            actLstItem.SubItems(0).Tag = New CalendarEntryList
            actLstItem.Tag = actUser
            ' Image 1 is used for female users; every other gender value, including unset, gets
            ' image 0.
            Select Case actUser.Gender
                Case Gender.female
                    actLstItem.ImageIndex = 1
                Case Else
                    actLstItem.ImageIndex = 0
            End Select
            lstOvertimeUser.Items.Add(actLstItem)
        Next

        ' Runs after all rows are added, because the alternating colours depend on the final row
        ' order.
        Colorize()
    End Sub

    ''' <summary>
    ''' LoadOverTimeList - lädt die Überstunden-Einträge
    ''' </summary>
    Private Sub LoadOverTimeList()
        ' The end bound is the day after dtiRangeUntil minus one second: a value at midnight of a
        ' day becomes 23:59:59 of that same day, so entries on the last day are included.
        _actOvertimeList = UM4.GetOvertimeEntriesOfUsers(_actUserList, dtiSelRangeFrom.Value, dtiRangeUntil.Value.AddDays(1).AddSeconds(-1), True)

        Dim calenList As CalendarEntryList

        ' Each row's list is emptied before redistribution so entries from a previous load are not
        ' counted twice; the cleared list's totals are written at once as the row's starting
        ' display.
        For Each item As ListViewItem In lstOvertimeUser.Items
            calenList = CType(item.SubItems(0).Tag, CalendarEntryList)

            calenList.Clear()

            item.SubItems(4).Text = Math.Round(calenList.OvertimeMadeInHours, 2).ToString("0.00")
            item.SubItems(4).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            item.SubItems(5).Text = Math.Round(calenList.OvertimeTakenInHours, 2).ToString("0.00")
            item.SubItems(5).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            item.SubItems(6).Text = Math.Round(calenList.TotalOvertimeInHours, 2).ToString("0.00")
            item.SubItems(6).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Next

        ' Liste durchlaufen und Einträge verteilen
        For Each calenEntry As CalendarEntry In _actOvertimeList
            ' Each entry goes to the first row whose user ID matches; entries for users not in the
            ' list are not shown anywhere.
            For Each item As ListViewItem In lstOvertimeUser.Items
                If CType(item.Tag, AbsenceUser).ID = CType(calenEntry.User, User).ID Then
                    CType(item.SubItems(0).Tag, CalendarEntryList).Add(calenEntry)
                    Exit For
                End If
            Next
        Next

        ' After distribution the totals are recomputed from the filled lists.
        For Each item As ListViewItem In lstOvertimeUser.Items
            calenList = CType(item.SubItems(0).Tag, CalendarEntryList)
            item.SubItems(4).Text = Math.Round(calenList.OvertimeMadeInHours, 2).ToString("0.00")
            item.SubItems(5).Text = Math.Round(calenList.OvertimeTakenInHours, 2).ToString("0.00")
            ' The total column adds the carry-over from the previous year, taken from the year of
            ' dtiSelRangeFrom, to this range's balance, e.g. 5.00 carried plus 3.25 gives 8.25.
            item.SubItems(6).Text = Math.Round(calenList.TotalOvertimeInHours + UM4.GetOverTimeLeaveOfPrevYearInHours(CType(item.Tag, AbsenceUser), dtiSelRangeFrom.Value.Year), 2).ToString("0.00")
        Next
    End Sub

    ''' <summary>
    ''' UpdateOverTimeEntryLists - Lädt und aktualisiert die Liste der Überstunden-Einträge
    ''' </summary>
    Private Sub UpdateOverTimeEntryLists(cel As CalendarEntryList)
        ' This overload ignores its argument and refreshes the detail lists without reloading from
        ' UM4; its signature accepts a CalendarEntryList so it can be wired to a callback that
        ' supplies one.
        UpdateOverTimeEntryLists(False)
    End Sub
    ''' <summary>
    ''' By default the entries are reloaded from UM4 first; passing False only redraws from the
    ''' lists already held in the rows.
    ''' </summary>
    Private Sub UpdateOverTimeEntryLists(Optional reloadOvetimeLists As Boolean = True)
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the possibly slow reload starts.
        Application.DoEvents()

        Dim actCalEntryList As CalendarEntryList
        Dim actListViewItem As ListViewItem
        Dim dec_Hours_of_Time As Decimal = 0D

        lstOvertimeMade.Items.Clear()
        lstOvertimeTaken.Items.Clear()
        lstManOvertime.Items.Clear()

        ' All entry buttons are disabled because clearing the lists removed any selection; the
        ' SelectedIndexChanged handlers enable them again.
        btnOverTimeMadeProperties.Enabled = False
        btnOverTimeMadeEdit.Enabled = False
        btnOverTimeMadeRemove.Enabled = False
        btnOverTimeTakenProperties.Enabled = False
        btnOvertimeTakenEdit.Enabled = False
        btnOvertimeTakenRemove.Enabled = False
        btnManualEntryEdit.Enabled = False
        btnManualEntryRemove.Enabled = False

        If reloadOvetimeLists Then LoadOverTimeList()
        ' Überstundenübersicht laden
        UpdateYearOverView()

        ' Without a selected user the detail lists stay empty; UpdateYearOverView has already
        ' reset the summary to zero, and the cursor must be restored before leaving.
        If lstOvertimeUser.SelectedItems.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The details come from the list LoadOverTimeList attached to the selected row, so they
        ' cover the chosen date range.
        actCalEntryList = CType(lstOvertimeUser.SelectedItems(0).SubItems(0).Tag, CalendarEntryList)

        For Each actCalEntry As CalendarEntry In actCalEntryList
            ' Minutes are converted to hours as Decimal, e.g. 90 minutes gives 1.50; PadLeft(7)
            ' right-aligns the text in the monospaced column.
            dec_Hours_of_Time = CDec(actCalEntry.OverTimeMinutes) / 60
            actListViewItem = New ListViewItem(Math.Round(dec_Hours_of_Time, 2).ToString("0.00").PadLeft(7))
            actListViewItem.Tag = actCalEntry
            actListViewItem.SubItems(actListViewItem.SubItems.Count - 1).Font = New Font("Consolas", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            actListViewItem.SubItems.Add(actCalEntry.EntryStart.ToShortDateString)
            ' The last element of ChangeEntries is treated as the latest change; its date, name
            ' and changing user fill the next three columns, or "-" when there are none.
            If actCalEntry.ChangeEntries.Count > 0 Then
                actListViewItem.SubItems.Add(actCalEntry.ChangeEntries.Item(actCalEntry.ChangeEntries.Count - 1).ChangeDate.ToShortDateString)
            Else
                actListViewItem.SubItems.Add("-")
            End If

            If actCalEntry.ChangeEntries.Count > 0 Then
                actListViewItem.SubItems.Add(actCalEntry.ChangeEntries.Item(actCalEntry.ChangeEntries.Count - 1).ChangeName)
            Else
                actListViewItem.SubItems.Add("-")
            End If

            If actCalEntry.ChangeEntries.Count = 0 Then
                actListViewItem.SubItems.Add("-")
            ElseIf actCalEntry.ChangeEntries.Item(actCalEntry.ChangeEntries.Count - 1).ChangerUser.ID > 0 Then
                actListViewItem.SubItems.Add(actCalEntry.ChangeEntries.Item(actCalEntry.ChangeEntries.Count - 1).ChangerUser.FirstName & " " & actCalEntry.ChangeEntries.Item(actCalEntry.ChangeEntries.Count - 1).ChangerUser.SurName)
            Else
                actListViewItem.SubItems.Add("Admin")
            End If

            ' Entry types visible in the app go to the made or taken lists by CalClass; a visible
            ' type with any other class is not added to any list.
            If actCalEntry.Type.VisibleInApp Then
                ' Eintrag kommt aus der Abwesenheitsliste und kann hier bearbeitet werden
                If actCalEntry.Type.CalClass = "OVERTIME_MADE" Then
                    ' Stunden gemacht
                    lstOvertimeMade.Items.Add(actListViewItem)
                ElseIf actCalEntry.Type.CalClass = "OVERTIME_TAKEN" Then
                    lstOvertimeTaken.Items.Add(actListViewItem)
                End If
            Else
                ' Eintrag wurde manuell erstellt und zugeordnet und kann nur über die Zeiterfassung bearbeitet werden
                If actCalEntry.Type.CalClass = "OVERTIME_MADE" Then
                    ' Entries of hidden types all go to the manual list, coloured green for made
                    ' and red for taken.
                    actListViewItem.SubItems.Item(0).ForeColor = Color.Green
                ElseIf actCalEntry.Type.CalClass = "OVERTIME_TAKEN" Then
                    actListViewItem.SubItems.Item(0).ForeColor = Color.Red
                    ' Taken entries are always shown negative whatever the stored sign, e.g. 90 or
                    ' -90 minutes both display as -1.50.
                    actListViewItem.Text = (Math.Abs(dec_Hours_of_Time) * -1).ToString("0.00").PadLeft(7)
                End If
                lstManOvertime.Items.Add(actListViewItem)
            End If

        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' UpdateYearOverView - updatet die Übersicht der Überstunden
    ''' </summary>
    Private Sub UpdateYearOverView()
        Dim _actuallCalendarList As New CalendarEntryList
        ' The full-year range is used only when the selected row holds no entry list.
        Dim dteStartOfYear As New Date(CType(cboYear.SelectedItem, Integer), 1, 1)
        Dim dteEndOfYear As New Date(CType(cboYear.SelectedItem, Integer), 12, 31, 23, 59, 59)

        Dim dec_Hours_Of_Time As Decimal = 0D

        ' All four value rows are reset first, so the summary shows zeros when no user is
        ' selected.
        lstYearOverView.Items.Item(0).SubItems.Item(1).Text = dec_Hours_Of_Time.ToString("0.00")
        lstYearOverView.Items.Item(1).SubItems.Item(1).Text = dec_Hours_Of_Time.ToString("0.00")
        lstYearOverView.Items.Item(2).SubItems.Item(1).Text = dec_Hours_Of_Time.ToString("0.00")
        lstYearOverView.Items.Item(3).SubItems.Item(1).Text = dec_Hours_Of_Time.ToString("0.00")

        If lstOvertimeUser.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim actUser As AbsenceUser = CType(lstOvertimeUser.SelectedItems(0).Tag, AbsenceUser)
        ' The row's list is preferred; it covers the dtiSelRangeFrom to dtiRangeUntil range, which
        ' equals the full year only when the range was set from cboYear.
        If lstOvertimeUser.SelectedItems(0).SubItems(0).Tag IsNot Nothing Then
            _actuallCalendarList = CType(lstOvertimeUser.SelectedItems(0).SubItems(0).Tag, CalendarEntryList)
        Else
            ' Fallback that fetches the selected user's entries for the whole year from UM4.
            _actuallCalendarList = UM4.GetOvertimeEntriesOfUser(actUser, dteStartOfYear, dteEndOfYear, True, True, True)
        End If

        ' Row 0 is the carry-over from the previous year, rows 1 and 2 are made and taken, and row
        ' 3 is carry-over plus the list's total.
        lstYearOverView.Items.Item(0).SubItems.Item(1).Text = UM4.GetOverTimeLeaveOfPrevYearInHours(actUser, dtiSelRangeFrom.Value.Year).ToString("0.00")
        lstYearOverView.Items.Item(1).SubItems.Item(1).Text = Math.Round(_actuallCalendarList.OvertimeMadeInHours, 2).ToString("0.00")
        lstYearOverView.Items.Item(2).SubItems.Item(1).Text = Math.Round(_actuallCalendarList.OvertimeTakenInHours, 2).ToString("0.00")
        lstYearOverView.Items.Item(3).SubItems.Item(1).Text = Math.Round(UM4.GetOverTimeLeaveOfPrevYearInHours(actUser, dtiSelRangeFrom.Value.Year) + _actuallCalendarList.TotalOvertimeInHours, 2).ToString("0.00")

    End Sub

    ''' <summary>
    ''' Colorize - zum einfärben der Listeneinträge
    ''' </summary>
    Private Sub Colorize()
        ' Rows alternate white and light yellow starting with white; each subitem gets the row
        ' colour so the whole row shares it.
        Dim switchColor As Boolean = False
        For Each item As ListViewItem In lstOvertimeUser.Items
            If switchColor Then item.BackColor = Color.FromArgb(255, 255, 192) Else item.BackColor = Color.White
            For i = 0 To item.SubItems.Count - 1
                item.SubItems(i).BackColor = item.BackColor
            Next
            switchColor = Not switchColor
        Next
    End Sub

    ''' <summary>
    ''' When the panel runs in its own window that window is closed; otherwise the popup setting is
    ''' stored, unless in separate-window mode, and OnClose tells the main form.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As System.EventArgs) Handles btnClose.Click
        ' Legt den offen-Status als Eigenschaft fest
        _openedvalue = False

        ' Prüfen ob das Panel "angepinnt" ist und, falls nicht alle Werte speichern
        If _poppedupvalue Then
            ' Falls es in einem eigenen Fenster angezeigt wird, Fenster schließen
            Me.FindForm.Close()
        Else
            ' Configwerte nur im Kontextmenü speichern
            If _separatewindowMode = False Then
                ' In this branch _poppedupvalue is False, so False is what gets saved.
                My.Settings.UM4_UI_PopUp_Overtime = _poppedupvalue
                My.Settings.Save()
            End If

            ' Das Schließen-Event auslösen und mitteilen, dass das Panel geschlossen wurde, als PopUpAblePanel
            RaiseEvent OnClose(False, _poppedupvalue)
        End If
    End Sub

    ''' <summary>
    ''' Saves the popup state unless in separate-window mode, marks the panel closed and raises
    ''' OnClose with the current popup state.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        If _separatewindowMode = False Then
            My.Settings.UM4_UI_PopUp_Overtime = _poppedupvalue
            My.Settings.Save()
        End If
        ' Legt den offen-Status als Eigenschaft fest
        _openedvalue = False

        RaiseEvent OnClose(False, _poppedupvalue)
    End Sub

    Private Sub organisationTreeview_SelectedUnitChanged(unit As OrganisationalUnit) Handles organisationTreeview.SelectedUnitChanged
        ' Users must be reloaded before the entries, because entries are fetched for _actUserList
        ' and distributed into its rows.
        LoadUserList()
        UpdateOverTimeEntryLists()
        ' Adding is disabled because the rebuilt user list has no selection.
        btnAddOvertime.Enabled = False
    End Sub

    Private Sub dtiSelRangeFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtiSelRangeFrom.ValueChanged
        ' A changed start date reloads all entries for the new range.
        UpdateOverTimeEntryLists()
    End Sub

    Private Sub dtiRangeUntil_Click(sender As Object, e As EventArgs) Handles dtiRangeUntil.Click
        ' Clicking the end date control reloads the entries with the current range.
        UpdateOverTimeEntryLists()
    End Sub

    Private Sub btnAddOvertime_Click(sender As System.Object, e As System.EventArgs) Handles btnAddOvertime.Click

        ' A Nothing Tag puts the editor in create mode for btnSaveManualOvertime.
        grpAddEditOvertime.Tag = Nothing

        dtiManualDate.Value = Date.Now
        numOverTimeHours.Value = 0D
        txtComment.Text = String.Empty

        grpAddEditOvertime.Visible = True
    End Sub

    Private Sub btnManualEntryEdit_Click(sender As Object, e As EventArgs) Handles btnManualEntryEdit.Click

        ' Requires a selected manual entry; the edit button is only enabled while one is selected.
        Dim actOvertimeEntry As CalendarEntry = CType(lstManOvertime.SelectedItems(0).Tag, CalendarEntry)

        ' Storing the entry in the Tag switches the editor to change mode.
        grpAddEditOvertime.Tag = actOvertimeEntry

        dtiManualDate.Value = actOvertimeEntry.EntryStart

        ' The sign comes from the class: made becomes positive, taken negative, e.g. a taken entry
        ' of 90 minutes shows -1.5 hours.
        If actOvertimeEntry.Type.CalClass = "OVERTIME_MADE" Then
            numOverTimeHours.Value = Math.Abs(CDec(actOvertimeEntry.OverTimeMinutes)) / 60
        ElseIf actOvertimeEntry.Type.CalClass = "OVERTIME_TAKEN" Then
            numOverTimeHours.Value = (Math.Abs(CDec(actOvertimeEntry.OverTimeMinutes)) / 60) * -1
        End If

        chkShowTimeInComment.Checked = False
        txtComment.Text = actOvertimeEntry.Comment

        ' If the comment's first line holds a "from - to" time pair as written by
        ' btnSaveManualOvertime, the times go into the time fields and only the text after the
        ' first CrLf stays in the comment box.
        Dim timeline As String() = actOvertimeEntry.Comment.Split(New String() {Environment.NewLine},
                                                                  StringSplitOptions.None)
        Dim firstLine As String = timeline.First()
        If firstLine.Contains("-") Then
            Dim splittedTimes As String() = firstLine.Split(New Char() {"-"c})
            Dim fromDate As DateTime
            Dim toDate As DateTime
            ' If either side fails to parse, the whole comment stays in the box and the time
            ' option stays unchecked.
            If DateTime.TryParse(splittedTimes(0), fromDate) AndAlso DateTime.TryParse(splittedTimes(1), toDate) Then
                numFromHour.Value = fromDate.Hour
                numFromMinute.Value = fromDate.Minute
                numToHour.Value = toDate.Hour
                numToMinute.Value = toDate.Minute
                chkShowTimeInComment.Checked = True
                If actOvertimeEntry.Comment.Contains(ControlChars.CrLf) Then
                    txtComment.Text = actOvertimeEntry.Comment.Substring(
                        actOvertimeEntry.Comment.IndexOf(ControlChars.CrLf) + ControlChars.CrLf.Length)
                Else
                    txtComment.Text = String.Empty
                End If
            End If
        End If

        grpAddEditOvertime.Visible = True
    End Sub

    Private Sub btnSaveManualOvertime_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveManualOvertime.Click
        ' A fresh entry is built for create mode; in change mode it is replaced by the edited
        ' entry, so the user set next applies only to new entries.
        Dim actOvertimeEntry = New EvroLor.Utils.CalendarEntry(dtiManualDate.Value, dtiManualDate.Value, 0, Nothing, Nothing, "", True, Nothing, Nothing, 0, Nothing, "")
        Dim isOvertimeMade As Boolean = False
        Dim sOperation As String = "CREATE"
        Dim dblOvertimeHours As Decimal

        actOvertimeEntry.User = CType(lstOvertimeUser.SelectedItems(0).Tag, AbsenceUser)

        If grpAddEditOvertime.Tag IsNot Nothing Then
            sOperation = "CHANGE"
            actOvertimeEntry = DirectCast(grpAddEditOvertime.Tag, CalendarEntry)
            actOvertimeEntry.EntryStart = dtiManualDate.Value
            actOvertimeEntry.EntryEnd = dtiManualDate.Value
        End If

        ' Zero or positive hours count as overtime made, negative hours as overtime taken.
        If numOverTimeHours.Value >= 0 Then
            isOvertimeMade = True
        End If

        ' Stunden in Minuten wandeln
        dblOvertimeHours = numOverTimeHours.Value
        ' Hours become minutes and are rounded to an Int32 by Convert, e.g. 1.25 gives 75 and -0.5
        ' gives -30, so taken entries are stored negative.
        dblOvertimeHours = dblOvertimeHours * 60

        actOvertimeEntry.OverTimeMinutes = Convert.ToInt32(dblOvertimeHours)


        If chkShowTimeInComment.Checked Then
            ' Only the hour and minute of these values are used; ToShortTimeString formats them in
            ' the current culture.
            Dim fromHourMinute As New Date(2100, 1, 1, System.Convert.ToInt32(numFromHour.Value),
                                           System.Convert.ToInt32(numFromMinute.Value), 0)
            Dim toHourMinute As New Date(2100, 1, 1, System.Convert.ToInt32(numToHour.Value),
                                         System.Convert.ToInt32(numToMinute.Value), 0)
            ' The format "from - to", CrLf, then the comment is what btnManualEntryEdit parses
            ' back into the time fields.
            actOvertimeEntry.Comment = fromHourMinute.ToShortTimeString & " - " &
                                       toHourMinute.ToShortTimeString & ControlChars.CrLf &
                                       txtComment.Text
        Else
            actOvertimeEntry.Comment = txtComment.Text
        End If

        ' A result above zero counts as success: the entries reload and the editor closes;
        ' otherwise the editor stays open with its values.
        If UM4.SetManualOverTimeEntry(actOvertimeEntry, isOvertimeMade, sOperation) > 0 Then
            UpdateOverTimeEntryLists()
            grpAddEditOvertime.Visible = False
        End If


    End Sub

    Private Sub btnCancelManualOvertime_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelManualOvertime.Click
        ' The editor is hidden without saving; its fields are reset the next time add or edit
        ' opens it.
        grpAddEditOvertime.Visible = False
    End Sub

    Private Sub lstYearOverView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstYearOverView.SelectedIndexChanged
        ' Selection is cleared at once, so the summary rows cannot be selected.
        lstYearOverView.SelectedItems.Clear()
    End Sub

    Private Sub lstOvertimeUser_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstOvertimeUser.SelectedIndexChanged
        If lstOvertimeUser.SelectedItems.Count > 0 Then
            btnAddOvertime.Enabled = True
        Else
            btnAddOvertime.Enabled = False
        End If

        ' Only the detail lists and summary are redrawn for the new selection, using the rows'
        ' existing entry lists without a reload.
        UpdateOverTimeEntryLists(False)
    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Dim dteOldStartDate As Date
        Dim dteOldEndDate As Date
        Dim dec_lastYearTime As Decimal = 0D
        Dim dec_value_of_Time As Decimal = 0D
        Dim dec_newLastYearTime As Decimal

        ' The range is set to the whole selected year. If the start date already equals the first
        ' of January, setting it would not raise ValueChanged, so the update is called directly;
        ' otherwise the ValueChanged handler performs it.
        dtiRangeUntil.Value = New Date(CType(cboYear.SelectedItem, Integer), 12, 31)
        If dtiSelRangeFrom.Value = New Date(CType(cboYear.SelectedItem, Integer), 1, 1) Then
            UpdateOverTimeEntryLists()
        Else
            dtiSelRangeFrom.Value = New Date(CType(cboYear.SelectedItem, Integer), 1, 1)
        End If
        dteOldStartDate = New Date(CType(cboYear.SelectedItem, Integer), 1, 1)
        dteOldEndDate = New Date(CType(cboYear.SelectedItem, Integer), 12, 31, 23, 59, 59)

        ' The carry-over shown before the refresh is kept so the summary is rebuilt a second time
        ' if the new value differs.
        Decimal.TryParse(lstYearOverView.Items.Item(0).SubItems.Item(1).Text, dec_lastYearTime)
        Decimal.TryParse(lstYearOverView.Items.Item(3).SubItems.Item(1).Text, dec_value_of_Time)
        UpdateYearOverView()

        Decimal.TryParse(lstYearOverView.Items.Item(0).SubItems.Item(1).Text, dec_newLastYearTime)
        If dec_lastYearTime <> dec_newLastYearTime Then
            UpdateYearOverView()
        End If
    End Sub

    Private Sub cboYear_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        ' Changing the year sets the range to that whole year and reloads the entries.
        dtiSelRangeFrom.Value = New Date(CType(cboYear.SelectedItem, Integer), 1, 1)
        dtiRangeUntil.Value = New Date(CType(cboYear.SelectedItem, Integer), 12, 31)

        UpdateOverTimeEntryLists()
    End Sub

    Private Sub lstManOvertime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstManOvertime.SelectedIndexChanged
        ' The editor is hidden when the manual selection changes so it never shows a stale entry;
        ' edit and remove follow the selection.
        grpAddEditOvertime.Visible = False
        If lstManOvertime.SelectedItems.Count > 0 Then
            btnManualEntryEdit.Enabled = True
            btnManualEntryRemove.Enabled = True
        Else
            btnManualEntryEdit.Enabled = False
            btnManualEntryRemove.Enabled = False
        End If
    End Sub

    Private Sub btnManualEntryRemove_Click(sender As Object, e As EventArgs) Handles btnManualEntryRemove.Click
        ' Deletion happens only after confirmation and only if an entry is still selected,
        ' followed by a full reload.
        If MessageBox.Show(My.Resources.Resources.WORD_Delete_Overtime_Entry, Application.ProductName, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            If lstManOvertime.SelectedItems.Count > 0 Then
                UM4.DeleteCalendarEntry(CType(lstManOvertime.SelectedItems(0).Tag, CalendarEntry))
                UpdateOverTimeEntryLists()
            End If
        End If

    End Sub

    Private Sub lstOvertimeMade_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOvertimeMade.SelectedIndexChanged
        ' The properties, edit and remove buttons for made entries follow the selection.
        If lstOvertimeMade.SelectedItems.Count > 0 Then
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
        ' The properties, edit and remove buttons for taken entries follow the selection.
        If lstOvertimeTaken.SelectedItems.Count > 0 Then
            btnOverTimeTakenProperties.Enabled = True
            btnOvertimeTakenEdit.Enabled = True
            btnOvertimeTakenRemove.Enabled = True
        Else
            btnOverTimeTakenProperties.Enabled = False
            btnOvertimeTakenEdit.Enabled = False
            btnOvertimeTakenRemove.Enabled = False
        End If
    End Sub

    Private Sub btnOverTimeMadeProperties_Click(sender As Object, e As EventArgs) Handles btnOverTimeMadeProperties.Click
        ' Requires a selection, which the enabled state guarantees; the entry stored in the row
        ' Tag goes to ShowEntry.
        Dim calEntry As CalendarEntry = CType(lstOvertimeMade.SelectedItems(0).Tag, CalendarEntry)
        ShowEntry(calEntry)
    End Sub

    Private Sub btnOverTimeTakenProperties_Click(sender As Object, e As EventArgs) Handles btnOverTimeTakenProperties.Click
        ' Same as for made entries, using the taken list's selected row.
        Dim calEntry As CalendarEntry = CType(lstOvertimeTaken.SelectedItems(0).Tag, CalendarEntry)
        ShowEntry(calEntry)
    End Sub
End Class
