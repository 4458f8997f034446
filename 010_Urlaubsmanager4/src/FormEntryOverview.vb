''' <summary>
''' Shows one user's absence data for a date range across tabs: open applications, all entries,
''' totals per entry type, remaining leave per year, overtime and substitutions. On load the two
''' date pickers are set to 1 January and 31 December of Year, and every tab is filled from the
''' pickers through UM4 calls. ProofVisibility then decides which tabs and edit actions the
''' logged-in user gets. Double-clicks and context menus open detail or edit dialogs, whose events
''' either call Reload or are passed on to the owner as EntriesChanged or YearDataChanged. User and
''' Year must be set before the form is shown, because Load reads _user and builds dates from _year,
''' and the Date constructor rejects year 0. Several loaders share startDate, endDate and
''' _user.ActualCalendarEntries, so their calling order matters.
''' </summary>
Public Class FormEntryOverview
#Region "FormEntryOverview private Properties"
  '##############################################################################################
  'Properties and Variables
  '##############################################################################################
  Private _user As EvroLor.Utils.AbsenceUser
  ''' <summary>
  ''' Year whose full calendar range is loaded. A click on a row of the remaining-leave list also
  ''' overwrites it, which moves the pickers to that year.
  ''' </summary>
  Private _year As Int32
  ''' <summary>
  ''' Read only at the end of ProofVisibility. When True, the form opens on the substitution tab.
  ''' </summary>
  Private _showSubstitutions As Boolean = False
  ''' <summary>
  ''' Set by ProofVisibility and checked again before the year-data dialog opens, so it gates both
  ''' the menu button and the double-click on the remaining-leave list.
  ''' </summary>
  Private _enableRemainingLeaveEdit As Boolean = False

  ''' <summary>
  ''' Last range used by a loader. LoadEntries sets these to the picker dates, but
  ''' LoadRemainingLeave then overwrites them once per listed year. After Load or Reload, endDate
  ''' therefore holds 31 December of the last year that list returned, and btnEditOvertime uses that
  ''' year.
  ''' </summary>
  Private startDate As Date
  Private endDate As Date
#End Region

#Region "FormEntryOverview Load"
  '##############################################################################################
  'Form Functions
  '##############################################################################################

  Private Sub FormEntryOverview_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    ' The pickers must be set first because every loader reads them. LoadTotals has to run before
    ' LoadSubstitutions, since it refills _user.ActualCalendarEntries, which the "substitution by"
    ' list walks. ProofVisibility runs last so it hides tabs that are already filled.
    dtpFrom.Value = New Date(_year, 1, 1)
    dtpTo.Value = New Date(_year, 12, 31)
    LoadEntries()
    LoadTotals()
    LoadOvertimeEntries()
    LoadRemainingLeave()
    LoadOvertime()
    LoadSubstitutions()
    ProofVisibility()

  End Sub

  ''' <summary>
  ''' Decides tab visibility and the year-data edit right from the logged-in user's relation to
  ''' _user: an ID of 0 or the admin authorisation, the user's own record, or the user's level in
  ''' _user's org unit. Visibility and editability are set separately, so a hidden remaining-leave
  ''' tab can still come with the edit flag True through the authorisation.
  ''' </summary>
  Private Sub ProofVisibility()

    Dim myOrgUnit As EvroLor.Utils.AbsenceOrganisationalUnit = Nothing

    ' Any exception from the lookup is dropped and leaves myOrgUnit as Nothing. Unless the viewer
    ' is admin or views their own record, that leads to the branch that hides both tabs.
    Try
      myOrgUnit = UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(_user.OrgUnit.ID)
    Catch ex As Exception

    End Try
    ' A logged user with ID 0 or the UM_ADM_USERS authorisation sees both tabs and may always edit
    ' year data.
    If (0 = UM4.LoggedUser.ID) OrElse UM4.LoggedUser.HasAuthorisation("UM_ADM_USERS") Then
      'All is visible
      tiOverTime.Visible = True
      tiRemainingLeave.Visible = True
      _enableRemainingLeaveEdit = True

    Else
      ' Viewing one's own record always shows the tabs. Editing needs the year-data authorisation,
      ' or level 2 in the org unit together with the global parameter LEADER_MAY_EDIT_OWN_PROPS
      ' equal to "1".
      If UM4.LoggedUser.ID = _user.ID Then
        'if control is the user is allways visible
        tiOverTime.Visible = True
        tiRemainingLeave.Visible = True
        _enableRemainingLeaveEdit = UM4.LoggedUser.HasAuthorisation("UM_ALLOWED_TO_EDIT_YEAR_DATA")
        If (Not (myOrgUnit Is Nothing)) Then
          _enableRemainingLeaveEdit = _enableRemainingLeaveEdit OrElse (myOrgUnit.OrgUnitLevelOfLoggedUser = 2 AndAlso UM4.GetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS") = "1")
        End If
      ElseIf Not (myOrgUnit Is Nothing) Then
        ' For another user's record, level 2 shows the tabs and allows editing with the
        ' authorisation or when LEADER_MAY_EDIT_EMP_PROPS is "1". Level 1 does the same, but with
        ' TA_CAN_EDIT_EMPS instead.
        If myOrgUnit.OrgUnitLevelOfLoggedUser = 2 Then
          tiOverTime.Visible = True
          tiRemainingLeave.Visible = True
          _enableRemainingLeaveEdit = UM4.LoggedUser.HasAuthorisation("UM_ALLOWED_TO_EDIT_YEAR_DATA") OrElse UM4.GetGlobalParameter("LEADER_MAY_EDIT_EMP_PROPS") = "1"
        ElseIf myOrgUnit.OrgUnitLevelOfLoggedUser = 1 Then
          tiOverTime.Visible = True
          tiRemainingLeave.Visible = True
          _enableRemainingLeaveEdit = UM4.LoggedUser.HasAuthorisation("UM_ALLOWED_TO_EDIT_YEAR_DATA") OrElse UM4.GetGlobalParameter("TA_CAN_EDIT_EMPS") = "1"
        Else
          tiOverTime.Visible = False
          tiRemainingLeave.Visible = False
          _enableRemainingLeaveEdit = UM4.LoggedUser.HasAuthorisation("UM_ALLOWED_TO_EDIT_YEAR_DATA")
        End If
      Else
        tiOverTime.Visible = False
        tiRemainingLeave.Visible = False
        _enableRemainingLeaveEdit = UM4.LoggedUser.HasAuthorisation("UM_ALLOWED_TO_EDIT_YEAR_DATA")
      End If
    End If

    ' The property buttons of both context menus follow the same view right that the double-click
    ' handlers check.
    cbtnRemEdit.Enabled = _enableRemainingLeaveEdit
    cbtnAllProperties.Enabled = UM4.MayViewEntriesOfUser(_user)
    cbtnCurrentProperties.Enabled = cbtnAllProperties.Enabled

    'Further manipulation
    tiOverTime.Visible = tiOverTime.Visible AndAlso UM4.GetGlobalParameter("OVERTIME_MODULE") = "1"
    ' The overtime tab additionally needs the OVERTIME_MODULE parameter to be "1", even for
    ' admins. The totals tab depends only on the view right and ignores the branches above.
    tiTotals.Visible = UM4.MayViewEntriesOfUser(_user)

    If ShowSubstitutions Then
      tcEntryOverView.SelectedTab = tiSubstitutionFor
    End If
  End Sub

  ''' <summary>
  ''' Called just before a context menu pops up, so both Edit buttons reflect the row that was
  ''' right-clicked.
  ''' </summary>
  Private Sub AdjustEditability(ByVal ce As EvroLor.Utils.CalendarEntry)

    If UM4.MayEditEntry(ce, False) Then
      cbtnAllEdit.Enabled = True
      cbtnCurrentEdit.Enabled = True
    Else
      cbtnAllEdit.Enabled = False
      cbtnCurrentEdit.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Splits the user's entries in the picker range by status. APPLICATION, DEPUTYAPPROVAL and
  ''' PARTIALAPPROVAL rows go to the open list and, as gray copies, to the all-entries list.
  ''' APPROVAL, CANCELAPPLICATION, DISAPPROVAL, CANCELATION and PLAN rows go only to the all-entries
  ''' list, colored by status. Entries with any other status appear in neither list.
  ''' </summary>
  Private Sub LoadEntries()

    Dim lstItem As System.Windows.Forms.ListViewItem

    ' Undoes the disabling done by LoadSelectedAbsenceEntries, so a refresh returns the
    ' open-applications list to use.
    lstCurrent.Enabled = True
    lstCurrent.Items.Clear()
    lstEntries.Items.Clear()
    ' Uses only the date part of the pickers, unlike LoadTotals and the overtime loaders, which
    ' pass the full picker values.
    startDate = dtpFrom.Value.Date
    endDate = dtpTo.Value.Date

    Dim calEntries As EvroLor.Utils.CalendarEntryList = UM4.GetCalendarEntriesOfUser(_user.ID, startDate, endDate, True, True)
    calEntries.Sort()
    ' The user's holidays are appended to the list's own CalendarDates. Any entry whose user has
    ' no holidays yet gets that same set before its day columns are read below.
    calEntries.CalendarDates.AddRange(UM4.GetHolidayListOfUser(_user))
    For Each ce As EvroLor.Utils.CalendarEntry In calEntries

      If Not ce.User.ActualRegionHolidays.Any Then
        ce.User.ActualRegionHolidays.AddRange(calEntries.CalendarDates)
      End If

      lstItem = New System.Windows.Forms.ListViewItem
      lstItem.Tag = ce
      lstItem.Text = ce.Type.AbsName
      lstItem.SubItems.Add(ce.ActualStatusString)
      lstItem.SubItems.Add(ce.EntryStart.ToShortDateString)
      lstItem.SubItems.Add(ce.EntryEnd.ToShortDateString)

      ' Overtime types show hours taken from minutes, for example -135 minutes → 2.25 → "2.25
      ' Hours". Types counted in the vacation account show their charge value in days, and all
      ' others show their length in work days. Math.Abs makes negative values display as positive,
      ' and "0.##" turns 2.50 into "2.5" and 3 into "3".
      If ce.Type.IsOvertime Then
        lstItem.SubItems.Add(Math.Round(Math.Abs(ce.OverTimeMinutes) / 60, 2).ToString("0.##") + " " + My.Resources.WORD_Hours)
      ElseIf ce.Type.IsCalculatedInVacationAccount Then
        lstItem.SubItems.Add(Math.Abs(ce.TotalChargeValueInDays).ToString("0.##"))
      Else
        lstItem.SubItems.Add(Math.Abs(ce.TotalLengthInWorkDays).ToString("0.##"))
      End If
      lstItem.SubItems.Add(ce.TotalLengthInDays.ToString("0.##"))

      Select Case ce.ActualStatus

        ' A WinForms ListViewItem can belong to only one ListView, so the open list keeps the
        ' original row while the all-entries list gets a gray copy made by CopyOf.
        Case "APPLICATION"
          'Offene Anträge
          lstCurrent.Items.Add(lstItem)

          'Alle Einträge
          Dim lstClone As ListViewItem = CopyOf(lstItem)
          lstClone.ForeColor = Color.Gray
          For Each subitem As ListViewItem.ListViewSubItem In lstClone.SubItems
            subitem.ForeColor = Color.Gray
          Next
          lstEntries.Items.Add(lstClone)


        Case "APPROVAL"
          'Alle Einträge
          lstItem.ForeColor = Color.Green
          For Each subitem As ListViewItem.ListViewSubItem In lstItem.SubItems
            subitem.ForeColor = Color.Green
          Next
          lstEntries.Items.Add(lstItem)

        Case "CANCELAPPLICATION"
          'Alle Einträge
          lstItem.ForeColor = Color.Green
          For Each subitem As ListViewItem.ListViewSubItem In lstItem.SubItems
            subitem.ForeColor = Color.Green
          Next
          lstEntries.Items.Add(lstItem)

        Case "DISAPPROVAL"
          'Alle Einträge
          lstItem.ForeColor = Color.Red
          For Each subitem As ListViewItem.ListViewSubItem In lstItem.SubItems
            subitem.ForeColor = Color.Red
          Next
          lstEntries.Items.Add(lstItem)

        Case "CANCELATION"
          'Für diese ist kein Status vorgesehen. Diese sind früher aktuelle Eintrage
          lstItem.ForeColor = Color.Black
          For Each subitem As ListViewItem.ListViewSubItem In lstItem.SubItems
            subitem.ForeColor = Color.Black
          Next
          lstEntries.Items.Add(lstItem)

        ' Here lstItem itself is replaced by the copy. The open list still holds the original row,
        ' and only the copy is grayed.
        Case "DEPUTYAPPROVAL"
          'Offene Anträge
          lstCurrent.Items.Add(lstItem)

          'Alle Einträge
          lstItem = CopyOf(lstItem)
          lstItem.ForeColor = Color.Gray
          For Each subitem As ListViewItem.ListViewSubItem In lstItem.SubItems
            subitem.ForeColor = Color.Gray
          Next
          lstEntries.Items.Add(lstItem)

        Case "PARTIALAPPROVAL"
          'Offene Anträge
          lstCurrent.Items.Add(lstItem)

          'Alle Einträge
          Dim lstClone As ListViewItem = CopyOf(lstItem)
          lstClone.ForeColor = Color.Gray
          For Each subitem As ListViewItem.ListViewSubItem In lstClone.SubItems
            subitem.ForeColor = Color.Gray
          Next
          lstEntries.Items.Add(lstClone)

        Case "PLAN"
          lstItem.ForeColor = Color.Gray
          For Each subitem As ListViewItem.ListViewSubItem In lstItem.SubItems
            subitem.ForeColor = Color.Gray
          Next
          lstEntries.Items.Add(lstItem)
      End Select
    Next

    'Gibt einen title
    spacer.Text = _user.UserFullName + "  " + dtpFrom.Value + " - " + dtpTo.Value
    ' Lets the window repaint the filled lists and the title before control returns.
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' A copy of a list row with the same texts and entry. Mono's ListViewItem.Clone leaves the copied
  ''' cells with the original row, which draws them in the other list's places.
  ''' </summary>
  Private Shared Function CopyOf(ByVal item As ListViewItem) As ListViewItem
    ' SubItems starts with the row's own Text, so this array rebuilds every column. Colors and
    ' fonts are not carried over, which is why callers recolor the copy after this call.
    Dim copy As New ListViewItem((From subItem As ListViewItem.ListViewSubItem In item.SubItems Select subItem.Text).ToArray())
    ' Both rows point to the same CalendarEntry object, so double-clicking either list opens the
    ' same entry.
    copy.Tag = item.Tag
    Return copy
  End Function

  ''' <summary>
  ''' Drill-down from a row of the totals list. It refetches the range and lists only entries of the
  ''' clicked type with status APPROVAL or CANCELAPPLICATION, uncolored, in the all-entries tab. The
  ''' open list stays disabled until LoadEntries runs again, for example through Refresh.
  ''' </summary>
  Private Sub LoadSelectedAbsenceEntries(ByVal CalType As EvroLor.Utils.CalendarEntryType)

    'Alle Einträge der angeklickten Klasse holen
    lstCurrent.Enabled = False
    lstEntries.Items.Clear()
    startDate = dtpFrom.Value.Date
    endDate = dtpTo.Value.Date
    Dim calEntries As EvroLor.Utils.CalendarEntryList = UM4.GetCalendarEntriesOfUser(_user.ID, startDate, endDate, True, True)
    Dim regionHolidays As List(Of EvroLor.Utils.CalendarDate) = UM4.GetHolidayListOfUser(_user)
    For Each ce As EvroLor.Utils.CalendarEntry In calEntries
      If Not ce.User.ActualRegionHolidays.Any Then
        ce.User.ActualRegionHolidays.AddRange(regionHolidays)
      End If

      If ce.Type.ID = CalType.ID Then
        Dim lstItem As New System.Windows.Forms.ListViewItem
        lstItem.Tag = ce
        lstItem.Text = ce.Type.AbsName
        lstItem.SubItems.Add(ce.ActualStatusString)
        lstItem.SubItems.Add(ce.EntryStart.ToShortDateString)
        lstItem.SubItems.Add(ce.EntryEnd.ToShortDateString)

        ' The day column uses a different rule than in LoadEntries. Sickness, USER_DEFINED and
        ' FLEXI_CAPTION types show work days, and every other type shows its charge value.
        If ce.Type.IsSickness OrElse ce.Type.CalClass = "USER_DEFINED" OrElse ce.Type.CalClass = "FLEXI_CAPTION" Then
          lstItem.SubItems.Add(Math.Abs(ce.TotalLengthInWorkDays).ToString("0.##"))
        Else
          lstItem.SubItems.Add(Math.Abs(ce.TotalChargeValueInDays).ToString("0.##"))
        End If
        lstItem.SubItems.Add(ce.TotalLengthInDays.ToString("0.##"))

        'Zuweisung in die jeweiligen Listen
        Select Case ce.ActualStatus
          Case "APPROVAL"

            lstEntries.Items.Add(lstItem)

          Case "CANCELAPPLICATION"

            lstEntries.Items.Add(lstItem)

        End Select
      End If
    Next
    tcEntryOverView.SelectedTab = tiEntries
  End Sub

  ''' <summary>
  ''' Refills _user.ActualCalendarEntries and _user.ActualRegionHolidays, which LoadSubstitutions
  ''' reads afterwards. It then adds up each entry's DisplayLength onto the type objects of a type
  ''' list fetched by this call.
  ''' </summary>
  Private Sub LoadTotals()

    _user.ActualCalendarEntries.Clear()
    _user.ActualCalendarEntries.AddRange(UM4.GetCalendarEntriesOfUsers(New List(Of EvroLor.Utils.AbsenceUser) From {_user}, dtpFrom.Value, dtpTo.Value, False, True, True, False))
    _user.ActualRegionHolidays.Clear()
    _user.ActualRegionHolidays.AddRange(UM4.GetHolidayListOfUser(_user))

    Dim calTypes As EvroLor.Utils.CalendarEntryTypeList = UM4.GetCalendarEntryTypes()

    For Each ev As EvroLor.Utils.CalendarEntry In _user.ActualCalendarEntries
      If Not ev.User.ActualRegionHolidays.Any Then
        ' Entries of _user reuse the holidays loaded just above. An entry that belongs to another
        ' user object fetches that user's own holiday list instead.
        If ev.User.ID = _user.ID Then
          ev.User.ActualRegionHolidays.AddRange(_user.ActualRegionHolidays)
        Else
          ev.User.ActualRegionHolidays.AddRange(UM4.GetHolidayListOfUser(ev.User))
        End If
      End If

      Dim ct As EvroLor.Utils.CalendarEntryType = calTypes.Find(Function(ct1 As EvroLor.Utils.CalendarEntryType) ct1.ID = ev.Type.ID)
      Dim d As Decimal = ev.DisplayLength
      ' PLAN counts as planned, completed entries count as approved, and pending or CREATE entries
      ' count as created. Any entry matching none of these is not counted. For example, two
      ' completed entries of one type with lengths 2 and 1.5 give 3.5 in the approved column.
      If ev.ActualStatus = "PLAN" Then
        ct.CounterPlaned += d
      ElseIf ev.IsCompleted Then
        ct.CounterApproved += d
      ElseIf ev.IsPending OrElse ev.ActualStatus = "CREATE" Then
        ct.CounterCreated += d
      End If
    Next
    lstTotals.Items.Clear()
    For Each ct As EvroLor.Utils.CalendarEntryType In calTypes
      ' Only types with a non-zero counter get a row. Its Tag holds the type object that the
      ' totals double-click passes to LoadSelectedAbsenceEntries.
      If ct.CounterPlaned <> 0 OrElse ct.CounterCreated <> 0 OrElse ct.CounterApproved <> 0 Then
        Dim lstItem As New ListViewItem
        lstItem.Tag = ct
        lstItem.Text = ct.AbsName
        lstItem.SubItems.Add(Math.Abs(ct.CounterPlaned).ToString("0.##"))
        lstItem.SubItems.Add(Math.Abs(ct.CounterCreated).ToString("0.##"))
        lstItem.SubItems.Add(Math.Abs(ct.CounterApproved).ToString("0.##"))
        lstItem.SubItems.Add(If(ct.IsOvertime, My.Resources.WORD_Hours, My.Resources.WORD_Days))
        lstTotals.Items.Add(lstItem)
      End If
    Next

  End Sub

  ''' <summary>
  ''' Adds one row per year from GetUsersYearsList, with statistics taken as of that year's end. The
  ''' Tag holds the year as an Integer, which the selection handler and LoadOvertime read back.
  ''' </summary>
  Private Sub LoadRemainingLeave()

    lstRemainingLeave.Items.Clear()
    For Each year As Integer In UM4.GetUsersYearsList(_user, False)


      ' Overwrites the shared range fields for every listed year, so after the loop they hold the
      ' last year's bounds.
      startDate = New Date(year, 1, 1)
      endDate = New Date(year, 12, 31)

      Dim vac As EvroLor.AbsenceManagement.VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(_user.ID, year, EvroLor.AbsenceManagement.AbsenceManagementUtil.EndOfYear(year), False, Date.MinValue, Date.MinValue)

      Dim bfont As Font
      Dim lstItem As New ListViewItem
      ' The bold font is applied to carried leave, entitlement, expired leave and remaining leave.
      ' " [m]" is appended when the carried leave is flagged as modified.
      bfont = New System.Drawing.Font(lstItem.Font, FontStyle.Bold)

      lstItem.Text = year.ToString()
      lstItem.Tag = year

      lstItem.SubItems.Add(vac.CarriedLeave.ToString("0.##") + If(vac.CarriedLeaveIsModified, " [m]", ""), lstItem.ForeColor, lstItem.BackColor, bfont)
      lstItem.SubItems.Add(vac.LeavePaidBeforeExpiry.ToString("0.##"))
      lstItem.SubItems.Add(vac.AnnualLeave.ToString("0.##"))
      lstItem.SubItems.Add(vac.SpecialLeave.ToString("0.##"))
      lstItem.SubItems.Add(vac.LeaveModifiersTotal.ToString("0.##"))
      lstItem.SubItems.Add(vac.LeaveEntitlement.ToString("0.##"), lstItem.ForeColor, lstItem.BackColor, bfont)
      lstItem.SubItems.Add(vac.LeaveSubtractionsApproved.ToString("0.##"))
      lstItem.SubItems.Add(vac.LeaveSubtractionsRequested.ToString("0.##"))
      lstItem.SubItems.Add(vac.ExpiredLeave.ToString("0.##"), lstItem.ForeColor, lstItem.BackColor, bfont)
      lstItem.SubItems.Add(vac.LeavePaidAfterExpiry.ToString("0.##"))
      lstItem.SubItems.Add(vac.LeaveRemaining.ToString("0.##"), lstItem.ForeColor, lstItem.BackColor, bfont)
      lstRemainingLeave.Items.Add(lstItem)
    Next
  End Sub

  ''' <summary>
  ''' Lists the user's overtime entries in the picker range. Made hours show as "+hours" in green
  ''' and taken hours as "-hours" in red, for example 135 minutes → "+2.25". Rows of any other class
  ''' keep an empty text and the default color.
  ''' </summary>
  Private Sub LoadOvertimeEntries()

    lstOvertime.Items.Clear()
    Dim calEntries As New EvroLor.Utils.CalendarEntryList

    Dim lstItem As New ListViewItem
    calEntries = UM4.GetOvertimeEntriesOfUser(User, dtpFrom.Value, dtpTo.Value, True, True, True)
    For Each ce As EvroLor.Utils.CalendarEntry In calEntries
      lstItem = New ListViewItem()
      lstItem.Tag = ce
      Dim hours As Double = Math.Round(Math.Abs(ce.OverTimeMinutes) / 60, 2)
      Select Case ce.Type.CalClass
        Case "OVERTIME_MADE"
          lstItem.ForeColor = Color.Green
          lstItem.Text = "+" & hours
        Case "OVERTIME_TAKEN"
          lstItem.ForeColor = Color.Red
          lstItem.Text = "-" & hours
      End Select
      ' Types visible in the app show the date with the start and end time plus the calendar-entry
      ' word. Other types show only the date and the manually-set word.
      If ce.Type.VisibleInApp Then
        lstItem.SubItems.Add(ce.EntryStart.ToShortDateString() + " " + ce.EntryStart.ToShortTimeString() + " - " + ce.EntryEnd.ToShortTimeString())
        lstItem.SubItems.Add(My.Resources.WORD_CalendarEntry)
      Else
        lstItem.SubItems.Add(ce.EntryStart.ToShortDateString())
        lstItem.SubItems.Add(My.Resources.WORD_ManuallySet)
      End If
      lstItem.SubItems.Add(ce.EntryTimeStamp.ToString("g"))
      ' Takes the user of the first change record, so every overtime entry must carry at least one
      ' change.
      lstItem.SubItems.Add(ce.ChangeEntries(0).ChangerUser.UserFullName)
      lstItem.SubItems.Add(ce.ActualStatusString)
      ' Line breaks in the comment become two spaces so the text stays on one row.
      lstItem.SubItems.Add(ce.Comment.Replace(vbCrLf, "  "))

      lstOvertime.Items.Add(lstItem)
    Next
    For i As Int32 = 0 To lstOvertime.Columns.Count - 2 '"- 2" because it's very slow to resize the last column.
      lstOvertime.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
      ' Five pixels of padding beyond the header width for every column except the last.
      lstOvertime.Columns(i).Width += 5
    Next
    ' The last column is still sized to its header, only without the extra padding.
    lstOvertime.AutoResizeColumn(lstOvertime.Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)

  End Sub


  ''' <summary>
  ''' Fills two lists for _user. The first holds the entries GetCalendarEntriesOfDeputies returns
  ''' for _user, each named by the entry's owner. The second holds _user's own entries that have a
  ''' deputy, named by that deputy. The second list reads _user.ActualCalendarEntries as filled by
  ''' LoadTotals. Reload does not call this method, so both lists keep their load-time contents
  ''' after a refresh.
  ''' </summary>
  Private Sub LoadSubstitutions()

    Dim tmpUserList As New List(Of EvroLor.Utils.AbsenceUser)
    tmpUserList.Add(_user)
    Dim calEntries As New EvroLor.Utils.CalendarEntryList
    calEntries = UM4.GetCalendarEntriesOfDeputies(tmpUserList, dtpFrom.Value, dtpTo.Value, True, False, False)
    Dim lstItem As ListViewItem
    lstvSubstitutions.Items.Clear()
    For Each ce As EvroLor.Utils.CalendarEntry In calEntries
      lstItem = New ListViewItem
      lstItem.Tag = ce
      lstItem.Text = ce.User.FirstName + " " + ce.User.SurName
      lstItem.SubItems.Add(ce.User.OrgUnit.Name)
      lstItem.SubItems.Add(ce.Type.AbsName)

      Dim whatNot As String = "-"
      ' The status column shows the name of the last change among CREATE, APPLICATION, APPROVAL
      ' and CANCELATION, or "-" if there is none. For example, with changes CREATE, APPLICATION,
      ' DISAPPROVAL it shows APPLICATION's name, because DISAPPROVAL is not matched.
      For Each cec As EvroLor.Utils.CalendarEntryChange In ce.ChangeEntries
        Select Case cec.ChangeID
          Case "CREATE"
            whatNot = cec.ChangeName
          Case "APPLICATION"
            whatNot = cec.ChangeName
          Case "APPROVAL"
            whatNot = cec.ChangeName
          Case "CANCELATION"
            whatNot = cec.ChangeName
        End Select
      Next
      lstItem.SubItems.Add(whatNot)

      ' The date cells also keep the real Date in their Tag, next to the short date text.
      lstItem.SubItems.Add(ce.EntryStart.ToShortDateString).Tag = ce.EntryStart
      lstItem.SubItems.Add(ce.EntryEnd.ToShortDateString).Tag = ce.EntryEnd
      lstvSubstitutions.Items.Add(lstItem)
    Next

    lstSubstitutionBy.Items.Clear()
    For Each ce As EvroLor.Utils.CalendarEntry In _user.ActualCalendarEntries
      'holiday in deputy the holiday list of _user is set. So no worry.
      If Not (ce.Deputy Is Nothing) AndAlso ce.Deputy.ID > 0 Then
        lstItem = New ListViewItem
        lstItem.Tag = ce
        lstItem.Text = ce.Deputy.FirstName + " " + ce.Deputy.SurName
        lstItem.SubItems.Add(ce.Deputy.OrgUnit.Name)
        lstItem.SubItems.Add(ce.Type.AbsName)

        Dim whatNot As String = "-"
        For Each cec As EvroLor.Utils.CalendarEntryChange In ce.ChangeEntries
          Select Case cec.ChangeID
            Case "CREATE"
              whatNot = cec.ChangeName
            Case "APPLICATION"
              whatNot = cec.ChangeName
            Case "APPROVAL"
              whatNot = cec.ChangeName
            Case "CANCELATION"
              whatNot = cec.ChangeName
          End Select
        Next
        lstItem.SubItems.Add(whatNot)

        lstItem.SubItems.Add(ce.EntryStart.ToShortDateString).Tag = ce.EntryStart
        lstItem.SubItems.Add(ce.EntryEnd.ToShortDateString).Tag = ce.EntryEnd

        lstSubstitutionBy.Items.Add(lstItem)
      End If
    Next

  End Sub

#End Region

#Region "FormEntryOverview Redesigned"
  '##############################################################################################
  'Redesigned Design Functions
  '##############################################################################################
  Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
    ' Both branches reload. When the remaining-leave tab was selected, the view then switches to
    ' the open-applications tab.
    If tiRemainingLeave.IsSelected Then
      Reload()
      tcEntryOverView.SelectedTab = tiCurrentAllpications

    Else
      Reload()
    End If

  End Sub

  Private Sub Reload(Optional ByVal calEntry As EvroLor.Utils.CalendarEntry = Nothing)
    ' Same order as in Load, minus the substitution lists. LoadRemainingLeave clears the year list
    ' before LoadOvertime runs, so LoadOvertime always uses _year here.
    LoadEntries()
    LoadTotals()
    LoadOvertimeEntries()
    LoadRemainingLeave()
    LoadOvertime()
  End Sub

  Private Sub lstCurrent_DoubleClick(sender As Object, e As EventArgs) Handles lstCurrent.DoubleClick

    If lstCurrent.SelectedItems.Count > 0 Then
      Dim ce As EvroLor.Utils.CalendarEntry = DirectCast(lstCurrent.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry)
      ' Each double-click handler opens the entry only if the logged user may view that entry's
      ' owner.
      If UM4.MayViewEntriesOfUser(ce.User) Then
        ShowEntry(ce)
      End If
    End If

  End Sub

  Private Sub lstEntries_DoubleClick(sender As Object, e As EventArgs) Handles lstEntries.DoubleClick
    If lstEntries.SelectedItems.Count > 0 Then
      Dim ce As EvroLor.Utils.CalendarEntry = DirectCast(lstEntries.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry)
      If UM4.MayViewEntriesOfUser(ce.User) Then
        ShowEntry(ce)
      End If
    End If
  End Sub

  Private Sub lstTotals_DoubleClick(sender As Object, e As EventArgs) Handles lstTotals.DoubleClick
    If lstTotals.SelectedItems.Count > 0 Then
      ' The totals row Tag is the entry type set in LoadTotals.
      LoadSelectedAbsenceEntries(DirectCast(lstTotals.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntryType))
    End If
  End Sub

  Private Sub lstOvertime_DoubleClick(sender As Object, e As EventArgs) Handles lstOvertime.DoubleClick
    If lstOvertime.SelectedItems.Count > 0 Then
      Dim ce As EvroLor.Utils.CalendarEntry = DirectCast(lstOvertime.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry)
      If UM4.MayViewEntriesOfUser(ce.User) Then
        ShowEntry(ce)
      End If
    End If
  End Sub

  Private Sub tiOverTime_Click(sender As Object, e As EventArgs) Handles tiOverTime.Click
    ' Refreshes the overtime labels whenever the overtime tab is clicked while selected.
    If tiOverTime.IsSelected Then
      LoadOvertime()
    End If
  End Sub
  Private Sub btnEditOvertime_Click(sender As Object, e As EventArgs) Handles btnEditOvertime.Click

    Dim fo As New FormOvertimeDetails
    fo.Text = My.Resources.WORD_OverTime + " - " + _user.UserFullName
    fo.User = _user
    ' endDate.Year here is normally the last year listed by LoadRemainingLeave, not necessarily
    ' the picker year. The lists are not reloaded after this dialog closes.
    fo.SelectedYear = endDate.Year
    fo.ShowDialog()
    fo.Dispose()
    Application.DoEvents()

  End Sub

  ''' <summary>
  ''' Fills the overtime summary labels. Available hours are the previous-year carryover plus the
  ''' overtime total of the fetched entries. For example, 10.5 carried plus 4.25 gives "14.75". Any
  ''' exception is dropped and leaves the labels unchanged.
  ''' </summary>
  Private Sub LoadOvertime()

    Dim calEntries As New EvroLor.Utils.CalendarEntryList
    Try
      ' With a year row selected, its Tag picks the carryover year while the entries come from the
      ' pickers, which selecting that row has moved to the same year. Without a selection, both
      ' come from _year.
      If lstRemainingLeave.SelectedItems.Count > 0 Then
        'Display details of the selected year
        Dim selectedYear As Int32 = CInt(lstRemainingLeave.SelectedItems(0).Tag)
        calEntries = UM4.GetOvertimeEntriesOfUser(_user, dtpFrom.Value, dtpTo.Value, False, False, True)
        lblAvaliable.Text = Math.Round(UM4.GetOverTimeLeaveOfPrevYearInHours(_user, selectedYear) + calEntries.TotalOvertimeInHours, 2).ToString("0.00")
      Else
        'Setting to overtime status at the end of this year
        calEntries = UM4.GetOvertimeEntriesOfUser(_user, New Date(_year, 1, 1), New Date(_year, 12, 31), False, False, True)
        lblAvaliable.Text = Math.Round(UM4.GetOverTimeLeaveOfPrevYearInHours(_user, _year) + calEntries.TotalOvertimeInHours, 2).ToString("0.00")
      End If

      ' Always uses _year, whichever branch ran above.
      lblPrevYear.Text = Math.Round(UM4.GetOverTimeLeaveOfPrevYearInHours(_user, _year), 2).ToString("0.00")
      lblTotal.Text = Math.Round(calEntries.OvertimeMadeInHours, 2).ToString("0.00")
      lblTaken.Text = Math.Round(calEntries.OvertimeTakenInHours, 2).ToString("0.00")
    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Opens the properties dialog modally. Its EntryDeleted and EntryRecalculated events run Reload
  ''' while the dialog is still open, so the lists update before it closes.
  ''' </summary>
  Private Sub ShowEntry(ByVal calEntry As EvroLor.Utils.CalendarEntry)
    Dim fep As New FormEntryProperties
    With calEntry
      fep.Entry = calEntry
      AddHandler fep.EntryDeleted, AddressOf Reload
      AddHandler fep.EntryRecalculated, AddressOf Reload
      fep.Text = My.Resources.WORD_PropertiesOf + ": " + .Type.AbsName
      fep.ShowDialog()
      fep.Dispose()
    End With
  End Sub

  Private Sub ShowRemainingLeave()

    ' Opens the year-data dialog for _user and _year. A save reloads the remaining-leave list and
    ' notifies the owner through YearDataChanged.
    Dim fe As New FormEmployeeinformation(_user, _year, False)
    AddHandler fe.Saved, AddressOf SendYearDataChanged
    fe.ShowDialog()
    fe.Dispose()

  End Sub

  Private Sub SendYearDataChanged()
    LoadRemainingLeave()
    RaiseEvent YearDataChanged()
  End Sub

  ''' <summary>
  ''' Deletes only after the user confirms with Yes, then reloads every list except the substitution
  ''' lists.
  ''' </summary>
  Private Sub DeleteEntry(ByVal calEntry As EvroLor.Utils.CalendarEntry)
    If MessageBox.Show(My.Resources.WORD_Delete_Overtime_Entry, Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
      UM4.DeleteCalendarEntry(calEntry)

      Reload()

    End If
  End Sub

#End Region


#Region "Properties"

  ''' <summary>
  ''' Setting User does not reload the form; the value is used on the next Load or Reload.
  ''' </summary>
  Public Property User() As EvroLor.Utils.AbsenceUser
    Get
      Return _user
    End Get
    Set(value As EvroLor.Utils.AbsenceUser)
      _user = value

    End Set
  End Property

  ''' <summary>
  ''' Only the form's own load reads this value to set the pickers; setting it later leaves the
  ''' pickers unchanged.
  ''' </summary>
  Public Property Year() As Int32
    Get
      Return _year
    End Get
    Set(value As Int32)
      _year = value
    End Set
  End Property

  Public Property ShowSubstitutions() As Boolean
    Get
      Return _showSubstitutions
    End Get
    Set(value As Boolean)
      _showSubstitutions = value
    End Set
  End Property

#End Region

#Region "FormEntryOverView Close & Print"
  '##################
  'Toolbar      '
  '##################

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()

    'Cleanup to avoid duplicate events
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' Passes the list of the selected tab and its report to the viewer. Parameters is built as
  ''' name;from-year;(empty);range, with fields separated by ";".
  ''' </summary>
  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    Dim frm As New FormReportViewer
    If tiCurrentAllpications.IsSelected Then
      frm.LSTVCurrentEntries = lstCurrent
      frm.ReportResource = "Urlaubsmanager4.Entries.rdlc"
      frm.User = _user
    ElseIf tiEntries.IsSelected Then
      frm.LSTVAllEntries = lstEntries
      frm.ReportResource = "Urlaubsmanager4.Entries.rdlc"
      frm.User = _user
    ElseIf tiTotals.IsSelected Then
      frm.LSTVTotals = lstTotals
      frm.ReportResource = "Urlaubsmanager4.Totals.rdlc"
      frm.User = _user
    ElseIf tiRemainingLeave.IsSelected Then
      frm.LSTV = lstRemainingLeave
      frm.ReportResource = "Urlaubsmanager4.YearDataView.rdlc"
      frm.User = _user
    ElseIf tiOverTime.IsSelected Then
      frm.LSTVUserOvertime = lstOvertime
      frm.User = _user
      frm.ReportResource = "Urlaubsmanager4.UserOvertime.rdlc"
      frm.StartDate = dtpFrom.Value
      frm.EndDate = dtpTo.Value
    End If
    frm.Parameters = _user.FirstName + " " + _user.SurName + ";" + CStr(dtpFrom.Value.Year) + ";" + ";" + CStr(dtpFrom.Value) + " - " + CStr(dtpTo.Value)
    frm.ShowDialog()
    frm.Dispose()

  End Sub

  Private Sub btnPrintAll_Click(sender As Object, e As EventArgs) Handles btnPrintAll.Click

    ' Reloads the overtime labels when the overtime tab isn't showing, because their texts go into
    ' the parameters below.
    If Not tiOverTime.IsSelected Then
      LoadOvertime()
    End If
    Dim frm As New FormReportViewer
    frm.ReportResource = "Urlaubsmanager4.EmployeeSummary.rdlc"
    frm.LSTVCurrentEntries = lstCurrent
    frm.LSTVAllEntries = lstEntries
    frm.LSTVTotals = lstTotals
    frm.LSTVRemLeave = lstRemainingLeave
    ' The overtime list is handed over only when the overtime module parameter is "1".
    If UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
      frm.LSTVUserOvertime = lstOvertime
    End If
    frm.User = _user
    'Parameters: username;year;;TimeIntervall;OvertimeMade;OvertimeTaken;AvaliableOvertime
    frm.Parameters = _user.FirstName + " " + _user.SurName + ";" + CStr(dtpFrom.Value.Year) + ";" + ";" + CStr(dtpFrom.Value) + " - " + CStr(dtpTo.Value) + ";" + lblTotal.Text + ";" + lblTaken.Text + ";" + lblAvaliable.Text
    frm.ShowDialog()
    frm.Dispose()

  End Sub

#End Region

#Region "Sorting Columns"


  Private Sub lstCurrent_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstCurrent.ColumnClick

    ' Cycles None → Ascending → Descending → Ascending. The column's Tag selects the compare mode
    ' of the comparer, and the same pattern is used for every list below.
    Select Case lstCurrent.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstCurrent.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstCurrent.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstCurrent.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstCurrent.ListViewItemSorter = New mixedListViewItemComparer(lstCurrent.Columns(e.Column).Tag.ToString, e.Column, lstCurrent.Sorting)


  End Sub

  Private Sub lstEntries_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstEntries.ColumnClick

    Select Case lstEntries.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstEntries.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstEntries.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstEntries.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstEntries.ListViewItemSorter = New mixedListViewItemComparer(lstEntries.Columns(e.Column).Tag.ToString, e.Column, lstEntries.Sorting)

  End Sub

  Private Sub lstTotals_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstTotals.ColumnClick

    Select Case lstTotals.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstTotals.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstTotals.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstTotals.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstTotals.ListViewItemSorter = New mixedListViewItemComparer(lstTotals.Columns(e.Column).Tag.ToString, e.Column, lstTotals.Sorting)

  End Sub

  Private Sub lstRemainingLeave_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstRemainingLeave.ColumnClick

    Select Case lstRemainingLeave.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstRemainingLeave.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstRemainingLeave.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstRemainingLeave.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstRemainingLeave.ListViewItemSorter = New mixedListViewItemComparer(CStr(lstRemainingLeave.Columns(e.Column).Tag), e.Column, lstRemainingLeave.Sorting)

  End Sub

  Private Sub lstOvertime_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstOvertime.ColumnClick

    Select Case lstOvertime.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstOvertime.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstOvertime.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstOvertime.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstOvertime.ListViewItemSorter = New mixedListViewItemComparer(lstOvertime.Columns(e.Column).Tag.ToString, e.Column, lstOvertime.Sorting)

  End Sub

  Private Sub lstSubstitutionBy_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstSubstitutionBy.ColumnClick
    Select Case lstSubstitutionBy.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstSubstitutionBy.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstSubstitutionBy.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstSubstitutionBy.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstSubstitutionBy.ListViewItemSorter = New mixedListViewItemComparer(lstSubstitutionBy.Columns(e.Column).Tag.ToString, e.Column, lstSubstitutionBy.Sorting)

  End Sub

  Private Sub lstvSubstitutions_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvSubstitutions.ColumnClick
    Select Case lstvSubstitutions.Sorting

      Case System.Windows.Forms.SortOrder.None
        lstvSubstitutions.Sorting = System.Windows.Forms.SortOrder.Ascending

      Case System.Windows.Forms.SortOrder.Ascending
        lstvSubstitutions.Sorting = System.Windows.Forms.SortOrder.Descending

      Case System.Windows.Forms.SortOrder.Descending
        lstvSubstitutions.Sorting = System.Windows.Forms.SortOrder.Ascending

    End Select

    ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
    lstvSubstitutions.ListViewItemSorter = New mixedListViewItemComparer(lstvSubstitutions.Columns(e.Column).Tag.ToString, e.Column, lstvSubstitutions.Sorting)

  End Sub

  ''' <summary>
  ''' Compares two rows by the text of one column, according to the mode given by the column Tag.
  ''' The parse-based modes fall back to plain string comparison when either text fails to parse,
  ''' and Descending negates the result.
  ''' </summary>
  Private Class mixedListViewItemComparer
    Implements IComparer
    Private compareType As String
    Private column As Int32
    Private order As System.Windows.Forms.SortOrder

    Public Sub New()
      compareType = String.Empty
      column = 0
      order = Windows.Forms.SortOrder.Ascending
    End Sub 'New

    Public Sub New(ByVal compareType As String, ByVal column As Int32, ByVal order As System.Windows.Forms.SortOrder)
      Me.compareType = compareType
      Me.column = column
      Me.order = order
    End Sub 'New

    ''' <summary>
    ''' Parsing uses the current culture, matching how the lists format their numbers and dates.
    ''' </summary>
    Public Function Compare(x As Object, y As Object) As Int32 Implements IComparer.Compare
      ' Compare the two items

      Dim compareResult As Int32 = 0
      Dim s1, s2 As String

      s1 = CType(x, Windows.Forms.ListViewItem).SubItems(column).Text
      s2 = CType(y, Windows.Forms.ListViewItem).SubItems(column).Text

      Select Case compareType
        Case "NUM"
          Dim d1 As Decimal
          Dim d2 As Decimal
          If Decimal.TryParse(s1, d1) AndAlso Decimal.TryParse(s2, d2) Then
            compareResult = Decimal.Compare(d1, d2)
          Else
            compareResult = String.Compare(s1, s2)
          End If


        Case "DATE"
          Dim dt1 As Date
          Dim dt2 As Date
          If Date.TryParse(s1, dt1) AndAlso Date.TryParse(s2, dt2) Then
            compareResult = Date.Compare(dt1, dt2)
          Else
            compareResult = String.Compare(s1, s2)
          End If

        ' The unit word after the first space is compared before the number, so rows of the same
        ' unit sort together. For example, "2 Tage" and "5.75 Tage" have equal units and compare
        ' by value, 2 before 5.75. A text with no unit passes Nothing, which String.Compare orders
        ' before any string.
        Case "DAYHOUR" ' a '5.75 Tage' or eg. '12:00 16:00' Stunden should be differentiated
          ' Stunden sind gleich hoch. Deswegen durch den String Vergleich von Stunden oder Tagen.

          Dim p() As String
          Dim d1 As Decimal
          Dim d2 As Decimal
          p = s1.Split(" "c)
          Dim p2() As String = s2.Split(" "c)
          If Decimal.TryParse(p(0), d1) AndAlso Decimal.TryParse(p2(0), d2) Then
            compareResult = String.Compare(If(p.Length > 1, p(1), Nothing), If(p2.Length > 1, p2(1), Nothing))

            If compareResult = 0 Then
              compareResult = Decimal.Compare(d1, d2)
            End If
          Else

            compareResult = String.Compare(s1, s2)
          End If

        Case "TEXT"
          compareResult = String.Compare(s1, s2)

        ' Ignores the cell texts and compares the EntryStart of the CalendarEntry in each row's
        ' Tag, so every row must be tagged with an entry.
        Case "DATEMIXED"
          'DATEMIXED with Tags
          Dim ce1 As EvroLor.Utils.CalendarEntry = CType(DirectCast(x, ListViewItem).Tag, EvroLor.Utils.CalendarEntry)
          Dim ce2 As EvroLor.Utils.CalendarEntry = CType(DirectCast(y, ListViewItem).Tag, EvroLor.Utils.CalendarEntry)
          compareResult = Date.Compare(ce1.EntryStart, ce2.EntryStart)
        Case Else
          'Should not happen
          compareResult = String.Compare(s1, s2)
      End Select
      ' Descending only flips the sign, so rows that compare equal stay equal in both directions.
      If order = System.Windows.Forms.SortOrder.Descending Then
        compareResult *= -1
      End If
      Return compareResult
    End Function 'Compare
  End Class ' mixedListViewItemComparer

#End Region

#Region "Context Menus"
  ''' <summary>
  ''' A right-click with a selected row first sets the Edit buttons for that row, then opens the
  ''' menu at the cursor's screen position.
  ''' </summary>
  Private Sub lstCurrent_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstCurrent.MouseClick
    If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
      If lstCurrent.SelectedItems.Count > 0 Then

        AdjustEditability(CType(lstCurrent.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry))

        biCurrent.PopupLocation = New Point(Cursor.Position.X, Cursor.Position.Y)
        biCurrent.PopupMenu(biCurrent.PopupLocation)

      End If
    End If

  End Sub

  Private Sub lstEntries_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstEntries.MouseClick
    If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
      If lstEntries.SelectedItems.Count > 0 Then
        AdjustEditability(CType(lstEntries.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry))
        biAll.PopupLocation = New Point(Cursor.Position.X, Cursor.Position.Y)
        biAll.PopupMenu(biAll.PopupLocation)

      End If
    End If

  End Sub

  ''' <summary>
  ''' This menu has no per-row check; the edit right is checked when its button is clicked.
  ''' </summary>
  Private Sub lstRemainingLeave_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstRemainingLeave.MouseClick
    If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
      If lstRemainingLeave.SelectedItems.Count > 0 Then
        biRem.PopupLocation = New Point(Cursor.Position.X, Cursor.Position.Y)
        biRem.PopupMenu(biRem.PopupLocation)

      End If
    End If

  End Sub

  Private Sub cbtnCurrentProperties_Click(sender As Object, e As EventArgs) Handles cbtnCurrentProperties.Click
    If lstCurrent.SelectedItems.Count > 0 Then
      ShowEntry(CType(lstCurrent.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry))
    End If
  End Sub

  Private Sub cbtnAllProperties_Click(sender As Object, e As EventArgs) Handles cbtnAllProperties.Click
    If lstEntries.SelectedItems.Count > 0 Then
      ShowEntry(CType(lstEntries.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry))
    End If
  End Sub

  Private Sub cbtnCurrentEdit_Click(sender As Object, e As EventArgs) Handles cbtnCurrentEdit.Click
    ' Reached only through the menu, which opens only when a row is selected. A save is passed to
    ' the owner as EntriesChanged, and this form does not reload itself.
    Dim fse As New FormSetCalendarEntry(CType(lstCurrent.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry), New List(Of EvroLor.Utils.AbsenceUser) From {User}, True)
    AddHandler fse.SaveClicked, AddressOf PassEntryChange
    fse.ShowDialog()
    fse.Dispose()
  End Sub

  Private Sub cbtnAllEdit_Click(sender As Object, e As EventArgs) Handles cbtnAllEdit.Click
    Dim fse As New FormSetCalendarEntry(CType(lstEntries.SelectedItems(0).Tag, EvroLor.Utils.CalendarEntry), New List(Of EvroLor.Utils.AbsenceUser) From {User}, True)
    AddHandler fse.SaveClicked, AddressOf PassEntryChange
    fse.ShowDialog()
    fse.Dispose()
  End Sub

  Private Sub PassEntryChange(ByVal changedEntries As EvroLor.Utils.CalendarEntryList)
    RaiseEvent EntriesChanged(changedEntries)
  End Sub

  Private Sub cbtnRemEdit_Click(sender As Object, e As EventArgs) Handles cbtnRemEdit.Click

    If _enableRemainingLeaveEdit Then
      ShowRemainingLeave()
    End If
  End Sub

  Private Sub lstRemainingLeave_DoubleClick(sender As Object, e As EventArgs) Handles lstRemainingLeave.DoubleClick
    If _enableRemainingLeaveEdit Then
      ShowRemainingLeave()
    End If
  End Sub

  ''' <summary>
  ''' Moves _year and both pickers to the selected year. The lists are not reloaded until Refresh,
  ''' but ShowRemainingLeave and LoadOvertime use the new year straight away.
  ''' </summary>
  Private Sub lstRemainingLeave_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRemainingLeave.SelectedIndexChanged
    If lstRemainingLeave.SelectedItems.Count > 0 Then
      _year = CInt(lstRemainingLeave.SelectedItems(0).Tag)
      dtpFrom.Value = New Date(_year, 1, 1)
      dtpTo.Value = New Date(_year, 12, 31)
    End If
  End Sub
#End Region

#Region "YearDataChanged Event"

  ''' <summary>
  ''' YearDataChanged is raised after the year-data dialog saves. EntriesChanged carries the entries
  ''' saved in the edit dialog.
  ''' </summary>
  Public Event YearDataChanged()
  Public Event EntriesChanged(ByVal changedEntries As EvroLor.Utils.CalendarEntryList)
#End Region



End Class
