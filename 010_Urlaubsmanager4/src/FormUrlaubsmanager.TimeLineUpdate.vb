' Loads everything the main timeline shows for a date range and handles the timeline events that
' depend on that load. UpdateTimeLine runs thirteen fixed steps in order: it syncs the timeline's
' units with the checked tree units, loads their employees and aliases, and fetches calendar
' entries, holidays and projects per user. It then pushes the entries into the timeline and the
' current-entry panel, showing progress on a loading form. Checking a unit in the organisation
' tree reruns that load and then reloads, sorts and repositions the timeline. Setting an entry on
' the timeline blocks closed months, handles disapproved entries and opens the entry dialog for
' the selected dates.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Linq
Imports System.Windows.Forms
Imports System.Drawing
Imports Evrolor
Imports EvroLor.Utils
Imports EvroLor.Controls
Imports EvroLor.UserManagement
Imports EvroLor.UserManagement.UM4Settings
Imports EvroLor.AbsenceManagement
Imports DevComponents.DotNetBar.Schedule

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports Evrolor.Common
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TabControl
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.IO.Path
Imports System.IO.Directory

Imports System.DirectoryServices
Imports EvroLor.ErrorManagement
Imports EvroLor.AbsenceManagement.User
Imports EvroLor.Utils.AbsenceDatabase
Imports EvroLor.Utils.AbsenceUser
Imports EvroLor.UserManagement.User
Imports EvroLor.UserManagement.SortingType
Imports EvroLor.Utils.DateTool
Imports EvroLor.AbsenceManagement.DateBar
Imports System.ServiceModel
Imports EvroLor.UserManagement.UnitUserType
Imports EvroLor.Utils.PrintType
Imports log4net
Imports EvroLor.Utils.EMailTool
Imports Zeiterfassung.Logic
Imports Zeiterfassung.DomainEntities.BaseData
Imports System.Globalization
Imports Evrolor.Zeiterfassung.Data.Overtime
Imports Evrolor.Zeiterfassung.Business.Exceptions
Imports System.Net.Mail
Imports Microsoft.Exchange.WebServices.Data
Imports DevComponents.Tree

Partial Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Members"

#End Region

    ''' <summary>
    ''' Updates TimeLine.
    ''' </summary>
    Private Sub UpdateTimeLine(ByVal startDate As DateTime, ByVal endDate As DateTime, Optional ByVal refreshDatebars As Boolean = False, Optional ByVal showLoad As Boolean = True)

        ' Remove searchByUserName
        txtSearchUser.Text = String.Empty
        ' The search filter is reset on every reload, so the rebuilt timeline starts with all
        ' loaded users visible rather than a stale name filter.
        timeLineMain.UserFilter = String.Empty

        ' Set CalEntries
        Dim calEntries As New CalendarEntryList

        ' Set color settings
        SetTimeLineColors()

        ' MassUpdate stays on for the whole load and is switched off only on the last line, so the
        ' timeline can defer work while its lists are being rebuilt.
        timeLineMain.MassUpdate = True

        Dim loadingProgress As Integer = 0
        ' The loading form is created even when showLoad is False; all progress updates then go to
        ' a form that is never shown.
        Dim formLoading As New FormLoading()
        formLoading.ElementText = String.Empty
        If showLoad Then
            formLoading.Show()
        End If
        ' The total bar has one tick per step, and each step's caption repeats the same 13 as
        ' "step X of 13", so adding or removing a step means changing this maximum and every
        ' caption.
        formLoading.pbTotal.Maximum = 13

        ' Add selected Units
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_AddingSelectedUnits
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = pnlOrganisationTreeview.CheckedUnits.Count

        ' When the root unit (ID 0) is not checked, it is still added to the timeline's units,
        ' first from the tree's full unit list and otherwise from the UM4 lookup by ID 0.
        If Not pnlOrganisationTreeview.CheckedUnits.Any(Function(ou As OrganisationalUnit) ou IsNot Nothing AndAlso ou.ID = 0) Then
            Dim units As Boolean = False
            For Each ou As OrganisationalUnit In pnlOrganisationTreeview.AllUnits
                If ou.ID = 0 Then
                    timeLineMain.OrgUnits.Add(ou)
                    units = True
                    Exit For
                End If
            Next
            If Not units Then
                timeLineMain.OrgUnits.Add(Program.UM4.GetOrganisationalUnitByID(0))
            End If
        End If

        For Each orgUnit As OrganisationalUnit In pnlOrganisationTreeview.CheckedUnits
            If orgUnit IsNot Nothing Then
                formLoading.ElementText = String.Format(My.Resources.MSG_Adding, orgUnit.Name)
                formLoading.pbStep.PerformStep()
                ' DoEvents lets the loading form repaint between units, because this loop runs on
                ' the UI thread.
                Application.DoEvents()

                ' Units already present in the timeline are kept as they are, so repeated reloads
                ' do not add duplicates.
                If Not timeLineMain.OrgUnits.IDExists(orgUnit.ID) Then
                    timeLineMain.OrgUnits.Add(orgUnit)
                End If
            End If
        Next
        formLoading.ElementText = String.Empty

        ' Remove not selected Units
        Dim tmpUnitList As New OrganisationalUnitList
        ' The removal loop runs over a copy, because removing from timeLineMain.OrgUnits while
        ' enumerating it would invalidate the enumeration.
        tmpUnitList.AddRange(timeLineMain.OrgUnits)
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_RemovingNotSelectedUnits
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = tmpUnitList.Count

        For Each orgUnit As OrganisationalUnit In tmpUnitList
            formLoading.pbStep.PerformStep()
            ' Units with ID 0 or below are never removed, which keeps the root unit added above in
            ' the list even when it is unchecked.
            If orgUnit IsNot Nothing AndAlso Not pnlOrganisationTreeview.CheckedUnits.IDExists(orgUnit.ID) AndAlso orgUnit.ID > 0 Then
                formLoading.ElementText = String.Format(My.Resources.MSG_Removing, orgUnit.Name)
                If timeLineMain.OrgUnits.IDExists(orgUnit.ID) Then
                    timeLineMain.OrgUnits.Remove(orgUnit)
                End If
            End If
        Next
        formLoading.ElementText = String.Empty

        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_LoadingDatebars
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = timeLineMain.OrgUnits.Count

        ' Datebars are reloaded only on request; otherwise each unit keeps the Datelists it
        ' already had. The typed loop variable requires every entry in OrgUnits to be an
        ' AbsenceOrganisationalUnit.
        If refreshDatebars Then
            For Each treeOrgUnit As AbsenceOrganisationalUnit In timeLineMain.OrgUnits
                formLoading.pbStep.PerformStep()
                formLoading.ElementText = String.Format(My.Resources.MSG_LoadingDatebarsFor, treeOrgUnit.Name)
                treeOrgUnit.Datelists = Program.UM4.GetUserDefinedDateListsOfOrganisationalUnit(treeOrgUnit)
            Next
        End If
        formLoading.ElementText = String.Empty

        ' Get current Employees
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_LoadingUnitEmployees
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = pnlOrganisationTreeview.CheckedUnits.Count

        For Each orgUnit As OrganisationalUnit In pnlOrganisationTreeview.CheckedUnits
            formLoading.pbStep.PerformStep()

            If orgUnit IsNot Nothing Then
                formLoading.ElementText = String.Format(My.Resources.MSG_LoadingEmployeesOfUnit, orgUnit.Name)
                ' Users are loaded unit by unit; for the root unit the list is also copied into
                ' AllUsers before deactivated users are appended, so AllUsers gets only this first
                ' list.
                Dim tmpList As List(Of AbsenceUser) = Program.UM4.GetUserListLight(orgUnit, 1, False)

                If orgUnit.ID = 0 Then
                    timeLineMain.AllUsers.Clear()
                    For Each User As AbsenceUser In tmpList
                        timeLineMain.AllUsers.Add(User)
                    Next
                End If

                ' Get deactivated employees
                If Program.UM4.LoggedUser.HasAuthorisation("UM_USR_SHOW_DEACTIVATED") Then
                    Dim deaShow As Boolean = True
                    ' AndAlso binds tighter than OrElse here. Deactivated users are added when the
                    ' setting parses as True, or when it does not parse and the logged user's ID
                    ' is not 0.
                    If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowDeactivatedUsers"), deaShow) AndAlso Program.UM4.LoggedUser.ID <> 0 OrElse deaShow = True Then
                        tmpList.AddRange(Program.UM4.GetUserListLight(orgUnit, 0, False))
                    End If
                End If

                ' UserCount counts every user returned for the unit, deactivated ones included,
                ' before any deduplication against the timeline.
                orgUnit.UserCount = tmpList.Count
                For Each user As AbsenceUser In tmpList
                    ' Users are matched by ID only, so work days are fetched just for users new to
                    ' the timeline and existing user objects keep their attached data.
                    If Not timeLineMain.Users.Exists(Function(usr) usr.ID = user.ID) Then
                        user.WorkDays = Program.UM4.GetUserWorkDays(user)
                        timeLineMain.Users.Add(user)
                    End If
                Next
                ' Users to remove are collected first and removed afterwards, because removing
                ' from Users inside the For Each over it would break the enumeration.
                Dim removeUsers As New List(Of AbsenceUser)
                For Each user As AbsenceUser In timeLineMain.Users
                    ' Only users whose unit is the current unit are checked, so a user who left
                    ' this unit's list is dropped without touching other units.
                    If user.OrgUnit.ID = orgUnit.ID AndAlso Not tmpList.Exists(Function(usr) usr.ID = user.ID) Then
                        removeUsers.Add(user)
                    End If
                Next
                For Each user As AbsenceUser In removeUsers
                    timeLineMain.Users.Remove(user)
                Next
            End If
        Next
        formLoading.ElementText = String.Empty

        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_LoadingAliases
        Dim aliasList As List(Of AbsenceUser) = Program.UM4.GetUserListByType(New OrganisationalUnit, "ALIAS", 1)
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = aliasList.Count

        ' Aliases are rebuilt on every load: all existing aliases are removed, then each loaded
        ' alias is added unless an entry with the same ID and unit ID is already present.
        timeLineMain.Users.RemoveAll(Function(usr) usr.UserType = UnitUserType.UAlias)
        For Each aliasUser As AbsenceUser In aliasList
            If Not timeLineMain.Users.Exists(Function(usr) usr.ID = aliasUser.ID AndAlso usr.OrgUnit.ID = aliasUser.OrgUnit.ID) Then
                ' The step bar advances only for aliases actually added, so it may not reach its
                ' maximum.
                formLoading.pbStep.PerformStep()
                formLoading.ElementText = String.Format(My.Resources.MSG_Adding, aliasUser.UserFullName)
                timeLineMain.Users.Add(aliasUser)
            End If
        Next
        formLoading.ElementText = String.Empty

        ' Remove Users which belong to units that are not selected
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_RemovingNotSelectedUsersAndAliases
        formLoading.pbStep.Value = 0
        ' Any user or alias whose unit is not checked is dropped, including users of the root unit
        ' when that unit itself is unchecked.
        timeLineMain.Users.RemoveAll(Function(usr) Not pnlOrganisationTreeview.CheckedUnits.IDExists(usr.OrgUnit.ID))
        formLoading.pbStep.PerformStep()
        formLoading.ElementText = String.Empty

        ' Get calendar entries in selected time span
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_LoadingCalendarEntries
        formLoading.ElementText = My.Resources.MSG_GettingCalendarEntriesFromDatabase
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = 2
        formLoading.pbStep.PerformStep()
        Application.DoEvents()

        ' Load Calendarentries
        calEntries = Program.UM4.GetCalendarEntriesOfUsers(timeLineMain.Users, startDate, endDate, False, True, True, False)

        ' Get deputy entries
        Dim calEntriesD As CalendarEntryList = Program.UM4.GetCalendarEntriesOfDeputies(timeLineMain.Users, startDate, endDate, True, False, False)
        For Each entry As CalendarEntry In calEntriesD
            If Not calEntries.IDExists(entry.ID) Then
                calEntries.Add(entry)
            End If
        Next
        formLoading.pbStep.PerformStep()

        ' Remove entries that wont be displayed in time line
        calEntries.RemoveAll(Function(entry As CalendarEntry) entry.ActualStatus = "DELETION" OrElse entry.ActualStatus = "CANCELATION")
        formLoading.ElementText = String.Empty

        ' Build Calendar Entries
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_AttachingEntriesToEmployees
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = calEntries.Count

        Dim currentEntry As Integer = 0
        Dim entryCount As Integer = calEntries.Count

        ' Every entry is compared with every user, so the cost grows with entries times users. An
        ' entry whose ID is already attached replaces the older object, so the freshly loaded data
        ' wins.
        For Each entry As CalendarEntry In calEntries
            currentEntry += 1
            formLoading.pbStep.PerformStep()
            formLoading.ElementText = String.Format(My.Resources.MSG_AttachingEntryXofX, currentEntry, entryCount)
            For Each usr As AbsenceUser In timeLineMain.Users
                If entry.User.ID = usr.ID Then
                    If Not usr.ActualCalendarEntries.IDExists(entry.ID) Then
                        usr.ActualCalendarEntries.Add(entry)
                    Else
                        usr.ActualCalendarEntries.RemoveAll(Function(oldEntry As CalendarEntry) oldEntry.ID = entry.ID)
                        usr.ActualCalendarEntries.Add(entry)
                    End If
                End If
            Next
        Next
        formLoading.ElementText = String.Empty

        ' Build Holidays
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_AttachingHolidaysToEmployees
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = timeLineMain.Users.Count

        Dim currentUser As Integer = 0

        For Each usr As AbsenceUser In timeLineMain.Users
            currentUser += 1
            formLoading.pbStep.PerformStep()

            formLoading.ElementText = String.Format(My.Resources.MSG_AttachingX, usr.UserFullName)
            ' Holidays are cleared before refilling so each user holds exactly the list returned
            ' by this load.
            usr.ActualRegionHolidays.Clear()
            usr.ActualRegionHolidays.AddRange(Program.UM4.GetHolidayListOfUser(usr))
        Next
        formLoading.ElementText = String.Empty

        ' Load projets
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_LoadingProjects
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = timeLineMain.Users.Count
        For Each usr As AbsenceUser In timeLineMain.Users
            formLoading.pbStep.PerformStep()
            formLoading.ElementText = String.Format(My.Resources.MSG_LoadingProjectsFor, usr.UserFullName)
            ' Projects are replaced per user on each load, not merged.
            usr.ActualProjects = Program.UM4.GetUserProjects(usr)
        Next
        formLoading.ElementText = String.Empty

        ' Refresh CalEntries
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_UpdatingEntriesInTimeLine
        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = 2

        ' CalEntries is always cleared, but it is refilled and refreshed only when users remain,
        ' so an empty selection leaves the timeline with no entries.
        timeLineMain.CalEntries.Clear()
        If timeLineMain.Users.Any Then
            timeLineMain.CalEntries.AddRange(calEntries)
            formLoading.pbStep.PerformStep()

            Try
                ' A failure while refreshing is shown to the user, but loading continues so the
                ' remaining steps still run.
                timeLineMain.RefreshCalendarEntries()
            Catch ex As Exception
                ' Tell the user that the timeline may be incomplete.
                MessageBox.Show(ex.Message, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        formLoading.pbStep.PerformStep()
        formLoading.ElementText = String.Empty

        ' Display birthdays and jubilees in timeline if configured
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_ApplyingViewSettings

        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = 1

        ' Birthdays are shown for any parameter value except "0". Jubilees follow their own
        ' parameter when it is "0" or "1"; any other value, for example "2", makes jubilees copy
        ' the birthday setting.
        timeLineMain.ShowBirthdays = (Program.UM4.GetGlobalParameter("SHOW_BIRTHDAYS") <> "0")
        Select Case Program.UM4.GetGlobalParameter("SHOW_JUBILEES")
            Case "0" : timeLineMain.ShowJubilees = False
            Case "1" : timeLineMain.ShowJubilees = True
            Case Else : timeLineMain.ShowJubilees = timeLineMain.ShowBirthdays
        End Select

        ' Refresh Entries in View
        loadingProgress += 1
        formLoading.pbTotal.PerformStep()
        formLoading.LoadingText = String.Format(My.Resources.MSG_StepXofX, loadingProgress, 13) & ": " & My.Resources.MSG_LoadingCurrentEntries

        formLoading.pbStep.Step = 1
        formLoading.pbStep.Value = 0
        formLoading.pbStep.Maximum = 1

        ' The current-entry panel gets the timeline's CalEntries, so it needs step 11 to have run
        ' first, and UpdateCurrentEntryView then builds its view from them.
        pnlCurrentEntryList.AllViewEntries = timeLineMain.CalEntries

        UpdateCurrentEntryView()

        If showLoad Then
            ' The form is closed only when it was shown, mirroring the Show call at the start.
            formLoading.Close()
        End If

        timeLineMain.MassUpdate = False

    End Sub

#Region "Organisationsansicht"

    ''' <summary>
    ''' User checked an OrgUnit in OrgTree
    ''' </summary>
    Private Sub pnlOrganisationTreeview_UnitChecked(ByVal orgUnit As OrganisationalUnit, ByVal checked As Boolean) Handles pnlOrganisationTreeview.UnitChecked

        ' While initialUnitLoading is set, checking units does nothing, so no timeline reload runs
        ' during the initial tree load.
        If Not initialUnitLoading Then
            Me.Cursor = Cursors.WaitCursor
            Try
                ' The order matters: data is loaded for the current range first, then the timeline
                ' is rebuilt, sorted and positioned, and only then scrolled to the unit just
                ' checked.
                UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate)
                timeLineMain.FullReload()
                SortTimeLine()
                SetTimeLinePosition()
                timeLineMain.ScrollToOrganizationalUnit(orgUnit)
            Catch ex As Exception
                ' Any exception from the reload is shown to the user and the cursor is restored.
                Me.Cursor = Cursors.Default
                ' The cursor is already restored in the catch block, so the user does not see a
                ' wait cursor behind the message box.
                MessageBox.Show(ex.Message, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region "TimeLine"

    ''' <summary>
    ''' A refresh request from the timeline is routed through the reload button's handler with empty
    ''' sender and arguments, so both paths run the same reload.
    ''' </summary>
    Private Sub timeLineMain_RefreshView() Handles timeLineMain.RefreshView
        btnReload_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Handles a request to set an entry for the current timeline selection; the work only happens
    ''' when at least one date is selected.
    ''' </summary>
    Private Sub timelineMain_SetEntry(ByVal calEntry As CalendarEntry) Handles timeLineMain.SetEntry
        ' With the time-recording module active, absence-day entries are blocked if the month of
        ' the entry start is closed on either of the two overtime account types of the entry's
        ' user.
        If Program.ZEIsActive AndAlso calEntry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
            Dim key As New UeberstundenStandDesMitarbeiters
            key.KontoTyp = UeberstundenkontoTyp.Überstundenkonto
            key.MitarbeiterId = calEntry.User.ID
            key.Monat = calEntry.EntryStart

            Dim keyBs As New UeberstundenStandDesMitarbeiters
            keyBs.KontoTyp = UeberstundenkontoTyp.Bußgeldkonto
            keyBs.MitarbeiterId = calEntry.User.ID
            keyBs.Monat = calEntry.EntryStart

            If Program.ZEFacade.IsMonatAbgeschlossen(key) OrElse Program.ZEFacade.IsMonatAbgeschlossen(keyBs) Then
                ' The month is formatted with the current culture, so the month name in the
                ' message follows the user's language settings.
                Dim sDatum As String = calEntry.EntryStart.ToString("MMMM yyyy")
                MessageBox.Show("Keine Änderung möglich - Monat (" & sDatum & ") bereits abgeschlossen / Changing not possible - Month (" & sDatum & ") has already been closed", _
                                "Fehler/Error",
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' Without any selected date nothing is opened and only the refresh at the end runs.
        If timeLineMain.SelectedDates.Count > 0 Then
            ' With zero or one selected user the clicked entry itself is edited; with several
            ' users a new blank entry is created for the selected dates.
            If timeLineMain.SelectedUsers.Count <= 1 Then
                ' A disapproved entry needs confirmation. On yes it is deleted (by the user with
                ' ID 0, by its own user, or by anyone allowed to edit it) and replaced by a new
                ' entry for the same user and deputy.
                If calEntry.ActualStatus = "DISAPPROVAL" Then
                    If MessageBox.Show(My.Resources.MSG_DismissedEntry, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                        Exit Sub
                    Else
                        If Program.UM4.LoggedUser.ID = 0 OrElse calEntry.User.ID = Program.UM4.LoggedUser.ID OrElse Program.UM4.MayEditEntry(calEntry, True) Then Program.UM4.DeleteCalendarEntry(calEntry)
                        Dim Z As CalendarEntry = calEntry
                        calEntry = New CalendarEntry
                        calEntry.User = Z.User
                        calEntry.Deputy = Z.Deputy
                        ' Start and end come from the first and last selected date; with three
                        ' selected days the entry spans the first to the third.
                        calEntry.EntryStart = timeLineMain.SelectedDates(0)
                        calEntry.EntryEnd = timeLineMain.SelectedDates(timeLineMain.SelectedDates.Count - 1)
                    End If
                End If
                ' The permission check runs on the entry that will actually be edited, so a
                ' replaced entry is checked again.
                If Not Program.UM4.MayEditEntry(calEntry, True) Then Exit Sub
                Dim formS As New FormSetCalendarEntry(calEntry, timeLineMain.SelectedUsers, False)
                ' Saving and cancelling are handled by CalendarEntryChanged and
                ' CalendarEntryCanceled, which are wired up before the modal dialog opens.
                AddHandler formS.SaveClicked, AddressOf CalendarEntryChanged
                AddHandler formS.CancelClicked, AddressOf CalendarEntryCanceled

                formS.ShowDialog()
                ' Messages collected while the dialog was open are shown only after it has closed.
                ShowEntryMessages()
            Else
                ' In the multi-user case the entry has no user set; the dialog receives
                ' SelectedUsers so it can apply the entry to each of them.
                calEntry = New CalendarEntry
                calEntry.EntryStart = timeLineMain.SelectedDates(0)
                calEntry.EntryEnd = timeLineMain.SelectedDates(timeLineMain.SelectedDates.Count - 1)
                If calEntry.ActualStatus = "DISAPPROVAL" Then
                    If MessageBox.Show(My.Resources.MSG_DismissedEntry, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                        Exit Sub
                    Else
                        If Program.UM4.LoggedUser.ID = 0 OrElse calEntry.User.ID = Program.UM4.LoggedUser.ID OrElse Program.UM4.MayEditEntry(calEntry, True) Then Program.UM4.DeleteCalendarEntry(calEntry)
                        Dim Zz As CalendarEntry = calEntry
                        calEntry = New CalendarEntry
                        calEntry.User = Zz.User
                        calEntry.Deputy = Zz.Deputy
                        calEntry.EntryStart = timeLineMain.SelectedDates(0)
                        calEntry.EntryEnd = timeLineMain.SelectedDates(timeLineMain.SelectedDates.Count - 1)
                    End If
                End If
                ' The same edit permission check as in the single-user case runs before the dialog
                ' opens.
                If Not Program.UM4.MayEditEntry(calEntry, True) Then Exit Sub
                Dim formS As New FormSetCalendarEntry(calEntry, timeLineMain.SelectedUsers, False)
                AddHandler formS.SaveClicked, AddressOf CalendarEntryChanged
                AddHandler formS.CancelClicked, AddressOf CalendarEntryCanceled

                formS.ShowDialog()
                ShowEntryMessages()
            End If
        End If

        ' Update current entry view
        timeLineMain.RefreshGraphics()
        ' Timeline graphics and employee information are refreshed after every path that reaches
        ' this point, including a closed dialog or no selected dates. The earlier exits for a
        ' closed month, a declined confirmation or missing permission skip this refresh.
        pnlEmployeeInformation.RefreshInformation()

        ' Activate main window
        Activate()
    End Sub


#End Region

End Class
