' Builds and edits calendar entries such as absences and overtime for one or more users,
' optionally as a series, inside a panel that reports its results through events instead of
' storing them. The host sets CalEntry, Users and optionally Serial and DisableAbsenceSelection
' before Load, which fills the combos, applies permission rules to the applicant list and shows
' leave and overtime balances. On save, buildTemplateCalendarEntry copies the controls into the
' shared _calEntry template, and createUsersCalendarEntryList turns it into creation requests: one
' per user, or one per series date through createSerialEntries. Every check result passes through
' EvaluateWarningLevel, whose dialog lets the user skip, accept or cancel, before the requests go
' out through SaveClicked and CloseSetEntries follows. The absence type selection sets
' _overTimeMode, which decides throughout whether periods come from the date pickers or from the
' hour and minute spinners.
Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils
Imports System.Reflection
Imports log4net
Imports EvroLor.UserManagement
Imports EvroLor.Controls
Imports Evrolor.Zeiterfassung.Data
Imports Evrolor.Common
Imports Evrolor.Zeiterfassung.Database
Imports DevComponents.Editors

Public Class PanelSetCalendarEntry
    ''' <summary>
    ''' Result of CreateDateRangeUserAssociations for the skill attendance test: AllDays lists each
    ''' calendar date touched by the entry periods once, with the time part removed, and
    ''' Associations maps each user ID to that user's start and end pairs.
    ''' </summary>
    Private Class UserEntriesTimespans
        Public AllDays As New List(Of DateTime)
        Public Associations As New Dictionary(Of ULong, List(Of Tuple(Of DateTime, DateTime)))

        ''' <summary>
        ''' The constructor assigns the given collections in place of the empty ones created by the
        ''' field initializers, so the instance refers to the caller's list and dictionary.
        ''' </summary>
        Public Sub New(days As List(Of DateTime), userTimeSpans As Dictionary(Of ULong, List(Of Tuple(Of DateTime, DateTime))))
            AllDays = days
            Associations = userTimeSpans
        End Sub


    End Class

    Private Shared ReadOnly Log As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' Raised by btnSerials_Click with a day-time built from the value of the selected time-of-day
    ''' item and an empty second argument, together with the current From date.
    ''' </summary>
    Public Event ShowSerials(ByVal calDayTime As CalendarEntryDayTime, ByVal startDate As Date)
    ''' <summary>
    ''' Carries the assembled creation requests, the value of the selected status item, whether the
    ''' single-user exceed test in createUsersCalendarEntryList reported anything, and the custom
    ''' field values keyed by their field definition; saving the requests is left to the handler.
    ''' </summary>
    Public Event SaveClicked(ByVal calEntries As List(Of CalendarEntryCreationRequest), ByVal status As String, ByVal exceeds As Boolean, ByVal userFieldValues As Dictionary(Of CustomField, String))
    ''' <summary>
    ''' Raised by the cancel button and at the end of a save pass that ran through without being
    ''' aborted.
    ''' </summary>
    Public Event CloseSetEntries()

    ''' <summary>
    ''' Entry being edited, with ID 0 meaning a new one; it is also the template that
    ''' buildTemplateCalendarEntry overwrites from the controls on each save attempt, so after a
    ''' save its fields reflect the form.
    ''' </summary>
    Private _calEntry As CalendarEntry
    Private _users As List(Of AbsenceUser)
    ''' <summary>
    ''' When set, each user receives one entry per series date instead of a single entry; the Serial
    ''' setter also hides the start and end pickers.
    ''' </summary>
    Private _serial As CalendarEntrySerial
    ''' <summary>
    ''' Set by reloadFromTo when AM or PM is chosen and cleared for all-day; while True,
    ''' dtiFrom_LostFocus copies From into To.
    ''' </summary>
    Private _singleDayMode As Boolean = False
    ''' <summary>
    ''' Set by cboAbsences_SelectedIndexChanged for overtime types; while True, every period is
    ''' built from a date plus the hour and minute spinners rather than from whole days.
    ''' </summary>
    Private _overTimeMode As Boolean = False
    ''' <summary>
    ''' Kept up to date by UpdateOverTime; both values lie on the date of _calEntry.EntryStart.
    ''' </summary>
    Private _overTimeFrom As DateTime
    Private _overTimeTo As DateTime
    ''' <summary>
    ''' Status the entry had when loaded; "APPROVAL" removes earlier statuses from the list and an
    ''' empty value selects the second status item.
    ''' </summary>
    Private _oldStatus As String = String.Empty
    Private _disableAbsenceSelection As Boolean = False
    ''' <summary>
    ''' Shown modelessly while requests are assembled; EvaluateWarningLevel lowers its TopMost flag
    ''' while a dialog is open.
    ''' </summary>
    Private frmProgress As New FormSingleProgress

#Region "Initialisierung"
    ''' <summary>
    ''' Load relies on CalEntry and Users being set beforehand, since nearly every step dereferences
    ''' them.
    ''' </summary>
    Private Sub PanelSetCalendarEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without UM4 the panel keeps the layout from InitializeComponent, because every later
        ' step calls into UM4.
        If UM4 Is Nothing Then
            Return
        End If


        ' Removing this item means it is not offered, and the status loop further down cannot
        ' select it.
        cboStatus.Items.Remove(cbiDeputyApprove)
        ' Start from the multi-day layout; the absence type and time-of-day selections below may
        ' switch it to the single-date or overtime layout through their change handlers.
        lblFrom.Text = My.Resources.WORD_From
        lblUntil.Visible = True
        chkStartNachmittag.Visible = True
        chkEndeVormittag.Visible = True
        dtiTo.Visible = True
        lblOverTime.Visible = False
        pnlFromTo.Visible = False
        lblHourResult.Visible = False

        LoadAbsences()


        ' For an existing entry this decides whether the applicant may still be changed: a logged
        ' user without UM_USR_CAN_CHANGE_APPLICANT loses the user button when at organisational
        ' level 0 in their own unit, or, for a unit inside their authorised trees, when their
        ' level in that unit is 0.
        If _calEntry.ID > 0 AndAlso UM4.LoggedUser.ID > 0 Then

            If UM4.LoggedUser.OrgUnitLevel = 0 _
            AndAlso _calEntry.User.OrgUnit.ID = UM4.LoggedUser.OrgUnit.ID _
            AndAlso Not UM4.LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT") Then
                btnUser.Enabled = False
            End If

            ' The other-unit rule applies only to units found in the logged user's authorised
            ' trees; entries of units outside them keep the button enabled here.
            If _calEntry.User.OrgUnit.ID <> UM4.LoggedUser.OrgUnit.ID AndAlso UM4.AuthOrgUnits.IDExistsInTrees(_calEntry.User.OrgUnit.ID) Then
                Dim absenceUserOrgUnit As AbsenceOrganisationalUnit = Nothing
                Try
                    ' A failed lookup is only logged.
                    absenceUserOrgUnit = DirectCast(UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(_calEntry.User.OrgUnit.ID), AbsenceOrganisationalUnit)
                Catch ex As Exception
                    Log.[Error](ex.Message)
                End Try

                If absenceUserOrgUnit.OrgUnitLevelOfLoggedUser = 0 AndAlso Not UM4.LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT") Then
                    btnUser.Enabled = False
                End If

            End If
        End If

        ' For a new entry the same rules go further: where the applicant may not be changed, the
        ' user list and the entry's user are reset to the logged user alone.
        If _calEntry.ID = 0 AndAlso UM4.LoggedUser.ID > 0 Then

            If _calEntry.User.ID <> UM4.LoggedUser.ID Then
                If _calEntry.User.OrgUnit.ID <> UM4.LoggedUser.OrgUnit.ID AndAlso UM4.AuthOrgUnits.IDExistsInTrees(_calEntry.User.OrgUnit.ID) Then

                    Dim absenceUserOrgUnit As AbsenceOrganisationalUnit = Nothing
                    Try
                        absenceUserOrgUnit = DirectCast(UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(_calEntry.User.OrgUnit.ID), AbsenceOrganisationalUnit)
                    Catch ex As Exception
                        Log.[Error](ex.Message)
                    End Try

                    ' The level checked here is the logged user's level within the applicant's
                    ' unit, not their level in their own unit.
                    If absenceUserOrgUnit.OrgUnitLevelOfLoggedUser = 0 AndAlso Not UM4.LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT") Then
                        'User darf in anderen Gruppen keine Einträge für andere User anlegen ohne die Berechtigung UM_USR_CAN_CHANGE_APPLICANT
                        _users.Clear()
                        _users.Add(UM4.LoggedUser)
                        _calEntry.User = UM4.LoggedUser

                        btnUser.Enabled = False

                    End If

                End If

                ' The own-unit rule is checked after the other-unit rule and uses the logged
                ' user's level in their own unit.
                If _calEntry.User.OrgUnit.ID = UM4.LoggedUser.OrgUnit.ID Then
                    'In der eigenen Gruppe darf man ohne die Berechtigung UM_USR_CAN_CHANGE_APPLICANT nur auf Gruppenebene 0 keine Einträge für andere User anlegen
                    If UM4.LoggedUser.OrgUnitLevel = 0 _
                    AndAlso Not UM4.LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT") Then
                        _users.Clear()
                        _users.Add(UM4.LoggedUser)
                        _calEntry.User = UM4.LoggedUser

                        btnUser.Enabled = False

                    End If
                End If
            End If

            ' A level-0 user creating for themselves without the permission also gets a list
            ' reduced to themselves, which drops any further users the host had preselected.
            If _calEntry.User.ID = UM4.LoggedUser.ID AndAlso UM4.LoggedUser.OrgUnitLevel = 0 Then
                If Not UM4.LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT") Then
                    _users.Clear()
                    _users.Add(UM4.LoggedUser)

                    btnUser.Enabled = False
                End If

            End If


        End If

        ' Fills the entry type binding source with types visible in the app; for entries longer
        ' than one day, types of class ZE_MOD_ABSENCE_DAYS are left out while ZEIsActive is True,
        ' e.g. a three-day entry does not list them while a one-day entry does.
        bsEntryTypes.Clear()

        For Each asa As CalendarEntryType In UM4.GetCalendarEntryTypes()
            If asa.VisibleInApp Then
                If _calEntry.TotalLengthInDays <= 1 OrElse Not ZEIsActive OrElse Not asa.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                    bsEntryTypes.Add(asa)
                End If

            End If

        Next

        _oldStatus = _calEntry.ActualStatus

        ' Half days are locked to all-day either by the missing permission, checked only for a
        ' logged user with a nonzero ID, or when the global parameter ALLOW_HALF_DAY_ENTRIES holds
        ' anything other than "1".
        If Not UM4.LoggedUser.HasAuthorisation("UM_ENTRY_HALF_DAYS_ALLOWED") AndAlso UM4.LoggedUser.ID <> 0 Then
            cboTimeOfDay.SelectedItem = cbiAllDay
            cboTimeOfDay.Enabled = False
        End If

        If UM4.GetGlobalParameter("ALLOW_HALF_DAY_ENTRIES") <> "1" Then
            cboTimeOfDay.SelectedItem = cbiAllDay
            cboTimeOfDay.Enabled = False
        End If

        ' A new entry still in CREATE is presented with the APPLICATION status preselected.
        If _calEntry.ID = 0 AndAlso _calEntry.ActualStatus = "CREATE" Then
            _oldStatus = "APPLICATION"
        End If

        ' With no stored status, index 1 is chosen among the items that remain after the removal
        ' above.
        If _oldStatus = String.Empty Then
            cboStatus.SelectedIndex = 1
        Else
            ' An approved entry cannot be set back to planning, application or deputy approval;
            ' RemoveStatusFromList drops every item with the given value.
            If _oldStatus = "APPROVAL" Then
                RemoveStatusFromList("PLAN")
                RemoveStatusFromList("APPLICATION")
                RemoveStatusFromList("DEPUTYAPPROVAL")
            End If

            ' Items are matched by value; without a match the current selection is kept.
            For i As Integer = 0 To cboStatus.Items.Count - 1
                If CStr(DirectCast(cboStatus.Items(i), ComboItem).Value) = _oldStatus Then
                    cboStatus.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' The entry's own day-time replaces all-day when an item value equals its ID, even if the
        ' combo was disabled above; the combo then shows the value but cannot change it.
        cboTimeOfDay.SelectedItem = cbiAllDay

        For i As Integer = 0 To cboTimeOfDay.Items.Count - 1
            If CStr(DirectCast(cboTimeOfDay.Items(i), ComboItem).Value) = _calEntry.EntryDayTime.ID Then
                cboTimeOfDay.SelectedIndex = i
                Exit For
            End If
        Next

        UpdateUserList()

        ' The pickers show the stored range; buildTemplateCalendarEntry reads them back into the
        ' entry on save.
        dtiFrom.Value = _calEntry.EntryStart
        dtiTo.Value = _calEntry.EntryEnd

        chkStartNachmittag.Checked = _calEntry.StartNachmittag
        chkEndeVormittag.Checked = _calEntry.EndVormittag

        txtSubject.Text = _calEntry.Caption
        txtComment.Text = _calEntry.Comment

        ' A new or non-overtime entry starts the overtime window at midnight of its start date; an
        ' existing entry whose class contains OVERTIME puts its stored start and end times into
        ' the spinners.
        If _calEntry.ID = 0 Then
            _overTimeFrom = _calEntry.EntryStart.Date
            _overTimeTo = _calEntry.EntryStart.Date
        Else
            If _calEntry.Type.CalClass.Contains("OVERTIME") Then
                _overTimeFrom = _calEntry.EntryStart
                _overTimeTo = _calEntry.EntryEnd
                numFromHour.Value = _calEntry.EntryStart.Hour
                numFromMinute.Value = _calEntry.EntryStart.Minute
                numToHour.Value = _calEntry.EntryEnd.Hour
                numToMinute.Value = _calEntry.EntryEnd.Minute
            Else
                _overTimeFrom = _calEntry.EntryStart.Date
                _overTimeTo = _calEntry.EntryStart.Date
            End If
        End If

        ' UpdateOverTime then recomputes the window and the hour label from whatever the spinners
        ' hold.
        UpdateOverTime()
        UpdateDeputy()
        UpdateLeaveInfo()

        ' DisableAbsenceSelection only takes effect if it was set before Load.
        If DisableAbsenceSelection Then cboAbsences.Enabled = False

        ' The field controls are built for the selected type; for an existing entry the stored
        ' values are then written into them.
        CreateUserDefinedFieldControls()

        'Werte der User-Felder holen und Controls aktualisieren
        If CalEntry.ID = 0 Then Return

        ' Stored values are matched to controls by field ID and trimmed before display.
        Dim userFields = UM4.GetUserDefinedFields(CalEntry.Type)
        For Each field In userFields
            For Each uc As PanelUserDefinedField In pnlCustomFields.Controls
                If uc.FieldType.ID = field.ID Then
                    uc.Value = UM4.GetUserDefinedFieldValue(CalEntry, field).Trim
                End If
            Next
        Next

    End Sub


    ''' <summary>
    ''' Always returns True; its effect lies in side effects: for a new one-day entry of class
    ''' LEAVESUB_ABSENCE that ZEFacade does not report as shift work, it looks for a holiday on the
    ''' start date and then either limits the time of day to AM and PM or disables saving.
    ''' </summary>
    Private Function CheckVoraussetzungenFuerAbwesenheit(ByVal calEntry As CalendarEntry) As Boolean
        'Prüfungen Urlaubsmodul: Bei neuem Eintrag und wenn Eintrag Feiertag ist und UL abzieht,
        'in Dialog fragen, ob UL vor-, nach- oder an bestimmtem Tag (oder vielleicht sogar nicht im Schichtbetrieb, wenn mitMenge >1 angefordert, oder Arbeitszeit?)
        'abgezogen werden soll. Wenn nicht AM+PM, dann dies auch an passenden Stellen erlauben
        'AM/PM geht sowieso, wenn _singleDayMode = True
        If _calEntry.ID = 0 AndAlso _calEntry.ActualStatus = "CREATE" Then
            ' The first selected user becomes the entry's user for the shift check.
            _calEntry.User = _users.ToArray()(0)

            ' ZEFacade.IstSchichtbetriebAmTag takes a Mitarbeiter object, so one is built with the
            ' user's ID as both ID and KtxId.
            Dim dmd As New Mitarbeiter
            dmd.ID = _calEntry.User.ID
            dmd.KtxId = _calEntry.User.ID
            dmd.KtxTyp = KontextTyp.Mitarbeiter

            If _calEntry.EntryEnd.Ticks - _calEntry.EntryStart.Ticks = 0 AndAlso _calEntry.Type.CalClass = "LEAVESUB_ABSENCE" AndAlso Not ZEFacade.IstSchichtbetriebAmTag(_calEntry.EntryStart, dmd) Then
                'zu prüfender Eintrag liegt an genau einem Kalendertag (Start und Ende liegen an gleichem Kalendertag - oder Start=Ende
                'und Absenzart arbeitet mit Arbeitstagen (d.h. CalClass = LEAVESUB_ABSENCE (entspricht nicht "LEAVE_TIME_WINDOWS" (UM-CalClass)
                'und im Urlaubsmodul orientiert sich die Berechtigungsprüfung nicht am Minutensaldo des AM/PM-Abschnitts, der durch ZE-Zeitfenster
                'oder Arbeitszeit entsteht
                'Dann: Wenn Feiertag dann abziehen oder nicht abziehen fragen oder hartes Urlaubsabzugsverbot an Feiertagen in Konfiguration hinzufügen
                For Each cd As CalendarDate In _calEntry.User.ActualRegionHolidays
                    ' Holidays are compared by rebuilding their month, day and time in the entry's
                    ' start year, so a holiday stored with any year matches; the ticks must be
                    ' equal, e.g. a holiday at midnight only matches an entry starting at midnight
                    ' on that month and day.
                    If New DateTime(_calEntry.EntryStart.Year, cd.DateValue.Month, cd.DateValue.Day, cd.DateValue.Hour, cd.DateValue.Minute, cd.DateValue.Second).Ticks = _calEntry.EntryStart.Ticks Then
                        'Urlaub fällt auf Feiertag
                        If cd.VacationSubtractionValue = 0.5D Then
                            'halber Tag gut abziehen?:
                            Dim isAMSelected As Boolean = cboTimeOfDay.SelectedItem.ToString() = cbiAM.ToString()
                            ' With a half-day subtraction only AM or PM remain selectable; AM
                            ' stays chosen if it was, anything else becomes PM.
                            cboTimeOfDay.Items.Clear()
                            cboTimeOfDay.Items.AddRange(New Object() {cbiAM, cbiPM})
                            If isAMSelected Then
                                cboTimeOfDay.SelectedItem = cbiAM
                            Else
                                cboTimeOfDay.SelectedItem = cbiPM
                            End If

                            Exit For
                        ElseIf cd.VacationSubtractionValue = 0 Then
                            ' A subtraction of zero is refused outright: the warning appears and
                            ' Save is disabled for this panel.
                            MessageBox.Show("Erstellung eines Urlaubseintrags an einem Feiertag wird nicht unterstützt", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            btnSave.Enabled = False
                            Exit For
                        Else
                            ' Any other subtraction value keeps the selection; the first matching
                            ' holiday ends the search in every case.
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Shows the entry's deputy if one is set; otherwise, only for a new entry with exactly one
    ''' user, falls back to that user's default deputy. In every other case the field keeps its
    ''' content.
    ''' </summary>
    Private Sub UpdateDeputy()
        If CalEntry.Deputy.ID > 0 Then
            txtRepresentative.Text = CalEntry.Deputy.FirstName & " " & CalEntry.Deputy.SurName
            txtRepresentative.Tag = CalEntry.Deputy
        ElseIf CalEntry.ID = 0 AndAlso Users.Count = 1 Then
            Dim absUser As AbsenceUser = Users(0)

            ' A missing default deputy or one with ID 0 is fetched through UM4.GetUser and stored
            ' back on the AbsenceUser, so later calls reuse it.
            If absUser.DefaultDeputy Is Nothing OrElse absUser.DefaultDeputy IsNot Nothing AndAlso absUser.DefaultDeputy.ID = 0 Then
                'Wenn kein Default-Deputy geladen, dann jetzt laden:
                Dim newDefaultDeputy As EvroLor.UserManagement.User = DirectCast(UM4.GetUser(absUser.ID, False, False, True, False), EvroLor.UserManagement.User).DefaultDeputy
                absUser.DefaultDeputy = newDefaultDeputy
            End If

            ' An empty first name marks a deputy of which only the ID is known; the full user is
            ' then loaded and replaces it.
            If absUser.DefaultDeputy IsNot Nothing AndAlso absUser.DefaultDeputy.ID > 0 AndAlso absUser.DefaultDeputy.FirstName.Equals("") Then
                'Vertreter ohne Daten vollständig nachladen
                absUser.DefaultDeputy = DirectCast(UM4.GetUser(absUser.DefaultDeputy.ID, False, False, True, False), EvroLor.UserManagement.User)
            End If

            If absUser.DefaultDeputy IsNot Nothing AndAlso absUser.DefaultDeputy.ID > 0 Then
                txtRepresentative.Text = absUser.DefaultDeputy.FirstName & " " & absUser.DefaultDeputy.SurName
                txtRepresentative.Tag = absUser.DefaultDeputy
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the absence combo with types visible in the app, leaving out overtime types unless
    ''' OVERTIME_MODULE is "1", deactivated types unless the user holds UM_ENTRY_CHANGE_DEACTIVATED,
    ''' and, for multi-day entries while ZEIsActive, types of class ZE_MOD_ABSENCE_DAYS.
    ''' </summary>
    Private Sub LoadAbsences()
        Dim cle As CalendarEntryTypeList = New CalendarEntryTypeList()
        cle = UM4.GetCalendarEntryTypes()

        cboAbsences.Items.Clear()

        For Each entryType As CalendarEntryType In cle
            If entryType.VisibleInApp Then

                If UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" OrElse Not entryType.IsOvertime Then
                    If entryType.Visible OrElse UM4.LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_DEACTIVATED") Then
                        If _calEntry.TotalLengthInDays <= 1 OrElse Not ZEIsActive OrElse Not entryType.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then

                            Dim item As New ExtendetComboboxItem()
                            item.Text = entryType.AbsName
                            item.ID = entryType.ID
                            item.Tag = entryType
                            cboAbsences.Items.Add(item)
                        End If
                    End If
                End If
            End If
        Next

        ' The first item is the fallback; an existing entry's own type or, for a new entry, the
        ' type saved under LAST_CREATED_ENTRY_TYPE replaces it when still listed.
        If cboAbsences.Items.Count > 0 Then cboAbsences.SelectedIndex = 0

        If _calEntry.ID > 0 Then
            For Each item As ExtendetComboboxItem In cboAbsences.Items
                If item.ID = _calEntry.Type.ID Then
                    cboAbsences.SelectedItem = item
                    Exit Sub
                End If
            Next
        Else
            Dim lastEntryID As Integer
            ' btnSave_Click writes this setting; a missing or non-numeric value leaves the first
            ' item selected.
            If Integer.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "LAST_CREATED_ENTRY_TYPE"), lastEntryID) Then
                For Each item As ExtendetComboboxItem In cboAbsences.Items
                    If item.ID = lastEntryID Then
                        cboAbsences.SelectedItem = item
                        Exit Sub
                    End If
                Next
            End If


        End If
    End Sub
#End Region
#Region "Allgemein"

    ''' <summary>
    ''' Matches are gathered first and removed afterwards, so the Items collection is not changed
    ''' while it is being enumerated; every item with the value goes, not just the first.
    ''' </summary>
    Private Sub RemoveStatusFromList(ByVal status As String)
        Dim AlleZuLoeschendenInstanzen As New List(Of ComboItem)

        For Each combit As ComboItem In cboStatus.Items
            If CStr(combit.Value) = status Then AlleZuLoeschendenInstanzen.Add(combit)
        Next

        For Each combit As ComboItem In AlleZuLoeschendenInstanzen
            cboStatus.Items.Remove(combit)
        Next

    End Sub

    ''' <summary>
    ''' Shows the selected users' full names separated by semicolons; an empty list gives an empty
    ''' text, which btnSave_Click marks in red.
    ''' </summary>
    Private Sub UpdateUserList()
        txtWho.Text = String.Join(";", _users.Select(Function(u) u.UserFullName))
    End Sub

    Private Sub btnSerials_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerials.Click
        RaiseEvent ShowSerials(New CalendarEntryDayTime(CStr(DirectCast(cboTimeOfDay.SelectedItem, ComboItem).Value), ""), dtiFrom.Value)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent CloseSetEntries()
    End Sub
#End Region
#Region "Über-/Mehrarbeit"
    ''' <summary>
    ''' Builds both overtime times on the date of _calEntry.EntryStart from the spinners; if From is
    ''' later than To, To is raised to From and the To spinners follow. For example, From 13:00 with
    ''' To 12:00 becomes 13:00 to 13:00 and the label shows 0.00 hours, while 08:30 to 12:15 shows
    ''' 3.75.
    ''' </summary>
    Private Sub UpdateOverTime()
        _overTimeFrom = New DateTime(_calEntry.EntryStart.Year, _calEntry.EntryStart.Month, _calEntry.EntryStart.Day, numFromHour.Value, numFromMinute.Value, 0)
        _overTimeTo = New DateTime(_calEntry.EntryStart.Year, _calEntry.EntryStart.Month, _calEntry.EntryStart.Day, numToHour.Value, numToMinute.Value, 0)

        If _overTimeFrom > _overTimeTo Then
            _overTimeTo = _overTimeFrom
            numToHour.Value = _overTimeTo.Hour
            numToMinute.Value = _overTimeTo.Minute
        End If

        lblHourResult.Text = (_overTimeTo - _overTimeFrom).TotalHours.ToString("0.00") & " " & My.Resources.WORD_Hours
    End Sub
    ''' <summary>
    ''' Shows the pending action messages from UM4 only when there is at least one.
    ''' </summary>
    <Obsolete()> _
    Private Sub ShowActionInfo()
        Dim afrm As FormActionMessageDisplay = New FormActionMessageDisplay

        afrm.Actions = UM4.GetLastActionInfo()

        If afrm.Actions.Count > 0 Then
            afrm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the messages collected by the preceding checks, read from UM4.GetLastActionInfo, in a
    ''' dialog chosen by the warning flags, and returns the user's answer. Severe takes precedence
    ''' over Warning. entriesFollow selects layouts with a Skip button for batches where further
    ''' entries follow, and collisions with MayAdjustCollision add a resolve option. Without either
    ''' flag a dialog appears only if messages exist, and it asks a question only when the collision
    ''' is resolvable; otherwise the result is OK.
    ''' </summary>
    Private Function EvaluateWarningLevel(ByVal lvl As EntryCreationWarningLevel, ByVal entriesFollow As Boolean, ByVal affectsSeries As Boolean, Optional ByVal calEntry As CalendarEntry = Nothing, Optional ByVal collisions As CollisionTestResults = Nothing) As FormActionMessageDisplay.Response
        Dim resp As FormActionMessageDisplay.Response
        ' The progress window must not cover the dialog, so it loses TopMost while the dialog is
        ' open and regains it afterwards, even when it was never shown.
        frmProgress.TopMost = False
        Dim resolvable As Boolean = (collisions IsNot Nothing) AndAlso collisions.MayAdjustCollision
        'Hier: Abhängig vom Warning-Level eine Benutzeroberfläche anzeigen, in welcher der Anwender kontrollieren kann, welche Aktionen und Warnungen aufgetreten sind
        'und was dennoch getan wird, und gegebenenfalls die Möglichkeit bekommt, die Erstellung abzubrechen
        If (lvl And EntryCreationWarningLevel.Severe) Then
            Dim afrm As FormActionMessageDisplay = New FormActionMessageDisplay
            ' With further entries following the choice is skip or abort; a lone entry only gets
            ' OK.
            If entriesFollow Then
                afrm.Buttons = FormActionMessageDisplay.ButtonLayout.SKIPABORT
            Else
                afrm.Buttons = FormActionMessageDisplay.ButtonLayout.OK
            End If

            afrm.Actions = UM4.GetLastActionInfo()
            ' Titles name the single entry concerned; series dialogs leave them unset.
            If Not affectsSeries AndAlso calEntry IsNot Nothing Then
                afrm.SetTitle(calEntry)
            End If
            afrm.ShowDialog()

            resp = afrm.Result
        ElseIf (lvl And EntryCreationWarningLevel.Warning) Then
            Dim afrm As FormActionMessageDisplay = New FormActionMessageDisplay
            If entriesFollow Then
                afrm.Buttons = FormActionMessageDisplay.ButtonLayout.CONTINUESKIPABORT
            Else
                afrm.Buttons = FormActionMessageDisplay.ButtonLayout.YESNO
                afrm.Question = My.Resources.MSG_Continue_Entry_Creation
            End If
            afrm.OfferResolve = resolvable
            afrm.Actions = UM4.GetLastActionInfo()
            If Not affectsSeries AndAlso calEntry IsNot Nothing Then
                afrm.SetTitle(calEntry)
            End If
            afrm.ShowDialog()

            resp = afrm.Result
        Else
            'kein Abbruch nötig
            Dim afrm As FormActionMessageDisplay = New FormActionMessageDisplay
            afrm.Actions = UM4.GetLastActionInfo()
            If afrm.Actions.Count > 0 Then
                If Not affectsSeries AndAlso calEntry IsNot Nothing Then
                    afrm.SetTitle(calEntry)
                End If
                If resolvable Then
                    If entriesFollow Then
                        afrm.Buttons = FormActionMessageDisplay.ButtonLayout.CONTINUESKIPABORT
                    Else
                        afrm.Buttons = FormActionMessageDisplay.ButtonLayout.YESNO
                        afrm.Question = My.Resources.MSG_Continue_Entry_Creation
                    End If
                    afrm.OfferResolve = True
                    afrm.ShowDialog()
                    resp = afrm.Result
                Else
                    afrm.ShowDialog()
                    ' A purely informational dialog yields OK, whatever button closes it.
                    resp = FormActionMessageDisplay.Response.OK
                End If

            Else
                resp = FormActionMessageDisplay.Response.OK
            End If
        End If
        frmProgress.TopMost = True
        Return resp
    End Function

    ''' <summary>
    ''' Save runs in a fixed order: locked years, progress window, non-empty user list, template
    ''' building and validation, custom fields, then request assembly; each failing step exits
    ''' without raising SaveClicked.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim instr As EntryCreationWarningLevel

        ' An entry touching a locked year at either end is refused, e.g. one spanning the change
        ' of year when only the earlier year is locked.
        If UM4.IsLockedYear(_calEntry.EntryStart.Year) OrElse UM4.IsLockedYear(_calEntry.EntryEnd.Year) Then
            Dim msg As String = My.Resources.MSG_Year_Locked
            Dim caption As String = My.Resources.MSG_Error
            MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Closing a form shown with Show disposes it, so the progress window from an earlier save
        ' is replaced by a new one.
        If frmProgress Is Nothing OrElse frmProgress.IsDisposed OrElse frmProgress.Disposing Then
            frmProgress = New FormSingleProgress
        End If

        ' No message is shown; the user box is only highlighted.
        If _users.Count = 0 Then
            hlSave.SetHighlightColor(txtWho, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            Exit Sub
        End If

        If buildTemplateCalendarEntry() Then
            instr = 0

            'Benutzerdefinierte Felder prüfen und Werte sammeln
            Dim userFieldValues As New Dictionary(Of CustomField, String)
            ' Every field's value is collected, empty ones included; an empty mandatory field adds
            ' an error message and Severe, an empty optional one a warning message and Warning,
            ' and all of them are then shown together by EvaluateWarningLevel.
            For Each fieldControl As PanelUserDefinedField In pnlCustomFields.Controls
                If String.IsNullOrWhiteSpace(fieldControl.Value) Then
                    If fieldControl.FieldType.IsMandatory Then
                        Dim errorMsg As New ActionMessageEX()
                        errorMsg.AssociatedUser = UM4.LoggedUser
                        errorMsg.ShortText = String.Format(My.Resources.MSG_UserFieldUnset, fieldControl.FieldType.Name)
                        errorMsg.LongText = String.Format(My.Resources.MSG_UserFieldUnset, fieldControl.FieldType.Name)
                        errorMsg.ActionType = AType.ERROR
                        UM4.InsertActionInfo(errorMsg)
                        instr = instr Or EntryCreationWarningLevel.Severe
                    Else
                        Dim warningMsg As New ActionMessageEX()
                        warningMsg.AssociatedUser = UM4.LoggedUser
                        warningMsg.ShortText = String.Format(My.Resources.MSG_UserFieldUnset, fieldControl.FieldType.Name)
                        warningMsg.LongText = String.Format(My.Resources.MSG_UserFieldUnset, fieldControl.FieldType.Name)
                        warningMsg.ActionType = AType.WARNING
                        UM4.InsertActionInfo(warningMsg)
                        instr = instr Or EntryCreationWarningLevel.Warning
                    End If
                End If
                userFieldValues.Add(fieldControl.FieldType, fieldControl.Value)
            Next

            ' Only a Cancel answer stops the save here.
            If EvaluateWarningLevel(instr, False, False) = FormActionMessageDisplay.Response.CANCEL Then
                Exit Sub
            End If

            ' Passed ByRef and set by createUsersCalendarEntryList when the single-user exceed
            ' test reports anything.
            Dim allwaysExceed As Boolean = False

            frmProgress.Heading = My.Resources.MSG_PreparingEntryCreation
            frmProgress.CurrentText = ""
            ' One step for the qualification stage and one per user, matching the increments in
            ' createUsersCalendarEntryList, e.g. three users give a maximum of 4.
            frmProgress.Maximum = _users.Count + 1
            frmProgress.Value = 0
            frmProgress.Show()
            ' Lets the progress window paint before the assembly starts.
            Application.DoEvents()
            Dim calEntries As List(Of CalendarEntryCreationRequest) = createUsersCalendarEntryList(_calEntry, _users, allwaysExceed)
            ' The window is closed before SaveClicked is raised, so the handler runs without it on
            ' screen.
            frmProgress.Close()

            ' Nothing means a failed status check or a cancel, an empty list means everything was
            ' skipped or the skill warning was cancelled; in both cases the panel stays open.
            If calEntries Is Nothing OrElse calEntries.Count = 0 Then
                Exit Sub
            End If

            RaiseEvent SaveClicked(calEntries, CStr(DirectCast(cboStatus.SelectedItem, ComboItem).Value), allwaysExceed, userFieldValues)

            ' The type of the first request is remembered as the preselection for the next new
            ' entry in LoadAbsences.
            UM4.SetUserSettings(UM4.LoggedUser.ID, "LAST_CREATED_ENTRY_TYPE", calEntries(0).CreationEntry.Type.ID.ToString())

            For Each ceique As CalendarEntryCreationRequest In calEntries
                If _calEntry.User.OrgUnit.Name Is String.Empty Then
                    Log.Debug("User.OrgUnit war leer ... korrigiert!")
                    _calEntry.User = ceique.CreationEntry.User
                End If

                ' An overtime request is prepared for every creation request; a Nothing result
                ' ends the loop before CloseSetEntries, although SaveClicked has already been
                ' raised.
                Dim objUeberst As Overtime.UeberstundenAntrag = ZEUeberstundenSpeichernVorbereiten(_calEntry, ceique)
                If objUeberst Is Nothing Then Exit Sub

                ' This applies only while ZEIsActive and for entries of class ZE_MOD_ABSENCE_DAYS.
                If ZEIsActive AndAlso _calEntry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then

                    Try
                        ' The overtime request is saved only when the creation request is already
                        ' approved; other statuses are only logged.
                        If ceique.CreationEntry.ActualStatus = "APPROVAL" Then
                            ZEFacade.UeberstundenAntragSpeichern(objUeberst, True)
                        Else
                            Log.Debug("Eintrag gespeichert und noch nicht genehmigt")
                        End If

                        UM4.SetUserSettings(UM4.LoggedUser.ID, "LAST_CREATED_ENTRY_TYPE", _calEntry.Type.ID.ToString())
                    Catch exz As Exception
                        ' The error is shown and the panel stays open; requests handled earlier in
                        ' the loop are not revisited.
                        MessageBox.Show(exz.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try

                End If

            Next

            RaiseEvent CloseSetEntries()

        End If
    End Sub

    ''' <summary>
    ''' The parameter named _calEntry shadows the field, so the argument is what is forwarded.
    ''' </summary>
    Private Function ZEUeberstundenSpeichernVorbereiten(ByVal _calEntry As CalendarEntry, ByVal entryReq As CalendarEntryCreationRequest) As Overtime.UeberstundenAntrag
        Return UMLib.EntryService.GetUeberstundenEntry(_calEntry, ZEIsActive, UM4, ZEFacade, entryReq)
    End Function

    ''' <summary>
    ''' Returns one creation request per accepted entry, Nothing when a status check fails or a
    ''' per-user dialog is cancelled, and an empty list when the skill attendance warning is
    ''' cancelled. Deputy entries are read once for the whole range and the optional skill check
    ''' runs once for all users; then each user is checked for rights, limits, deputy and entry
    ''' collisions, each result going through EvaluateWarningLevel.
    ''' </summary>
    Private Function createUsersCalendarEntryList(ByVal calendarEntryTemplate As CalendarEntry, ByVal users As List(Of AbsenceUser), Optional ByRef exceeding As Boolean = False) As List(Of CalendarEntryCreationRequest)
        ' Fetched once for all users and the whole template range; below, each user only considers
        ' the entries in which they are the deputy.
        Dim entries As CalendarEntryList = UM4.GetCalendarEntriesOfDeputies(users, calendarEntryTemplate.EntryStart, calendarEntryTemplate.EntryEnd, True, False, False)

        ' More than one user switches the per-entry dialogs to layouts with Skip, so one user can
        ' be left out without aborting the rest.
        Dim doAddDeputyEntries As Boolean = users.Count > 1
        Dim result As List(Of CalendarEntryCreationRequest) = New List(Of CalendarEntryCreationRequest)()

        ' The date and user periods are computed whenever the QUALIFICATION module is enabled, but
        ' only absence types are actually tested.
        If UM4.EnabledModules.Contains("QUALIFICATION") Then
            frmProgress.CurrentText = My.Resources.MSG_CheckingSkillAttendance

            Dim dayAssoc As UserEntriesTimespans = CreateDateRangeUserAssociations(users, calendarEntryTemplate, _serial)
            If calendarEntryTemplate.Type.IsAbsence Then
                Dim betroffeneSkills As New List(Of Skill)
                ' A failed test produces a single Warning dialog for the whole batch; continuing
                ' keeps every user.
                If Not UM4.TestSkillAttendanceOnDates(dayAssoc.AllDays, dayAssoc.Associations, betroffeneSkills) Then
                    'Dialog auswerten: Erstellung abbrechen?
                    If EvaluateWarningLevel(EntryCreationWarningLevel.Warning, False, False, calendarEntryTemplate) = FormActionMessageDisplay.Response.CANCEL Then
                        Return result
                    End If
                End If

            End If
        End If

        ' Progress step for the qualification stage, taken even when the module is disabled.
        frmProgress.Value += 1

        For Each user As AbsenceUser In users
            frmProgress.CurrentText = String.Format(My.Resources.MSG_CheckingEntryCreationForUser, user.UserFullName)
            Application.DoEvents()

            Dim instr As EntryCreationWarningLevel = 0
            Dim calEntry As CalendarEntry
            ' The action check needs a real entry: a new one is built from the template, an
            ' existing one reloaded from UM4 by ID, each with this user and the template's type.
            If _calEntry.ID = 0 Then

                calEntry = New CalendarEntry(calendarEntryTemplate.EntryStart, calendarEntryTemplate.EntryEnd, 0UL, Nothing, Nothing, "", True, Nothing, Nothing, 0, Nothing, "")
                calEntry.User = user
                calEntry.Type = calendarEntryTemplate.Type

            Else

                calEntry = UM4.GetCalendarEntryByID(_calEntry.ID)
                calEntry.User = user
                calEntry.Type = calendarEntryTemplate.Type

            End If

            ' A refused status action aborts the whole batch, not just this user.
            If Not UM4.CheckCalendarEntryAction(calEntry, CStr(DirectCast(cboStatus.SelectedItem, ComboItem).Value), True, "") Then
                Return Nothing
            End If

            instr = instr Or UM4.TestEntryCreateRights(calendarEntryTemplate, user, users)


            ' The exceed test runs only for a single user; its result is merged into this user's
            ' flags and the ByRef flag tells the caller.
            If users.Count = 1 Then
                Dim instrExceed As EntryCreationWarningLevel = UM4.EntryExceeds(calendarEntryTemplate, user)

                If instrExceed <> 0 Then
                    'Anstatt selbst Nachfrage bei jeder Einzelerstellung zu stellen, versammeln wir alle Warnings, die über die Einzelerstellung
                    'hinausführen und stellen eine einzige Nachfrage in der Serienerstellung
                    exceeding = True
                End If
                instr = instr Or instrExceed
            End If

            'Serie: Einträge werden hier nur zusammengestellt und per RaiseEvent zurückgereicht, noch nicht gespeichert
            If _serial IsNot Nothing Then
                ' For a series any answer other than OK aborts the whole batch.
                If EvaluateWarningLevel(instr, False, True) <> FormActionMessageDisplay.Response.OK Then
                    Return Nothing
                End If

                ' Series entries carry no adjusted collisions; createSerialEntries has already
                ' dealt with collisions date by date.
                Dim listSerial As CalendarEntryList = createSerialEntries(_serial, calendarEntryTemplate, user, doAddDeputyEntries)
                result.AddRange(listSerial.Select(Function(entry) New CalendarEntryCreationRequest() With
                    {
                      .CreationEntry = entry,
                      .AdjustedCollidingEntries = New List(Of CalendarEntryCollision)
                    }))

            Else

                'UM: Check für Einzeleintrag
                Dim serialElementEntry As New CalendarEntry(calendarEntryTemplate.EntryStart, calendarEntryTemplate.EntryEnd, 0UL, Nothing, Nothing, "", True, Nothing, Nothing, 0, Nothing, "")
                ' The single entry keeps the template's ID, which is 0 for a new entry, while the
                ' comment is read straight from the text box.
                serialElementEntry.ID = calendarEntryTemplate.ID
                serialElementEntry.StartNachmittag = calendarEntryTemplate.StartNachmittag
                serialElementEntry.EndVormittag = calendarEntryTemplate.EndVormittag
                serialElementEntry.OverTimeMinutes = calendarEntryTemplate.OverTimeMinutes
                serialElementEntry.Type = calendarEntryTemplate.Type
                serialElementEntry.EntryDayTime = calendarEntryTemplate.EntryDayTime
                serialElementEntry.User = user
                serialElementEntry.Caption = calendarEntryTemplate.Caption
                serialElementEntry.Comment = txtComment.Text.Trim()
                If user.ID = calendarEntryTemplate.Deputy.ID Then
                    'Der Benutzer ist selbst der Stellvertreter: kein Stellvertreter setzen
                    serialElementEntry.Deputy = New AbsenceUser()
                Else
                    serialElementEntry.Deputy = calendarEntryTemplate.Deputy
                End If

                'gibt es Konflikte bei der Erstellung der Stellvertreter Einträge?
                Dim listDepTestEnts As CalendarEntryList = New CalendarEntryList()
                ' Only deputy entries in which this user is the deputy matter for the deputy
                ' collision test.
                listDepTestEnts.AddRange(entries.FindAll(Function(depEntry) depEntry.Deputy.ID = serialElementEntry.User.ID))

                instr = instr Or UM4.TestForDeputyCollisions(serialElementEntry, serialElementEntry.User, listDepTestEnts)

                ' An unadjustable Severe collision makes the entry Severe and a Warning bit adds
                ' Warning; an adjustable Severe collision adds neither by itself, but
                ' collisionResults still reaches EvaluateWarningLevel, which then offers
                ' resolving.
                Dim collisionResults As CollisionTestResults = UM4.TestForCollisions(serialElementEntry, serialElementEntry.User)
                If (collisionResults.HighestWarnLevel And EntryCreationWarningLevel.Severe) <> 0 AndAlso Not collisionResults.MayAdjustCollision Then
                    instr = instr Or EntryCreationWarningLevel.Severe
                ElseIf (collisionResults.HighestWarnLevel And EntryCreationWarningLevel.Warning) <> 0 Then
                    instr = instr Or EntryCreationWarningLevel.Warning
                End If

                ' Skip leaves this user out, OK adds the request with its Severe collisions listed
                ' as adjusted for later processing, and Cancel discards the whole batch.
                Select Case EvaluateWarningLevel(instr, doAddDeputyEntries, False, serialElementEntry, collisionResults)
                    Case FormActionMessageDisplay.Response.SKIP
                        Continue For
                    Case FormActionMessageDisplay.Response.OK
                        'Adjustierte Kollisionen mitgeben, sodass sie wie geplant verarbeitet werden können
                        result.Add(New CalendarEntryCreationRequest() With {
                              .CreationEntry = serialElementEntry,
                              .AdjustedCollidingEntries = collisionResults.EntryCollisions.FindAll(Function(ec) ec.CollisionLevel = EntryCreationWarningLevel.Severe)
                        })
                        instr = instr Or collisionResults.HighestWarnLevel
                    Case FormActionMessageDisplay.Response.CANCEL
                        Return Nothing
                End Select

            End If
            ' One progress step per user; Continue For after Skip jumps past it.
            frmProgress.Value += 1
        Next
        Application.DoEvents()

        Return result
    End Function


    ''' <summary>
    ''' Erstellt aus den vom Benutzer gewählten Tagen oder einer Datumsspanne die gemeinsamen betroffenen Tage
    ''' sowie eine Zuordnung jedes einzelnen Benutzers zu seinen Zeiträumen.
    ''' </summary>
    ''' <param name="Users"></param>
    ''' <returns>Die gemeinsamen eingetragenen Tage, sowie eine Zuordnung der Zeiträume pro Benutzer</returns>
    Private Function CreateDateRangeUserAssociations(ByVal Users As IEnumerable(Of EvroLor.UserManagement.User), ByVal entryTemplate As CalendarEntry, ByVal serialOrder As CalendarEntrySerial) As UserEntriesTimespans
        ' Three cases: a work-day series walks forward from StartDate over each user's own work
        ' days, until Repeats matching days are found or up to EndDate; a date series uses the
        ' same explicit Dates for every user; without a series each user gets the template period.
        ' A period is a day plus EntryLength - 1 days, or in overtime mode one day with the
        ' spinner times. E.g. EntryLength 3 and Repeats 2 from a Monday, Monday–Friday work days,
        ' give Monday–Wednesday and Tuesday–Thursday, and AllDays holds Monday to Thursday.
        Dim associations = New Dictionary(Of ULong, List(Of Tuple(Of DateTime, DateTime)))

        Dim allAffectedDays = New List(Of DateTime)()
        Dim addedPeriod As Boolean = False

        For Each u In Users
            associations.Add(u.ID, New List(Of Tuple(Of DateTime, DateTime)))

            If serialOrder IsNot Nothing Then
                If serialOrder.EveryWorkDay Then
                    Dim workDays As WorkDayList = UM4.GetUserWorkDays(u)
                    Dim d As DateTime = serialOrder.StartDate
                    ' Repeats counts matching work days, not calendar days, so days outside the
                    ' user's work days are walked over without using up a repetition.
                    If serialOrder.Repeats > 0 Then
                        Dim i As Integer = 0
                        Do While i <= serialOrder.Repeats - 1
                            If workDays.WeekDays.Contains(d.DayOfWeek) Then
                                Dim dtStart As DateTime
                                Dim dtEnd As DateTime
                                If Not _overTimeMode Then
                                    dtStart = d
                                    dtEnd = d.AddDays(serialOrder.EntryLength - 1)
                                Else
                                    dtStart = New DateTime(d.Year, d.Month, d.Day, numFromHour.Value, numFromMinute.Value, 0)
                                    dtEnd = New DateTime(d.Year, d.Month, d.Day, numToHour.Value, numToMinute.Value, 0)
                                End If

                                associations(u.ID).Add(New Tuple(Of DateTime, DateTime)(dtStart, dtEnd))

                                ' Each period is expanded into whole dates, inclusive at both
                                ' ends, and a date enters AllDays only once across all users.
                                Dim t As DateTime = dtStart.Date
                                Do While t.Date <= dtEnd.Date
                                    If Not allAffectedDays.Exists(Function(dt) dt.Date = t.Date) Then
                                        allAffectedDays.Add(t.Date)
                                    End If
                                    t = t.AddDays(1)
                                Loop
                                i = i + 1
                            End If
                            d = d.AddDays(1)
                        Loop
                    Else
                        Do While d <= serialOrder.EndDate
                            If workDays.WeekDays.Contains(d.DayOfWeek) Then
                                Dim dtStart As DateTime
                                Dim dtEnd As DateTime
                                If Not _overTimeMode Then
                                    dtStart = d
                                    dtEnd = d.AddDays(serialOrder.EntryLength - 1)
                                Else
                                    dtStart = New DateTime(d.Year, d.Month, d.Day, numFromHour.Value, numFromMinute.Value, 0)
                                    dtEnd = New DateTime(d.Year, d.Month, d.Day, numToHour.Value, numToMinute.Value, 0)
                                End If

                                associations(u.ID).Add(New Tuple(Of DateTime, DateTime)(dtStart, dtEnd))

                                Dim t As DateTime = dtStart.Date
                                Do While t.Date <= dtEnd.Date
                                    If Not allAffectedDays.Exists(Function(dt) dt.Date = t.Date) Then
                                        allAffectedDays.Add(t.Date)
                                    End If
                                    t = t.AddDays(1)
                                Loop
                            End If
                            d = d.AddDays(1)
                        Loop
                    End If
                Else
                    For Each d As DateTime In serialOrder.Dates
                        Dim dtStart As DateTime
                        Dim dtEnd As DateTime
                        If _overTimeMode Then
                            dtStart = New DateTime(d.Year, d.Month, d.Day, numFromHour.Value, numFromMinute.Value, 0)
                            dtEnd = New DateTime(d.Year, d.Month, d.Day, numToHour.Value, numToMinute.Value, 0)
                        Else
                            dtStart = d
                            dtEnd = d.AddDays(serialOrder.EntryLength - 1)
                        End If
                        associations(u.ID).Add(New Tuple(Of DateTime, DateTime)(dtStart, dtEnd))

                        'Daten müssen unabhängig vom ausgewählten Benutzer nur einmalig gesammelt werden
                        If Not addedPeriod Then
                            ' Explicit dates are the same for every user, so only the first user's
                            ' pass fills AllDays; addedPeriod is set after that user's loop.
                            Dim t As DateTime = dtStart.Date
                            Do While t.Date <= dtEnd.Date
                                If Not allAffectedDays.Exists(Function(dt) dt.Date = t.Date) Then
                                    allAffectedDays.Add(t.Date)
                                End If
                                t = t.AddDays(1)
                            Loop
                        End If
                    Next
                    addedPeriod = True
                End If

            Else
                'kein Abwesenheitsserientermin ausgewählt
                associations(u.ID).Add(New Tuple(Of DateTime, DateTime)(entryTemplate.EntryStart, entryTemplate.EntryEnd))
                'Daten müssen unabhängig vom ausgewählten Benutzer nur einmalig gesammelt werden
                If Not addedPeriod Then
                    ' Adds each date from the start date to the end date inclusive, e.g. an entry
                    ' over three dates contributes three days.
                    Dim t As DateTime = entryTemplate.EntryStart.Date
                    Do While t.Date <= entryTemplate.EntryEnd.Date
                        If Not allAffectedDays.Exists(Function(dt) dt.Date = t.Date) Then
                            allAffectedDays.Add(t.Date)
                        End If
                        t = t.AddDays(1)
                    Loop
                    addedPeriod = True
                End If
            End If
        Next


        Return New UserEntriesTimespans(allAffectedDays, associations)
    End Function

    ''' <summary>
    ''' Validates first and returns False before touching _calEntry; every failing control is
    ''' highlighted and focus ends on the last one. Then the controls are copied into _calEntry, in
    ''' overtime mode the spinner times replace the picker dates, and type, day-time and deputy are
    ''' set.
    ''' </summary>
    Private Function buildTemplateCalendarEntry() As Boolean
        Dim isElementValid As Boolean = True
        If cboStatus.SelectedItem Is Nothing Then
            hlSave.SetHighlightColor(cboStatus, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            cboStatus.Focus()
            isElementValid = False
        End If

        If cboTimeOfDay.SelectedItem Is Nothing Then
            hlSave.SetHighlightColor(cboTimeOfDay, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            cboTimeOfDay.Focus()
            isElementValid = False
        End If

        If DirectCast(DirectCast(cboAbsences.SelectedItem, ExtendetComboboxItem).Tag, CalendarEntryType).CalClass = "FLEXI_CAPTION" AndAlso txtSubject.Text.Trim() = String.Empty Then
            hlSave.SetHighlightColor(txtSubject, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            txtSubject.Focus()
            isElementValid = False
        End If

        If Not isElementValid Then
            Return False
        End If

        _calEntry.EntryStart = dtiFrom.Value
        _calEntry.EntryEnd = dtiTo.Value

        _calEntry.StartNachmittag = chkStartNachmittag.Checked
        _calEntry.EndVormittag = chkEndeVormittag.Checked

        _calEntry.Caption = txtSubject.Text.Trim()
        _calEntry.Comment = txtComment.Text.Trim()

        ' UpdateOverTime must run after EntryStart was taken from dtiFrom, because it places the
        ' times on that date; OverTimeMinutes is then the difference, e.g. 08:00 to 10:30 gives
        ' 150.
        If _overTimeMode Then
            UpdateOverTime()

            _calEntry.EntryStart = _overTimeFrom
            _calEntry.EntryEnd = _overTimeTo

            _calEntry.OverTimeMinutes = (_overTimeTo - _overTimeFrom).TotalMinutes
        Else
            _calEntry.OverTimeMinutes = 0
        End If

        _calEntry.Type = DirectCast(DirectCast(cboAbsences.SelectedItem, ExtendetComboboxItem).Tag, CalendarEntryType)

        ' New entries before today, sickness excepted, need confirmation; answering No stops the
        ' save although the fields above were already copied into _calEntry.
        If CalEntry.ID = 0 AndAlso Not _calEntry.Type.IsSickness AndAlso _calEntry.EntryStart < Date.Today Then

            If MessageBox.Show(My.Resources.MSG_CreateEntryInThePast, "UrlaubsManager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return False
            End If

        End If
        ' Value and text of the selected time-of-day item become the entry's day-time.
        _calEntry.EntryDayTime = New CalendarEntryDayTime(CStr(DirectCast(cboTimeOfDay.SelectedItem, ComboItem).Value), DirectCast(cboTimeOfDay.SelectedItem, ComboItem).Text)
        ' Only an AbsenceUser tag replaces the deputy: btnDelDeputy stores an empty AbsenceUser,
        ' which overwrites it, while a Nothing tag keeps the previous deputy.
        Dim dep As AbsenceUser = TryCast(txtRepresentative.Tag, AbsenceUser)
        If dep IsNot Nothing Then
            _calEntry.Deputy = dep
        End If
        Return True
    End Function

    ''' <summary>
    ''' Lädt Einträge ein, die im Kontext einer Serienterminerstellung auf mehreren oder einem Benutzer erstellt werden sollen. Die weitere Verarbeitung wird auf ihnen durchgeführt
    ''' </summary>
    ''' <param name="serialOrder"></param>
    ''' <param name="entryTemplate"></param>
    ''' <param name="u"></param>
    ''' <param name="multimode"></param>
    Private Function createSerialEntries(ByVal serialOrder As CalendarEntrySerial, ByVal entryTemplate As CalendarEntry, ByVal u As AbsenceUser, ByVal multimode As Boolean) As CalendarEntryList
        ' Builds one entry per series date for user u, copying type, day-time, caption, comment
        ' and overtime minutes from _calEntry. Each entry is tested for collisions and, unless
        ' IgnoresDeputyEntries is set, for deputy collisions; with SkipsCollisions any nonzero
        ' level drops the date and records a FLAGGED_ENTRY message, otherwise EvaluateWarningLevel
        ' lets the user skip, keep or cancel it.
        Dim entries As New CalendarEntryList

        If Not serialOrder.EveryWorkDay Then
            For Each d As DateTime In serialOrder.Dates
                Dim dtStart As DateTime
                Dim dtEnd As DateTime
                If _overTimeMode Then
                    dtStart = New DateTime(d.Year, d.Month, d.Day, numFromHour.Value, numFromMinute.Value, 0)
                    dtEnd = New DateTime(d.Year, d.Month, d.Day, numToHour.Value, numToMinute.Value, 0)
                Else
                    dtStart = d
                    dtEnd = d.AddDays(serialOrder.EntryLength - 1)
                End If
                Dim thisEntry As New CalendarEntry(dtStart, dtEnd, 0UL, Nothing, Nothing, "", True, Nothing, Nothing, 0, Nothing, "")
                thisEntry.OverTimeMinutes = _calEntry.OverTimeMinutes
                thisEntry.Type = _calEntry.Type
                thisEntry.EntryDayTime = _calEntry.EntryDayTime
                thisEntry.User = u
                thisEntry.Caption = _calEntry.Caption
                thisEntry.Comment = _calEntry.Comment
                If txtRepresentative.Tag IsNot Nothing Then
                    thisEntry.Deputy = DirectCast(txtRepresentative.Tag, AbsenceUser)
                Else
                    thisEntry.Deputy = New AbsenceUser()
                End If

                thisEntry.Deputy = _calEntry.Deputy

                Dim warningLevel As EntryCreationWarningLevel = UM4.TestForCollisions(thisEntry, thisEntry.User).HighestWarnLevel
                If Not serialOrder.IgnoresDeputyEntries Then
                    warningLevel = warningLevel Or UM4.TestForDeputyCollisions(thisEntry, u)
                End If


                If serialOrder.SkipsCollisions Then
                    If warningLevel = 0 Then
                        entries.Add(thisEntry)
                    Else
                        Dim msg = New ActionMessageEX
                        msg.ActionType = AType.FLAGGED_ENTRY
                        msg.AssociatedUser = u

                        ' Overtime entries and one-day entries are reported with a single date,
                        ' longer ones with start and end date.
                        If _overTimeMode OrElse serialOrder.EntryLength <= 1 Then
                            msg.ShortText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedOn_Short, thisEntry.Type.AbsName, u.UserFullName, thisEntry.EntryStart.ToShortDateString())
                            msg.LongText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedOn, thisEntry.Type.AbsName, u.UserFullName, thisEntry.EntryStart.ToShortDateString())
                        Else
                            msg.ShortText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedFromTo_Short, thisEntry.Type.AbsName, u.UserFullName, thisEntry.EntryStart.ToShortDateString(), thisEntry.EntryEnd.ToShortDateString())
                            msg.LongText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedFromTo, thisEntry.Type.AbsName, u.UserFullName, thisEntry.EntryStart.ToShortDateString(), thisEntry.EntryEnd.ToShortDateString())
                        End If

                        UM4.InsertActionInfo(msg)
                    End If
                Else
                    Select Case EvaluateWarningLevel(warningLevel, True, False, thisEntry)
                        Case FormActionMessageDisplay.Response.SKIP
                            Continue For
                        Case FormActionMessageDisplay.Response.OK
                            entries.Add(thisEntry)
                        Case FormActionMessageDisplay.Response.CANCEL
                            ' Cancel returns an empty list, discarding this user's earlier dates;
                            ' the caller then adds nothing for this user and moves on to the next
                            ' one.
                            Return New CalendarEntryList()
                    End Select
                End If
            Next
        Else
            ' The user's work days are loaded through UM4.GetUser for the work-day series.
            Dim wdl As WorkDayList = UM4.GetUser(u.ID, False, False, True, False).WorkDays
            Dim d As DateTime = serialOrder.StartDate
            Dim serialMarkedDays As New List(Of DateTime)
            ' Same day walk as in CreateDateRangeUserAssociations: with Repeats set, count
            ' matching work days; otherwise collect every work day up to EndDate inclusive.
            If serialOrder.Repeats > 0 Then
                Dim i As Integer = 0
                Do While i <= serialOrder.Repeats - 1
                    If wdl.WeekDays.Contains(d.DayOfWeek) Then
                        serialMarkedDays.Add(d)
                        i = i + 1
                    End If
                    d = d.AddDays(1)
                Loop
            Else
                Do While d <= serialOrder.EndDate
                    If wdl.WeekDays.Contains(d.DayOfWeek) Then
                        serialMarkedDays.Add(d)
                    End If
                    d = d.AddDays(1)
                Loop
            End If

            ' Each marked day becomes a period of EntryLength days, or in overtime mode the
            ' spinner window on that day.
            For Each dt In serialMarkedDays
                Dim dtStart As DateTime
                Dim dtEnd As DateTime
                If Not _overTimeMode Then
                    dtStart = dt
                    dtEnd = dt.AddDays(serialOrder.EntryLength - 1)
                Else
                    dtStart = New DateTime(dt.Year, dt.Month, dt.Day, numFromHour.Value, numFromMinute.Value, 0)
                    dtEnd = New DateTime(dt.Year, dt.Month, dt.Day, numToHour.Value, numToMinute.Value, 0)
                End If
                Dim serialEntry As New CalendarEntry(dtStart, dtEnd, 0UL, Nothing, Nothing, "", True, Nothing, Nothing, 0, Nothing, "")
                serialEntry.OverTimeMinutes = _calEntry.OverTimeMinutes
                serialEntry.Type = _calEntry.Type
                serialEntry.EntryDayTime = _calEntry.EntryDayTime
                serialEntry.User = u
                serialEntry.Caption = _calEntry.Caption
                serialEntry.Comment = _calEntry.Comment
                If txtRepresentative.Tag IsNot Nothing Then
                    serialEntry.Deputy = DirectCast(txtRepresentative.Tag, AbsenceUser)
                Else
                    serialEntry.Deputy = New AbsenceUser()
                End If

                serialEntry.Deputy = _calEntry.Deputy
                Dim warningLevel As EntryCreationWarningLevel = UM4.TestForCollisions(serialEntry, serialEntry.User).HighestWarnLevel
                If Not serialOrder.IgnoresDeputyEntries Then
                    warningLevel = warningLevel Or UM4.TestForDeputyCollisions(serialEntry, u)
                End If

                ' Collision handling matches the explicit-date branch above.
                If serialOrder.SkipsCollisions Then
                    If warningLevel = 0 Then
                        entries.Add(serialEntry)
                    Else
                        Dim msg = New ActionMessageEX
                        msg.ActionType = AType.FLAGGED_ENTRY
                        msg.AssociatedUser = u

                        If _overTimeMode OrElse serialOrder.EntryLength <= 1 Then
                            msg.ShortText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedOn_Short, serialEntry.Type.AbsName, u.UserFullName, serialEntry.EntryStart.ToShortDateString())
                            msg.LongText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedOn, serialEntry.Type.AbsName, u.UserFullName, serialEntry.EntryStart.ToShortDateString())
                        Else
                            msg.ShortText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedFromTo_Short, serialEntry.Type.AbsName, u.UserFullName, serialEntry.EntryStart.ToShortDateString(), serialEntry.EntryEnd.ToShortDateString())
                            msg.LongText = String.Format(My.Resources.MSG_SerialEntryCreationSkippedFromTo, serialEntry.Type.AbsName, u.UserFullName, serialEntry.EntryStart.ToShortDateString(), serialEntry.EntryEnd.ToShortDateString())
                        End If

                        UM4.InsertActionInfo(msg)
                    End If
                Else
                    Select Case EvaluateWarningLevel(warningLevel, True, False, serialEntry)
                        Case FormActionMessageDisplay.Response.SKIP
                            Continue For
                        Case FormActionMessageDisplay.Response.OK
                            entries.Add(serialEntry)
                        Case FormActionMessageDisplay.Response.CANCEL
                            Return New CalendarEntryList()
                    End Select
                End If

            Next
        End If

        Return entries
    End Function
#End Region
#Region "Benutzerdefinierte Felder"
    ''' <summary>
    ''' Rebuilds the custom field panel for the selected absence type; values typed into the old
    ''' controls are discarded with them. Layout is suspended meanwhile and DoEvents lets the panel
    ''' repaint.
    ''' </summary>
    Private Sub CreateUserDefinedFieldControls()
        tlpAbsence.SuspendLayout()
        pnlCustomFields.Controls.Clear()

        If cboAbsences.SelectedItem IsNot Nothing Then

            Dim customFieldList = UM4.GetUserDefinedFields(DirectCast(DirectCast(cboAbsences.SelectedItem, ExtendetComboboxItem).Tag, CalendarEntryType))

            ' Sorted by name descending; with Dock Top the last added control ends up at the top,
            ' so fields read in ascending order from the top, and the tab indexes count down to
            ' match. E.g. names A, B, C are added as C, B, A with tab indexes 2, 1, 0, leaving A
            ' first on screen and in tab order.
            customFieldList.Sort(Function(x, y) String.Compare(y.Name, x.Name))

            Dim tabCount As Integer = customFieldList.Count - 1
            For Each field In customFieldList
                Dim fieldControl = New PanelUserDefinedField(field)
                fieldControl.Dock = DockStyle.Top

                pnlCustomFields.Controls.Add(fieldControl)
                fieldControl.TabIndex = tabCount
                tabCount = tabCount - 1

            Next
        End If

        tlpAbsence.ResumeLayout()
        Application.DoEvents()

    End Sub

#End Region
#Region "Eigenschaften"
    ''' <summary>
    ''' Must be set before Load; each save attempt writes the form values into this entry.
    ''' </summary>
    Public Property CalEntry() As CalendarEntry
        Get
            Return _calEntry
        End Get
        Set(ByVal value As CalendarEntry)
            _calEntry = value
        End Set
    End Property

    ''' <summary>
    ''' Load may clear and refill this list object in place to restrict it to the logged user, which
    ''' a caller holding the same list sees as well; UsersSelected replaces it.
    ''' </summary>
    Public Property Users() As List(Of AbsenceUser)
        Get
            Return _users
        End Get
        Set(ByVal value As List(Of AbsenceUser))
            _users = value
        End Set
    End Property

    ''' <summary>
    ''' UsersSelected receives the selection through the dialog's Saved event; the dialog is
    ''' disposed once closed.
    ''' </summary>
    Private Sub btnUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser.Click
        Dim frmU As New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.standard)

        AddHandler frmU.Saved, AddressOf UsersSelected

        frmU.ShowDialog()
        frmU.Dispose()
    End Sub
    ''' <summary>
    ''' Same dialog in deputy mode; DeputySelected handles its Saved event.
    ''' </summary>
    Private Sub btnRepresentative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepresentative.Click
        Dim frmU As New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.selectDeputy)

        AddHandler frmU.Saved, AddressOf DeputySelected

        frmU.ShowDialog()
        frmU.Dispose()
    End Sub

    ''' <summary>
    ''' Adopts the selected list as it is and refreshes the names, balances and default deputy.
    ''' </summary>
    Private Sub UsersSelected(ByVal u As List(Of AbsenceUser))
        _users = u
        UpdateUserList()
        UpdateLeaveInfo()
        UpdateDeputy()
    End Sub
    ''' <summary>
    ''' Overtime labels show when OVERTIME_MODULE is "1" or ZEIsActive; balances appear only for
    ''' exactly one user with a nonzero ID whom the logged user may view, otherwise "-". Remaining
    ''' leave refers to the year of the entry's start, e.g. 12.5 shows as "12.5" and 12 as "12".
    ''' </summary>
    Private Sub UpdateLeaveInfo()
        Dim b As Boolean = UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" OrElse ZEIsActive

        lblOverTimeAccount.Visible = b
        lblOverTimeAccountInfo.Visible = b

        If _users.Count <> 1 Then
            lblAnnualLeaveInfo.Text = "-"
            lblOverTimeAccountInfo.Text = "-"
            Exit Sub
        End If
        If _users(0).ID = 0 Then
            lblAnnualLeaveInfo.Text = "-"
            lblOverTimeAccountInfo.Text = "-"
            Exit Sub
        End If
        If Not UM4.MayViewEntriesOfUser(_users(0)) Then
            lblAnnualLeaveInfo.Text = "-"
            lblOverTimeAccountInfo.Text = "-"
            Exit Sub
        End If

        Dim user As AbsenceUser = Users(0)

        Dim statistics As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithIDAddMissing(user.ID, _calEntry.EntryStart.Year, Date.Today)


        lblAnnualLeaveInfo.Text = statistics.LeaveRemaining.ToString("0.##") & " " & My.Resources.WORD_Days & " (" & _calEntry.EntryStart.Year.ToString() & ")"

        ' The module balance is the carry-over from the previous year plus this year's overtime
        ' entries in hours, rounded to two places away from zero, e.g. 3.125 becomes 3.13; unlike
        ' the leave figure it uses the current year, not the entry's year.
        If UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
            Dim curryear As Integer = Date.Today.Year

            Dim entriesn As CalendarEntryList = UM4.GetOvertimeEntriesOfUser(user, AbsenceManagementUtil.StartOfYear(curryear), AbsenceManagementUtil.EndOfYear(curryear), True, True, True)
            Dim balance As Decimal = UM4.GetOverTimeLeaveOfPrevYearInHours(user, curryear) + entriesn.TotalOvertimeInHours
            lblOverTimeAccountInfo.Text = Math.Round(balance, 2, MidpointRounding.AwayFromZero).ToString("0.##") & " " & My.Resources.WORD_Hours
        ElseIf ZEIsActive Then
            Dim outAcctStats As Dictionary(Of System.DateTime, System.TimeSpan) = New Dictionary(Of DateTime, TimeSpan)()
            Dim acctStats As UserAccountStats = ZEFacade.GetCurrentUserAccountStats(AbsenceManagementConversions.ToZeiterfassungUser(user), outAcctStats)
            If acctStats IsNot Nothing Then
                lblOverTimeAccountInfo.Text = TimeSpanUtil.ToSignedHourMinuteString(acctStats.AccumulatedWorkTimeBalance) & " " & My.Resources.WORD_Hours
            Else
                lblOverTimeAccountInfo.Text = "0:00 " & My.Resources.WORD_Hours
            End If
        Else
            lblOverTimeAccountInfo.Text = "-"
        End If
    End Sub
    ''' <summary>
    ''' The first selected user becomes the deputy right away; an empty selection clears only the
    ''' text and tag, leaving the entry's deputy as it was.
    ''' </summary>
    Private Sub DeputySelected(ByVal u As List(Of AbsenceUser))
        If u.Count > 0 Then
            _calEntry.Deputy = u(0)
            txtRepresentative.Text = u(0).UserFullName
            txtRepresentative.Tag = u(0)
        Else
            txtRepresentative.Text = String.Empty
            txtRepresentative.Tag = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Switches between the overtime layout, the subject layout for FLEXI_CAPTION and the plain
    ''' layout, sets _overTimeMode accordingly, then refreshes the date layout and rebuilds the
    ''' custom fields for the new type.
    ''' </summary>
    Private Sub cboAbsences_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAbsences.SelectedIndexChanged
        If cboAbsences.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Dim absenceType As CalendarEntryType = DirectCast(DirectCast(cboAbsences.SelectedItem, ExtendetComboboxItem).Tag, CalendarEntryType)

        If absenceType.IsOvertime Then
            lblOverTime.Visible = True
            pnlFromTo.Visible = True
            lblHourResult.Visible = True
            lblInfo.Visible = False
            txtSubject.Visible = False

            _overTimeMode = True
        ElseIf absenceType.CalClass = "FLEXI_CAPTION" Then
            lblOverTime.Visible = False
            pnlFromTo.Visible = False
            lblHourResult.Visible = False
            lblInfo.Visible = True
            txtSubject.Visible = True

            _overTimeMode = False
        Else
            lblOverTime.Visible = False
            pnlFromTo.Visible = False
            lblHourResult.Visible = False
            lblInfo.Visible = False
            txtSubject.Visible = False

            _overTimeMode = False
        End If

        reloadFromTo()
        CreateUserDefinedFieldControls()
    End Sub

    ''' <summary>
    ''' Each spinner change recomputes the overtime window and the hour label.
    ''' </summary>
    Private Sub numFromHour_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numFromHour.ValueChanged
        UpdateOverTime()
    End Sub

    Private Sub numFromMinute_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numFromMinute.ValueChanged
        UpdateOverTime()
    End Sub

    Private Sub numToHour_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numToHour.ValueChanged
        UpdateOverTime()
    End Sub
    Private Sub numToMinute_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numToMinute.ValueChanged
        UpdateOverTime()
    End Sub
    ''' <summary>
    ''' Clearing the series re-runs the absence type handler with empty arguments to restore the
    ''' layout; setting one hides the start and end pickers because the series supplies the dates.
    ''' </summary>
    Public Property Serial() As CalendarEntrySerial
        Get
            Return _serial
        End Get
        Set(ByVal value As CalendarEntrySerial)
            _serial = value
            If _serial Is Nothing Then
                cboAbsences_SelectedIndexChanged(Nothing, Nothing)
            Else
                flpStartEnd.Visible = False
            End If

        End Set
    End Property
    ''' <summary>
    ''' Read only by Load, so it has to be set before the panel loads.
    ''' </summary>
    Public Property DisableAbsenceSelection() As Boolean
        Get
            Return _disableAbsenceSelection
        End Get
        Set(ByVal value As Boolean)
            _disableAbsenceSelection = value
        End Set
    End Property
#End Region

#Region "Stellvertreter"
    ''' <summary>
    ''' An empty AbsenceUser rather than Nothing, so that buildTemplateCalendarEntry replaces the
    ''' stored deputy instead of keeping it.
    ''' </summary>
    Private Sub btnDelDeputy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelDeputy.Click
        txtRepresentative.Text = String.Empty
        txtRepresentative.Tag = New AbsenceUser()
    End Sub
#End Region
#Region "Von und bis"
    ''' <summary>
    ''' Stellt sicher, dass das Bis-Datum nicht vor dem Von-Datum liegt (im Eintagesmodus wird es gleichgesetzt).
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dtiFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtiFrom.LostFocus
        ' Runs on focus loss only, so a From date moved past To is corrected when the From picker
        ' is left, not while it is being edited.
        If _singleDayMode OrElse dtiFrom.Value > dtiTo.Value Then dtiTo.Value = dtiFrom.Value
    End Sub

    ''' <summary>
    ''' Stellt sicher, dass das Von-Datum nicht nach dem Bis-Datum liegt.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dtiTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtiTo.LostFocus
        ' Likewise a To date moved before From pulls From back when the To picker is left.
        If dtiTo.Value < dtiFrom.Value Then dtiFrom.Value = dtiTo.Value
    End Sub
#End Region
#Region "Sonstiges"
    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Changing the time of day re-applies the date layout for the new choice.
    ''' </summary>
    Private Sub cboTimeOfDay_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimeOfDay.SelectedValueChanged
        reloadFromTo()
    End Sub

    ''' <summary>
    ''' Overtime and AM/PM show a single date; AM/PM also sets To equal to From and enables
    ''' single-day mode, while all-day shows the range and disables it. The final call then sets the
    ''' half-day checkboxes from the dates, overriding the visibility set in the branches.
    ''' </summary>
    Private Sub reloadFromTo()
        If _overTimeMode Then
            lblOn.Visible = True
            lblFrom.Visible = False
            lblUntil.Visible = False
            chkStartNachmittag.Visible = False
            chkEndeVormittag.Visible = False
            dtiTo.Visible = False
        ElseIf cboTimeOfDay.SelectedItem IsNot Nothing Then
            Dim selectedTimeOfDay As String = CStr(DirectCast(cboTimeOfDay.SelectedItem, ComboItem).Value)

            If selectedTimeOfDay = CStr(cbiAM.Value) OrElse selectedTimeOfDay = CStr(cbiPM.Value) Then

                lblOn.Visible = True
                lblFrom.Visible = False
                lblUntil.Visible = False

                chkStartNachmittag.Visible = False
                chkEndeVormittag.Visible = False
                dtiTo.Visible = False
                dtiTo.Value = dtiFrom.Value

                _singleDayMode = True
            ElseIf selectedTimeOfDay = CStr(cbiAllDay.Value) Then
                lblOn.Visible = False
                lblFrom.Visible = True
                lblUntil.Visible = True

                chkStartNachmittag.Visible = True
                chkEndeVormittag.Visible = True
                dtiTo.Visible = True

                _singleDayMode = False
            End If
        End If

        StartNachmittagEndeVormittagSichtbarSteuern()

    End Sub

    ''' <summary>
    ''' Selects the time-of-day item whose value equals the given ID, if there is one, and refreshes
    ''' the date layout.
    ''' </summary>
    Public Sub SetSerialDayTime(ByVal dayTime As CalendarEntryDayTime)
        For i As Integer = 0 To cboTimeOfDay.Items.Count - 1
            If CStr(DirectCast(cboTimeOfDay.Items(i), ComboItem).Value) = dayTime.ID Then
                cboTimeOfDay.SelectedIndex = i
                Exit For
            End If
        Next

        reloadFromTo()
    End Sub

    ''' <summary>
    ''' Both pickers get the same date, so the half-day checkboxes end up hidden and reloadFromTo
    ''' applies the current time-of-day layout.
    ''' </summary>
    Public Sub SetDate(ByVal newDate As DateTime)
        dtiTo.Value = newDate
        dtiFrom.Value = newDate
        reloadFromTo()
    End Sub
    ''' <summary>
    ''' Replaces the clear and today captions of both pickers' calendars with texts from the
    ''' resources; other keys are left to the control.
    ''' </summary>
    Private Sub localizeDateTimePickers(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiFrom.LocalizeString, dtiTo.LocalizeString
        Select Case e.Key
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = My.Resources.WORD_Clear
                e.Handled = True
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = My.Resources.WORD_Today
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the half-day checkboxes in step with the range whenever To changes.
    ''' </summary>
    Private Sub dtiTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtiTo.ValueChanged
        StartNachmittagEndeVormittagSichtbarSteuern()
    End Sub

    Private Sub dtiFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtiFrom.ValueChanged

        StartNachmittagEndeVormittagSichtbarSteuern()
    End Sub

    ''' <summary>
    ''' The half-day checkboxes only make sense for a range: they appear when To lies strictly after
    ''' From, comparing full date and time values, so equal values hide them.
    ''' </summary>
    Private Sub StartNachmittagEndeVormittagSichtbarSteuern()

        If dtiTo.Value > dtiFrom.Value Then
            chkStartNachmittag.Visible = True
            chkEndeVormittag.Visible = True
        Else
            chkStartNachmittag.Visible = False
            chkEndeVormittag.Visible = False
        End If

    End Sub


#End Region
End Class
