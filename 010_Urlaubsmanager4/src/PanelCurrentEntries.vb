' Lists calendar entries in two tabs: one for entries that need the logged-in user's attention,
' and one for all entries the caller supplies. The user can approve, dismiss, cancel or
' deputy-accept the selected entry. A type list with check boxes filters both tabs, and checking
' nothing shows every visible type. Entries for the current tab come from Program.UM4 through
' LoadCurrentEntries, sometimes on a background task, while entries for the all tab arrive through
' AllViewEntries; RefreshEntryLists then rebuilds both ListViews from these in-memory lists. Each
' action button calls SetCalendarEntry, shows any action messages, raises EntryChanged so the
' owner can reload, and resets the buttons until the next selection.
Imports System.ComponentModel
Imports System.Reflection
Imports EvroLor.Utils
Imports DevComponents.DotNetBar.Controls
Imports log4net
Imports TimeLine
Imports UMLib

Public Class PanelCurrentEntries
    ''' <summary>
    ''' The log4net logger is named after this class and is used by the approval step for linked
    ''' UeberstundenAntrag records and by failed background loads.
    ''' </summary>
    Private Shared ReadOnly Log As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)


    ''' <summary>
    ''' These types are fetched from Program.UM4 on load and reload. They fill the type list and are
    ''' what SelectedTypes returns when nothing is checked.
    ''' </summary>
    Private _calendarEntryTypes As New CalendarEntryTypeList
    ''' <summary>
    ''' Source for the all-entries tab. It is set from outside through AllViewEntries and is only
    ''' read here.
    ''' </summary>
    Private _allViewEntries As New CalendarEntryList
    Private _myViewEntries As New List(Of CalendarEntry)
    ''' <summary>
    ''' Source for the current-entries tab. LoadCurrentEntries replaces the reference with a new
    ''' list rather than changing the old one, so the UI thread sees either the old list or the new
    ''' one in full.
    ''' </summary>
    Private _currentViewEntries As New List(Of CalendarEntry)

    ''' <summary>
    ''' Raised after a successful status action, or when the properties dialog reports a deletion or
    ''' recalculation, so the owner can reload its data.
    ''' </summary>
    Public Event EntryChanged(ByVal entry As CalendarEntry)
    ''' <summary>
    ''' Raised when a row in either tab becomes selected, carrying that row's entry.
    ''' </summary>
    Public Event SelectedEntryChanged(ByVal entry As CalendarEntry)
  
    ''' <summary>
    ''' Number of days to look back for users with the restricted timeline authorisation. Math.Abs
    ''' is applied where the value is used, so -30 behaves like 30.
    ''' </summary>
    Private iMaxDaysBack As Int32 = 30

    ''' <summary>
    ''' Hidden keeps the designer from writing this runtime list into generated form code. Setting
    ''' it does not rebuild the list, so RefreshEntryLists must be called afterwards.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property AllViewEntries() As CalendarEntryList
        Get
            Return _allViewEntries
        End Get
        Set(ByVal value As CalendarEntryList)
            _allViewEntries = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the entry from the Tag of the first selected row in whichever tab is active. Returns
    ''' Nothing if neither tab is active or the active list has no selection.
    ''' </summary>
    Public ReadOnly Property SelectedEntry As CalendarEntry
        Get
            If tiCurrentEntries.IsSelected Then
                If lstCurrentEntries.SelectedIndices.Count > 0 Then
                    Return CType(lstCurrentEntries.SelectedItems(0).Tag, CalendarEntry)
                End If
            ElseIf tiShowAllEntries.IsSelected Then
                If lstAllEntries.SelectedIndices.Count > 0 Then
                    Return CType(lstAllEntries.SelectedItems(0).Tag, CalendarEntry)
                End If
            End If

            Return Nothing
        End Get
    End Property

    Private Sub PanelCurrentEntries_Load(ByVal sender As Object, _
                                         ByVal e As EventArgs) Handles MyBase.Load
        ' Double buffering with user painting reduces flicker while the ListViews are cleared and
        ' refilled.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()

        ' The types must be loaded before RefreshCalendarEntryTypes runs, because it builds the
        ' filter list from this field.
        _calendarEntryTypes = Program.UM4.GetCalendarEntryTypes()
        RefreshCalendarEntryTypes()

        If lstDefinedApplications.Items.Count > 0 Then
            lstDefinedApplications.SelectedIndices.Add(0)
        End If

    End Sub

    ''' <summary>
    ''' Re-reads the entry types and rebuilds the filter list as Load does, but without the style
    ''' setup; the entry lists themselves are not rebuilt here. Check marks in the filter list are
    ''' lost because its items are recreated.
    ''' </summary>
    Public Sub PanelCurrentEntries_Reload()

        _calendarEntryTypes = Program.UM4.GetCalendarEntryTypes()
        RefreshCalendarEntryTypes()

        If lstDefinedApplications.Items.Count > 0 Then
            lstDefinedApplications.SelectedIndices.Add(0)
        End If
    End Sub

    ''' <summary>
    ''' Returns the types checked in the filter list, or the whole type list when none is checked.
    ''' </summary>
    Private ReadOnly Property SelectedTypes As List(Of CalendarEntryType)
        Get
            If lstDefinedApplications.CheckedItems.Count > 0 Then
                Dim checkedApplications As New List(Of CalendarEntryType)

                For Each item As ListViewItem In lstDefinedApplications.CheckedItems
                    checkedApplications.Add(CType(item.Tag, CalendarEntryType))
                Next

                Return checkedApplications
            Else

                Return _calendarEntryTypes
            End If
        End Get
    End Property

    ''' <summary>
    ''' Set while ShowTimelineOnly is assigned from code, so the CheckedChanged handler skips the
    ''' background reload it would otherwise start.
    ''' </summary>
    Private suspendReload As Boolean = False
    ''' <summary>
    ''' The check box decides whether LoadCurrentEntries covers only the users of the main timeline
    ''' or all accessible users.
    ''' </summary>
    Public Property ShowTimelineOnly() As Boolean
        Get
            Return chkOnlyShowTimeline.Checked
        End Get
        Set(ByVal value As Boolean)
            suspendReload = True
            chkOnlyShowTimeline.Checked = value
            suspendReload = False
        End Set
    End Property

    ''' <summary>
    ''' Unlike ShowTimelineOnly, this setter is not suppressed: a changed value raises
    ''' CheckedChanged, which rebuilds both lists at once.
    ''' </summary>
    Public Property ShowSelectedYearOnly() As Boolean
        Get
            Return chkOnlySelectedYear.Checked
        End Get
        Set(ByVal value As Boolean)
            chkOnlySelectedYear.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Year used by the selected-year filter in EntryIsShownInCurrent. Assigning it does not
    ''' refresh anything, so set it before changing ShowSelectedYearOnly or call RefreshEntryLists
    ''' afterwards.
    ''' </summary>
    Public Property SelectedYear() As Integer

    Private Sub RefreshCalendarEntryTypes()
        ' Items are recreated on every call, so any check marks the user had set are cleared.
        lstDefinedApplications.Items.Clear()

        Dim item As ListViewItem
        ' For users holding this authorisation, no type rows are added at all, which leaves the
        ' filter list empty. The user with ID 0 is exempt from this.
        Dim hideAbsenceEntriesForCurrentUserForSTD As Boolean = Program.UM4.LoggedUser.HasAuthorisation("UM_EMPLOYEE_SHOW_ABSENCE_PRESSENCE_ONLY")
        ' Standard nicht filtern
        If Program.UM4.LoggedUser.ID = 0 Then
            hideAbsenceEntriesForCurrentUserForSTD = False
        End If

        ' Only types flagged VisibleInApp get a row. Each row takes the type's own colours, and
        ' the sub-item gets them too so the class column matches.
        For Each calentrytype As EvroLor.Utils.CalendarEntryType In _calendarEntryTypes
            If calentrytype.VisibleInApp Then
                item = New ListViewItem
                item.Text = calentrytype.AbsName
                item.Tag = calentrytype
                item.BackColor = Color.FromArgb(calentrytype.BackColor)
                item.ForeColor = Color.FromArgb(calentrytype.ForeColor)
                item.SubItems.Add(calentrytype.ClassLabel)
                For Each sitem As ListViewItem.ListViewSubItem In item.SubItems
                    sitem.BackColor = Color.FromArgb(calentrytype.BackColor)
                    sitem.ForeColor = Color.FromArgb(calentrytype.ForeColor)
                Next
                If Not hideAbsenceEntriesForCurrentUserForSTD Then
                    lstDefinedApplications.Items.Add(item)
                End If
            End If
        Next
        ' Colorize re-stripes the two entry lists, not this type list, whose rows keep their type
        ' colours.
        Colorize()
    End Sub

    ''' <summary>
    ''' Prevents overlapping loads. A call that finds a load in progress returns at once without
    ''' loading, and the flag is tested and set under loadLock so two threads cannot both start a
    ''' load.
    ''' </summary>
    Private isLoadingFromDB As Boolean = False
    Private ReadOnly loadLock As New Object

    ''' <summary>
    ''' Fetches the given users' entries across every stored year and sorts them into
    ''' _currentViewEntries. It touches no control, so it can run on a worker task;
    ''' RefreshEntryLists must then run on the UI thread to show the result.
    ''' </summary>
    Public Sub LoadCurrentEntries(ByVal loadUsers As IEnumerable(Of AbsenceUser))
        SyncLock Me.loadLock
            If Me.isLoadingFromDB Then
                Return
            End If

            Me.isLoadingFromDB = True
        End SyncLock

        Try
            Dim years As SortedSet(Of Int32) = Program.UM4.GetCalendarEntriesYearsList()
            ' The range runs from 1 January of the earliest year to the last second of the latest
            ' year, so one load covers every year and the year filter can work in memory. An empty
            ' years set means no entries are stored, so the list is simply emptied.
            If years.Count = 0 Then
                _currentViewEntries = New List(Of CalendarEntry)
                Return
            End If
            Dim loadedEntries As List(Of CalendarEntry) = Program.UM4.GetEntriesForCurrentView(loadUsers, New DateTime(years.Min, 1, 1), New DateTime(years.Max, 12, 31, 23, 59, 59))
            ' Sorting once here puts the current tab in CompareTo order. FindAll in
            ' RefreshCalendarEntriesCurrent keeps that order until a column click installs a
            ' sorter.
            loadedEntries.Sort(Function(ce1, ce2) ce1.CompareTo(ce2))
            _currentViewEntries = loadedEntries
        Finally
            ' Runs even when the fetch throws, so a failed load does not block later loads.
            SyncLock Me.loadLock
                Me.isLoadingFromDB = False
            End SyncLock
        End Try
    End Sub

    ''' <summary>
    ''' Default load for all users the logged-in user may access. It is used when the timeline-only
    ''' option is off and after the extra approval step in btnApprove_Click.
    ''' </summary>
    Public Sub LoadCurrentEntries()
        LoadCurrentEntries(Program.UM4.GetAllAccessibleUsersLight())
    End Sub

    Public Sub LoadMyEntries()
    End Sub

    Public Sub RefreshEntryLists()
        ' Deputy approvals count only when this global parameter is exactly "1". Any other value
        ' turns the deputy wording in the status column off.
        Dim deputyMayApprove As Boolean = Program.UM4.GetGlobalParameter("DEPUTY_MUST_APPROVE") = "1"

        ' An empty list means no type filter, because both EntryIsShown functions skip the type
        ' check when the list has no items.
        Dim checkedTypes As New List(Of CalendarEntryType)
        If lstDefinedApplications.CheckedItems.Count > 0 Then
            For Each item As ListViewItem In lstDefinedApplications.CheckedItems
                checkedTypes.Add(CType(item.Tag, CalendarEntryType))
            Next
        End If

        ' Both tabs are rebuilt on every call, so a check-box or year change also refreshes the
        ' tab that is not on screen.
        RefreshCalendarEntriesAll(checkedTypes, deputyMayApprove)
        RefreshCalendarEntriesCurrent(checkedTypes, deputyMayApprove)
    End Sub
   
    ''' <summary>
    ''' Builds one row per entry that passes EntryIsShownInAll and then the viewing rules below.
    ''' Columns are user, type, start, end, class and the name of the latest change.
    ''' </summary>
    Private Sub RefreshCalendarEntriesAll(ByVal filterTypes As List(Of CalendarEntryType), ByVal deputyApprovals As Boolean)
        lstAllEntries.Items.Clear()

        Dim item As ListViewItem
        Dim visibleEntries As List(Of CalendarEntry) = _allViewEntries.FindAll(Function(ce) EntryIsShownInAll(ce, filterTypes))
        For Each calEntry As CalendarEntry In visibleEntries
            item = New ListViewItem(calEntry.User.UserFullName)
            item.SubItems.Add(calEntry.Type.AbsName)
            ' Add returns the new sub-item, so this Tag belongs to the date cell, not to the row.
            ' It keeps the DateTime next to the short date text.
            item.SubItems.Add(calEntry.EntryStart.ToShortDateString).Tag = calEntry.EntryStart
            item.SubItems.Add(calEntry.EntryEnd.ToShortDateString).Tag = calEntry.EntryEnd
            item.SubItems.Add(calEntry.Type.ClassLabel)
            ' The status column shows the last change's name, or "-" for an entry without changes.
            If calEntry.ChangeEntries.Count > 0 Then
                Dim changeentry As CalendarEntryChange = calEntry.ChangeEntries.Last
                ' When deputies must approve, an application that names the logged-in user as
                ' deputy gets the applied-with-deputy text instead of the change name. User ID 0
                ' never gets this label.
                If deputyApprovals AndAlso changeentry.ChangeID = "APPLICATION" AndAlso _
                    calEntry.Deputy.ID = Program.UM4.LoggedUser.ID AndAlso _
                    Program.UM4.LoggedUser.ID <> 0 Then
                    item.SubItems.Add(My.Resources.WORD_AppliedWithDeputy)
                Else
                    item.SubItems.Add(changeentry.ChangeName)
                End If
            Else
                item.SubItems.Add("-")
            End If
            item.Tag = calEntry

            ' With the restricted timeline authorisation, entries starting before midnight today
            ' minus iMaxDaysBack days are skipped. With 30, that drops any entry that started more
            ' than 30 days ago, even one still running.
            If Program.UM4.LoggedUser.ID <> 0 AndAlso _
                Program.UM4.LoggedUser.HasAuthorisation("UM_USR_RESTRICTED_TIMELINE") Then
                Dim day30ago As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day).AddDays(Math.Abs(Me.iMaxDaysBack) * -1)

                If calEntry.EntryStart < day30ago Then
                    Continue For
                End If
            End If

            ' Rules are tried in order and the first match decides. ID 0 sees everything. A level
            ' 1 or 2 user of the entry's org unit sees the entry. A user of the same org unit
            ' without any of the three org-wide authorisations sees only their own entries.
            ' Otherwise the entry shows only if its user's org unit lies in the authorised trees.
            If Program.UM4.LoggedUser.ID = 0 Then
                lstAllEntries.Items.Add(item)
            ElseIf calEntry.User.OrgUnit.ID = Program.UM4.LoggedUser.OrgUnit.ID AndAlso _
                (Program.UM4.LoggedUser.OrgUnitLevel = 2 OrElse _
                Program.UM4.LoggedUser.OrgUnitLevel = 1) Then
                lstAllEntries.Items.Add(item)
            ElseIf calEntry.User.OrgUnit.ID = Program.UM4.LoggedUser.OrgUnit.ID AndAlso _
                Not Program.UM4.LoggedUser.HasAuthorisation("UM_OWN_ORGUNIT_VISIBLE") AndAlso _
                Not Program.UM4.LoggedUser.HasAuthorisation("UM_ORG_VIEWING_TO_ROOT_FOLDER_ALLOWED") AndAlso _
                Not Program.UM4.LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON") Then
                ' Because this branch matches first, colleagues' entries stay hidden here even
                ' when the org unit also lies in the authorised trees.
                If calEntry.User.ID = Program.UM4.LoggedUser.ID Then
                    lstAllEntries.Items.Add(item)
                End If
            ElseIf Program.UM4.AuthOrgUnits.IDExistsInTrees(calEntry.User.OrgUnit.ID) Then
                ' This branch is also reached by same-org-unit users holding one of the three
                ' authorisations, and by entries from other org units.
                lstAllEntries.Items.Add(item)
            End If

        Next
        ' Stripes are applied after all rows are in, because they alternate by row position.
        ColorizeAll()
    End Sub

    ''' <summary>
    ''' Uses the same row layout and deputy labelling as RefreshCalendarEntriesAll, but reads
    ''' _currentViewEntries. Apart from the timeline cutoff, no org unit rules apply here, because
    ''' EntryIsShownInCurrent already decides responsibility.
    ''' </summary>
    Private Sub RefreshCalendarEntriesCurrent(ByVal filterTypes As List(Of CalendarEntryType), ByVal deputyApprovals As Boolean)
        lstCurrentEntries.Items.Clear()

        Dim item As ListViewItem
        Dim visibleEntries As List(Of CalendarEntry) = _currentViewEntries.FindAll(Function(ce) EntryIsShownInCurrent(ce, filterTypes))
        For Each calEntry As CalendarEntry In visibleEntries
            item = New ListViewItem(calEntry.User.UserFullName)
            item.SubItems.Add(calEntry.Type.AbsName)
            item.SubItems.Add(calEntry.EntryStart.ToShortDateString).Tag = calEntry.EntryStart
            item.SubItems.Add(calEntry.EntryEnd.ToShortDateString).Tag = calEntry.EntryEnd

            item.SubItems.Add(calEntry.Type.ClassLabel)
            If calEntry.ChangeEntries.Count > 0 Then
                Dim changeentry As CalendarEntryChange = calEntry.ChangeEntries.Last
                If deputyApprovals AndAlso changeentry.ChangeID = "APPLICATION" AndAlso _
                    calEntry.Deputy.ID = Program.UM4.LoggedUser.ID AndAlso _
                    Program.UM4.LoggedUser.ID <> 0 Then
                    item.SubItems.Add(My.Resources.WORD_AppliedWithDeputy)
                Else
                    item.SubItems.Add(changeentry.ChangeName)
                End If
            Else
                item.SubItems.Add("-")
            End If
            item.Tag = calEntry

            If Program.UM4.LoggedUser.ID <> 0 AndAlso _
               Program.UM4.LoggedUser.HasAuthorisation("UM_USR_RESTRICTED_TIMELINE") Then
                ' Same cutoff as in RefreshCalendarEntriesAll, taken from DateTime.Today.
                Dim day30ago As DateTime = DateTime.Today.AddDays(Math.Abs(Me.iMaxDaysBack) * -1)

                If calEntry.EntryStart < day30ago Then
                    Continue For
                End If
            End If

            lstCurrentEntries.Items.Add(item)
        Next
        ColorizeCurrent()
    End Sub

    Private Sub RefreshCalendarEntriesMy()
    End Sub

    ''' <summary>
    ''' An entry is listed only if its type is visible in the app, it passes the type filter, it has
    ''' at least one change entry and it is not deleted. The user-based rules are applied by the
    ''' caller.
    ''' </summary>
    Public Function EntryIsShownInAll(ByVal ce As CalendarEntry, ByVal selectedTypes As List(Of CalendarEntryType)) As Boolean
        If Not ce.Type.VisibleInApp Then
            Return False
        ElseIf selectedTypes.Count > 0 AndAlso Not selectedTypes.Exists(Function(type) type.ID = ce.Type.ID) Then
            Return False
        ElseIf Not ce.ChangeEntries.Any Then
            Return False
        ElseIf ce.IsDeleted Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Decides whether an entry needs the logged-in user's attention. Checks run in order: type
    ''' visibility, year, type filter, status and change history, and then the user's relation to
    ''' the entry.
    ''' </summary>
    Public Function EntryIsShownInCurrent(ByVal ce As CalendarEntry, ByVal selectedTypes As List(Of CalendarEntryType)) As Boolean
        If Not ce.Type.VisibleInApp Then
            Return False
        End If

        ' An entry is kept if it overlaps the selected year at all. With SelectedYear Y, an entry
        ' starting in Y-1 and ending in Y passes, because its start year is not above Y and its
        ' end year is not below it. One ending in Y-1 fails.
        If Me.chkOnlySelectedYear.Checked Then
            If ce.EntryStart.Year > SelectedYear OrElse
               ce.EntryEnd.Year < SelectedYear Then
                Return False
            End If
        End If

        If selectedTypes.Count > 0 AndAlso Not selectedTypes.Exists(Function(type) type.ID = ce.Type.ID) Then
            Return False
        ElseIf ce.ActualStatus = "APPROVAL" Then
            Return False
        ElseIf ce.IsDeleted Then
            Return False
        ElseIf ce.ActualStatus = "PLAN" Then
            Return False
        ElseIf ce.ChangeEntries.Count = 0 Then
            Return False
        End If

        ' Set when the logged-in user holds level 1 or 2 in the entry user's org unit, as found
        ' through the authorised org trees.
        Dim isResponsible As Boolean = False

        ' User ID 0 and holders of the change-all authorisation see every entry that passed the
        ' filters above, whatever its latest change.
        If Program.UM4.LoggedUser.ID = 0 OrElse Program.UM4.LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_ALL") Then
            Return True
        End If

        ' Own entries and entries where the user is deputy are listed once they pass the filters.
        If ce.User.ID = Program.UM4.LoggedUser.ID Then
            Return True
        ElseIf ce.Deputy.ID = Program.UM4.LoggedUser.ID Then
            Return True
        End If

        Dim orgUnitsOfEntryUser As Int32 = ce.User.OrgUnit.ID
        If (Program.UM4.AuthOrgUnits.IDExistsInTrees(orgUnitsOfEntryUser)) Then
            Dim authOou As AbsenceOrganisationalUnit = Program.UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(orgUnitsOfEntryUser)
            ' The level is read from the org unit as found in the authorised trees, not from the
            ' user's own org unit, so responsibility can cover several org units.
            Dim doulLevel As Int32 = authOou.OrgUnitLevelOfLoggedUser
            If (doulLevel = 1 OrElse doulLevel = 2) Then
                isResponsible = True
            End If
        End If

        If isResponsible Then
            ' AndAlso binds tighter than OrElse, so the partial-approval check applies only to
            ' PARTIALAPPROVAL. Such an entry is listed unless this user already gave a partial
            ' approval, while the other four change IDs are listed as they are.
            If ce.ChangeEntries.Last.ChangeID = "CREATE" OrElse _
               ce.ChangeEntries.Last.ChangeID = "APPLICATION" OrElse _
               ce.ChangeEntries.Last.ChangeID = "DEPUTYAPPROVAL" OrElse _
               ce.ChangeEntries.Last.ChangeID = "CANCELAPPLICATION" OrElse _
               ce.ChangeEntries.Last.ChangeID = "PARTIALAPPROVAL" AndAlso Not ce.HasPartialApprovalBy(Program.UM4.LoggedUser) Then
                 Return True
            End If
        End If

        ' Responsible users whose entry ends in any other change, and users with no
        ' responsibility, get False.
        Return False
    End Function




    ''' <summary>
    ''' Opens the properties dialog for the double-clicked row, but only if the logged-in user may
    ''' view that user's entries; otherwise nothing happens.
    ''' </summary>
    Private Sub lstAllEntries_DoubleClick(ByVal sender As Object, _
                                           ByVal e As EventArgs) Handles lstAllEntries.DoubleClick
        If lstAllEntries.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim calEntry As CalendarEntry = CType(lstAllEntries.SelectedItems(0).Tag, CalendarEntry)
        If Not Program.UM4.MayViewEntriesOfUser(calEntry.User) Then
            Return
        End If

        ShowEntry(calEntry)
    End Sub

    ''' <summary>
    ''' Shared by the button and its menu item. SelectedEntry is not Nothing here, because
    ''' SetControlButtons enables both only for a selected entry the user may view.
    ''' </summary>
    Private Sub btnProperties_Click(ByVal sender As Object, _
                                    ByVal e As EventArgs) Handles btnProperties.Click, tmiProperties.Click
        ShowEntry(SelectedEntry)
    End Sub

    ''' <summary>
    ''' Shows the entry modally and forwards the dialog's deletion and recalculation notices as
    ''' EntryChanged. The dialog is disposed once it closes.
    ''' </summary>
    Private Sub ShowEntry(ByVal calEntry As CalendarEntry)

        Dim f As New FormEntryProperties
        Dim sEntry As CalendarEntry = calEntry
        f.Entry = sEntry

        AddHandler f.EntryDeleted, AddressOf EntryDeleted
        AddHandler f.EntryRecalculated, Sub(ren) RaiseEvent EntryChanged(ren)
        f.Text = My.Resources.WORD_PropertiesOf & ": " & sEntry.Type.AbsName
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub EntryDeleted(ByVal calEntry As CalendarEntry)
        RaiseEvent EntryChanged(calEntry)
    End Sub

    ''' <summary>
    ''' Disables every action, hides the deputy and reject-cancellation buttons, and restores
    ''' approve and dismiss. It runs before each button recalculation and after each action, so the
    ''' buttons stay off until a row is selected again.
    ''' </summary>
    Private Sub ResetButtons()
        btnApprove.Enabled = False
        btnDismiss.Enabled = False
        btnCancel.Enabled = False
        btnProperties.Enabled = False
        btnDeputyAccept.Enabled = False

        btnDeputyAccept.Visible = False
        btnRejectCancelation.Visible = False
        btnApprove.Visible = True
        btnDismiss.Visible = True
    End Sub
    ''' <summary>
    ''' Rebuilds the button states for SelectedEntry. Each action is enabled only if it differs from
    ''' the entry's current status and Program.UM4.CheckCalendarEntryAction allows it; the context
    ''' menu items then copy the buttons.
    ''' </summary>
    Private Sub SetControlButtons()
        ResetButtons()

        Dim forbItemText As String = String.Empty
        Dim ce As CalendarEntry = SelectedEntry
        If ce IsNot Nothing Then
            If ce.ActualStatus <> "APPROVAL" Then
                btnApprove.Enabled = Program.UM4.CheckCalendarEntryAction(ce, "APPROVAL", False, forbItemText)
            End If
            If ce.ActualStatus <> "DISAPPROVAL" Then
                btnDismiss.Enabled = Program.UM4.CheckCalendarEntryAction(ce, "DISAPPROVAL", False, forbItemText)
            End If

            If ce.ActualStatus <> "CANCELATION" Then
                ' A result of "CANCELATION" means a direct cancellation applies; any other result
                ' means only a cancellation application can be made.
                Dim isEntryLastChange As Boolean = Program.UM4.CheckIfCancelOrCancelApplication(ce) = "CANCELATION"
                ' For an entry already in CANCELAPPLICATION, cancel is offered only when a direct
                ' cancellation applies, and in that case approve and dismiss give way to
                ' reject-cancellation.
                If ce.ActualStatus <> "CANCELAPPLICATION" OrElse isEntryLastChange Then
                    btnCancel.Enabled = Program.UM4.CheckCalendarEntryAction(ce, "CANCELATION", False, forbItemText)
                End If

                If ce.ActualStatus = "CANCELAPPLICATION" Then
                    If isEntryLastChange Then
                        btnRejectCancelation.Visible = True
                        btnApprove.Visible = False
                        btnDismiss.Visible = False
                    End If
                End If

            End If
            ' The deputy button shows whenever the user is the entry's non-zero deputy and
            ' deputies must approve. It is enabled only while the entry's status is APPLICATION.
            Dim showDeputyAccept As Boolean = ce.Deputy.ID <> 0 AndAlso _
                    ce.Deputy.ID = Program.UM4.LoggedUser.ID AndAlso _
                    Program.UM4.GetGlobalParameter("DEPUTY_MUST_APPROVE") = "1"
            ' Deputy Approvement
            btnDeputyAccept.Visible = showDeputyAccept
            If showDeputyAccept AndAlso ce.ActualStatus = "APPLICATION" Then
                btnDeputyAccept.Enabled = True
            End If

            ' Properties uses the same view check as a double click.
            btnProperties.Enabled = Program.UM4.MayViewEntriesOfUser(ce.User)
        End If

        ' Menu items mirror the buttons' enabled and visible state, so both paths offer the same
        ' actions.
        tmiApprove.Enabled = btnApprove.Enabled
        tmiApprove.Visible = btnApprove.Visible
        tmiDismiss.Enabled = btnDismiss.Enabled
        tmiDismiss.Visible = btnDismiss.Visible
        tmiCancel.Enabled = btnCancel.Enabled
        tmiCancel.Visible = btnCancel.Visible
        tmiProperties.Enabled = btnProperties.Enabled
        tmiDeputyAccept.Visible = btnDeputyAccept.Visible
        tmiDeputyAccept.Enabled = btnDeputyAccept.Enabled
        tmiRejectCancelation.Visible = btnRejectCancelation.Visible
        tmiRejectCancelation.Enabled = btnRejectCancelation.Enabled

        ' Button visibility may have just changed, so the tab strip lays itself out again.
        tctlCurrentEntries.RecalcLayout()

    End Sub

    Private Sub lstDefinedApplications_SelectedIndexChanged(ByVal sender As Object, _
                                                            ByVal e As EventArgs) Handles lstDefinedApplications.SelectedIndexChanged
        ' The type list is used only through its check boxes, so any selection is cleared.
        lstDefinedApplications.SelectedItems.Clear()
    End Sub
    Private Sub lstDefinedApplications_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lstDefinedApplications.ItemChecked
        ' Each check or uncheck rebuilds both entry lists at once.
        RefreshEntryLists()
    End Sub

    ''' <summary>
    ''' Uses the same view check and dialog as a double click in the all-entries tab.
    ''' </summary>
    Private Sub lstCurrentEntries_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstCurrentEntries.DoubleClick
        If lstCurrentEntries.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim calEntry As CalendarEntry = CType(lstCurrentEntries.SelectedItems(0).Tag, CalendarEntry)
        If Not Program.UM4.MayViewEntriesOfUser(calEntry.User) Then
            Return
        End If

        ShowEntry(calEntry)
    End Sub

    Private Sub lstCurrentEntries_SelectedIndexChanged(ByVal sender As Object, _
                                                       ByVal e As EventArgs) Handles lstCurrentEntries.SelectedIndexChanged
        ' The buttons follow the new selection. The event fires only while a row is selected, so
        ' clearing the selection raises nothing.
        SetControlButtons()

        If lstCurrentEntries.SelectedItems.Count > 0 AndAlso _
            TypeOf lstCurrentEntries.SelectedItems(0).Tag Is CalendarEntry Then
            RaiseEvent SelectedEntryChanged(CType(lstCurrentEntries.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    Private Sub lstAllEntries_SelectedIndexChanged(ByVal sender As Object, _
                                                   ByVal e As EventArgs) Handles lstAllEntries.SelectedIndexChanged
        SetControlButtons()

        If lstAllEntries.SelectedItems.Count > 0 AndAlso _
            TypeOf lstAllEntries.SelectedItems(0).Tag Is CalendarEntry Then
            RaiseEvent SelectedEntryChanged(CType(lstAllEntries.SelectedItems(0).Tag, CalendarEntry))
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs changes which list SelectedEntry reads, so the buttons are rebuilt.
    ''' </summary>
    Private Sub tiCurrentEntries_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tiCurrentEntries.GotFocus
        SetControlButtons()
    End Sub

    Private Sub tiShowAllEntries_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tiShowAllEntries.GotFocus
        SetControlButtons()
    End Sub

    ''' <summary>
    ''' Approves the selected entry. A SetCalendarEntry result above zero counts as success, and the
    ''' action messages are shown only if there are any.
    ''' </summary>
    Private Sub btnApprove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApprove.Click, tmiApprove.Click
        Dim entry As CalendarEntry = SelectedEntry

        If Not entry Is Nothing Then
            If Program.UM4.SetCalendarEntry(entry, "APPROVAL", True, "", False, "", Nothing, False) > 0 Then
                Dim actionMessageDisplay As New FormActionMessageDisplay
                actionMessageDisplay.Actions = Program.UM4.GetLastActionInfo()

                If actionMessageDisplay.Actions.Count > 0 Then
                    actionMessageDisplay.ShowDialog()
                    actionMessageDisplay.Dispose()
                End If

                RaiseEvent EntryChanged(entry)

                ' For types whose class is ZE_MOD_ABSENCE_DAYS, the linked UeberstundenAntrag from
                ' EntryService is also saved with True through Program.ZEFacade, and then the
                ' current data is reloaded.
                If Program.ZEIsActive Then
                    If entry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                        Dim uea As Evrolor.Zeiterfassung.Data.Overtime.UeberstundenAntrag = EntryService.GetUeberstundenEntry(entry, Program.ZEIsActive, Program.UM4, Program.ZEFacade, Nothing)

                        ' With no such record, or when saving throws, the method returns before
                        ' ResetButtons, so the buttons keep their state.
                        If uea Is Nothing Then
                            Return
                        End If

                        If Program.ZEIsActive Then
                            If entry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                                Try
                                    Log.Debug("Zeiterfassungseintrag (" & uea.CalendarEntryId & ") wird genehmigt ...")
                                    Program.ZEFacade.UeberstundenAntragSpeichern(uea, True)
                                    Log.Debug("... fertig")
                                    ' This reload runs on the UI thread and replaces the data
                                    ' behind the current tab; the ListViews change only when
                                    ' RefreshEntryLists next runs.
                                    LoadCurrentEntries()
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


                                    Return
                                End Try
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ResetButtons()
    End Sub

    ''' <summary>
    ''' Dismiss follows the same steps as approve, using the DISAPPROVAL action and without the
    ''' extra step for ZE_MOD_ABSENCE_DAYS types.
    ''' </summary>
    Private Sub btnDismiss_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDismiss.Click, tmiDismiss.Click
        Dim entry As CalendarEntry = SelectedEntry

        If Not entry Is Nothing Then
            If Program.UM4.SetCalendarEntry(entry, "DISAPPROVAL", True, "", False, "", Nothing, False) > 0 Then
                Dim actionMessageDisplay As New FormActionMessageDisplay
                actionMessageDisplay.Actions = Program.UM4.GetLastActionInfo()
                If actionMessageDisplay.Actions.Count > 0 Then
                    actionMessageDisplay.ShowDialog()
                    actionMessageDisplay.Dispose()
                End If
                RaiseEvent EntryChanged(entry)
            End If
        End If

        ResetButtons()
    End Sub

    ''' <summary>
    ''' Asks for confirmation first. Depending on CheckIfCancelOrCancelApplication, it then either
    ''' cancels directly or, after a second question, files a cancellation application.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click, tmiCancel.Click
        If MessageBox.Show(My.Resources.WORD_DeleteEntry, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' Stays 0 when SetCalendarEntry reports failure, so the success branch is skipped.
        Dim id As UInt64 = 0

        Dim entry As CalendarEntry = SelectedEntry

        If Not entry Is Nothing Then
            If Program.UM4.CheckIfCancelOrCancelApplication(entry) = "CANCELATION" Then
                id = Program.UM4.SetCalendarEntry(entry, "CANCELATION", True, "", False, "", Nothing, False)
            Else
                Dim cancelRequestQuestion As String = My.Resources.MSG_CancelApplicationQuestion
                If Not MsgBox(cancelRequestQuestion, MsgBoxStyle.YesNo, "UrlaubsManager 4") = MsgBoxResult.Yes Then
                    Return
                Else
                    id = Program.UM4.SetCalendarEntry(entry, "CANCELAPPLICATION", True, "", False, "", Nothing, False)
                End If
            End If

            If id > 0 Then
                entry = entry

                Dim actionMessageDisplay As New FormActionMessageDisplay
                actionMessageDisplay.Actions = Program.UM4.GetLastActionInfo()

                If actionMessageDisplay.Actions.Count > 0 Then
                    actionMessageDisplay.ShowDialog()
                    actionMessageDisplay.Dispose()
                End If

                RaiseEvent EntryChanged(entry)
            End If
        End If

        ResetButtons()
    End Sub

    ''' <summary>
    ''' Records the deputy's acceptance. The button is enabled only for APPLICATION entries where
    ''' the user is the deputy.
    ''' </summary>
    Private Sub btnDeputyAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeputyAccept.Click, tmiDeputyAccept.Click
        Dim entry As CalendarEntry = SelectedEntry

        If Not entry Is Nothing Then
            If Program.UM4.SetCalendarEntry(entry, "DEPUTYAPPROVAL", True, "", False, "", Nothing, False) > 0 Then
                Dim actionMessageDisplay As New FormActionMessageDisplay
                actionMessageDisplay.Actions = Program.UM4.GetLastActionInfo()
                If actionMessageDisplay.Actions.Count > 0 Then
                    actionMessageDisplay.ShowDialog()
                    actionMessageDisplay.Dispose()
                End If
                RaiseEvent EntryChanged(entry)
            End If
        End If

        ResetButtons()
    End Sub

    ''' <summary>
    ''' Works like dismiss, but passes "DEPUTYAPPROVAL" as the sixth argument of SetCalendarEntry.
    ''' </summary>
    Private Sub btnDeputyDisapprove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeputyDisapprove.Click, tmiDeputyDisapprove.Click
        Dim entry As CalendarEntry = SelectedEntry

        If Not entry Is Nothing Then
            If Program.UM4.SetCalendarEntry(entry, "DISAPPROVAL", True, "", False, "DEPUTYAPPROVAL", Nothing, False) > 0 Then
                Dim actionMessageDisplay As New FormActionMessageDisplay
                actionMessageDisplay.Actions = Program.UM4.GetLastActionInfo()
                If actionMessageDisplay.Actions.Count > 0 Then
                    actionMessageDisplay.ShowDialog()
                    actionMessageDisplay.Dispose()
                End If
                RaiseEvent EntryChanged(entry)
            End If
        End If

        ResetButtons()
    End Sub

    ''' <summary>
    ''' A pending cancellation is rejected by setting APPROVAL on the entry again, the same call
    ''' btnApprove_Click makes, but without the extra step for ZE_MOD_ABSENCE_DAYS types.
    ''' </summary>
    Private Sub btnRejectCancelation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRejectCancelation.Click, tmiRejectCancelation.Click
        Dim entry As CalendarEntry = SelectedEntry

        If Not entry Is Nothing Then
            If Program.UM4.SetCalendarEntry(entry, "APPROVAL", True, "", False, "", Nothing, False) > 0 Then
                Dim actionMessageDisplay As New FormActionMessageDisplay
                actionMessageDisplay.Actions = Program.UM4.GetLastActionInfo()
                If actionMessageDisplay.Actions.Count > 0 Then
                    actionMessageDisplay.ShowDialog()
                    actionMessageDisplay.Dispose()
                End If
                RaiseEvent EntryChanged(entry)
            End If
        End If

        ResetButtons()
    End Sub

#Region "Column Click"


    ''' <summary>
    ''' Clicking a column turns None into ascending, then toggles between ascending and descending.
    ''' The direction is not reset when a different column is clicked.
    ''' </summary>
    Private Sub lstCurrentEntries_ColumnClick(ByVal sender As Object, _
                                                     ByVal e As ColumnClickEventArgs) Handles lstCurrentEntries.ColumnClick
        Select Case lstCurrentEntries.Sorting
            Case SortOrder.None
                lstCurrentEntries.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstCurrentEntries.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstCurrentEntries.Sorting = SortOrder.Ascending
        End Select

        ' Assigning the sorter sorts the list at once, so the stripes are redone for the new row
        ' order.
        lstCurrentEntries.ListViewItemSorter = New ListViewItemComparer(e.Column, lstCurrentEntries.Sorting)
        ColorizeCurrent()
    End Sub
    ''' <summary>
    ''' The type list is sorted the same way but not striped, because its rows keep their type
    ''' colours.
    ''' </summary>
    Private Sub lstDefinedApplications_ColumnClick(ByVal sender As Object, _
                                                     ByVal e As ColumnClickEventArgs) Handles lstDefinedApplications.ColumnClick
        Select Case lstDefinedApplications.Sorting
            Case SortOrder.None
                lstDefinedApplications.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstDefinedApplications.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstDefinedApplications.Sorting = SortOrder.Ascending
        End Select

        lstDefinedApplications.ListViewItemSorter = New ListViewItemComparer(e.Column, lstDefinedApplications.Sorting)
    End Sub
    Private Sub lstAllEntries_ColumnClick(ByVal sender As Object, _
                                                         ByVal e As ColumnClickEventArgs) Handles lstAllEntries.ColumnClick
        Select Case lstAllEntries.Sorting
            Case SortOrder.None
                lstAllEntries.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstAllEntries.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstAllEntries.Sorting = SortOrder.Ascending
        End Select

        lstAllEntries.ListViewItemSorter = New ListViewItemComparer(e.Column, lstAllEntries.Sorting)
        ColorizeAll()
    End Sub


#End Region

#Region "Colorize"
    Private Sub Colorize()
        ColorizeCurrent()
        ColorizeAll()
    End Sub
    ''' <summary>
    ''' Alternates white and light yellow rows, starting with white on the first row. Each sub-item
    ''' gets the row colour so the whole row shows the band.
    ''' </summary>
    Private Sub ColorizeCurrent()
        Dim colored As Boolean = False
        For Each item As ListViewItem In lstCurrentEntries.Items
            If colored Then
                item.BackColor = Color.FromArgb(255, 255, 192)
            Else
                item.BackColor = Color.White
            End If
            For i As Int32 = 0 To item.SubItems.Count - 1
                item.SubItems(i).BackColor = item.BackColor
            Next
            colored = Not colored
        Next
    End Sub
    ''' <summary>
    ''' Applies the same striping to the all-entries list.
    ''' </summary>
    Private Sub ColorizeAll()
        Dim colored As Boolean = False
        For Each item As ListViewItem In lstAllEntries.Items
            If colored Then
                item.BackColor = Color.FromArgb(255, 255, 192)
            Else
                item.BackColor = Color.White
            End If
            For i As Int32 = 0 To item.SubItems.Count - 1
                item.SubItems(i).BackColor = item.BackColor
            Next
            colored = Not colored
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Starts the reload on a worker task. The continuation runs on the UI synchronisation context
    ''' because it touches the cursor and the ListViews.
    ''' </summary>
    Private Sub chkOnlyShowTimeline_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlyShowTimeline.CheckedChanged
        If Not suspendReload Then
            Me.Cursor = Cursors.WaitCursor
            Dim t As Task
            If Me.chkOnlyShowTimeline.Checked Then
                ' The lambda reads the timeline's users on the worker thread, when the task runs.
                t = Task.Factory.StartNew(Sub() LoadCurrentEntries(Program.FormUrlaubsManager.timeLineMain.Users))
            Else
                t = Task.Factory.StartNew(Sub() LoadCurrentEntries())
            End If
            t.ContinueWith(Sub(prev)
                               Me.Cursor = Cursors.Default
                               ' A faulted task is logged and its innermost exception shown.
                               ' Otherwise both lists are rebuilt, even when LoadCurrentEntries
                               ' returned early because a load was already running.
                               If prev.IsFaulted Then
                                   Log.Error("Loading entries failed", prev.Exception)
                                   MessageBox.Show(prev.Exception.GetBaseException().Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                               Else
                                   Me.RefreshEntryLists()
                               End If
                           End Sub, TaskScheduler.FromCurrentSynchronizationContext)
        End If
    End Sub

    ''' <summary>
    ''' Only the in-memory filter changes, so the lists are rebuilt without fetching data again.
    ''' </summary>
    Private Sub chkOnlySelectedYear_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlySelectedYear.CheckedChanged
      
        RefreshEntryLists()
    End Sub

End Class
