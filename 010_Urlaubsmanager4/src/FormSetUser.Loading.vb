' Builds the user-edit dialog's contents from the `_user` object and `UM4` lookups when the form
' loads. The Load handler caches calendar entry types and tags the substitution-limit choices. It
' fills lists and user data and picks where the working days come from. Then it runs a fixed
' series of Fill/Load helpers and restricts the date pickers. It resets the change flags last, so
' that populating the form does not count as a user edit. New users (ID 0) get defaults from
' global or org-unit settings and have several buttons disabled.
Imports EvroLor
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Linq

Partial Public Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Controls are declared WithEvents so that handlers in other parts of this partial class can
    ''' attach to them with Handles clauses.
    ''' </summary>
    Private WithEvents dtiDateOfEntry As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Private WithEvents dtiDateOfExpiration As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Private WithEvents lblAnnualLeave As DevComponents.DotNetBar.LabelX
    Private WithEvents btnApplyAnnualLeaveToAllYears As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblVacationExpiryDate As DevComponents.DotNetBar.LabelX
    Private WithEvents dtiVacationExpiryDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Private WithEvents btnApplyExpiryDateToAllYears As DevComponents.DotNetBar.ButtonX
    Private WithEvents gpBaseData As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents cboGender As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblGender As DevComponents.DotNetBar.LabelX
    Private WithEvents txtEMail As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblEMail As DevComponents.DotNetBar.LabelX
    Private WithEvents txtPersonalNumber As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblPersonalNumber As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSubstitutionLimit As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSubstitutionLimitAction As DevComponents.DotNetBar.LabelX
    Private WithEvents cboSubstitutionLimitAction As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents gpSubstitutions As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnDummy As DevComponents.DotNetBar.ButtonX
    Private WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCarry As DevComponents.DotNetBar.LabelX
    Private WithEvents carryText As DevComponents.DotNetBar.LabelX
    Private WithEvents chkTeamleaderFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkPublicFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkPersonalFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Private WithEvents grpUserRanks As DevComponents.DotNetBar.Controls.GroupPanel

    Private Sub FormSetUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        ' Calendar entry types are cached in a field before any other population step, for use by
        ' the rest of the form.
        _calendarEntryTypes = UM4.GetCalendarEntryTypes

        If _user IsNot Nothing Then
            Me.Text &= " | " & _user.UserFullName
        End If

        With _user
            ' Import buttons are visible only when the user has no positive ID, that is, when the
            ' record is not yet saved.
            If _user.ID > 0 Then
                flpImportButtons.Visible = False
            Else
                flpImportButtons.Visible = True
            End If

            ' Enum values are bound by item position, so the first three items in the designer
            ' must stay in the order None, Warning, Fail.
            DirectCast(cboSubstitutionLimitAction.Items.Item(0), DevComponents.Editors.ComboItem).Tag = SubstitutionLimitActionType.None
            DirectCast(cboSubstitutionLimitAction.Items.Item(1), DevComponents.Editors.ComboItem).Tag = SubstitutionLimitActionType.Warning
            DirectCast(cboSubstitutionLimitAction.Items.Item(2), DevComponents.Editors.ComboItem).Tag = SubstitutionLimitActionType.Fail
            ' This makes "unknown" the starting gender selection before AssignUserData applies the
            ' user's data.
            Me.cboGender.SelectedItem = Me.cboGenderUnknown
            Call FillHolidayList()
            Call AssignUserData()

            Call displayActiveOrPassive()
            Call LoadUserAttributes(True)
            Call LoadUserAttributes(False)

            Me.btnEditUserFields.Width = 0
            Me.btnEditUserFields.Height = 0
            Me.btnUserFieldsReset.Width = 0
            Me.btnUserFieldsReset.Height = 0

            ' Three cases choose the working-day source. A new user takes the selected org unit's
            ' work days and the global ANNUAL_LEAVE value. A user whose UM_ERW_ZEITDEF_AKTIV
            ' setting is "1" gets work days from UM4 and a read-only control. Any other user keeps
            ' their own WorkDays.
            If _user.ID = 0 Then
                PeriodicWorkingDay1.WorkDays = UM4.GetOrgUnitWorkDays(Me.cboOrganisationalUnit.SelectedItem)
                ' Parsing uses the invariant culture, so "30.5" reads as thirty and a half
                ' whatever the UI culture is; a non-numeric parameter makes Decimal.Parse throw.
                Me.numAnnualLeave.Value = Decimal.Parse(Program.UM4.GetGlobalParameter("ANNUAL_LEAVE"), System.Globalization.CultureInfo.InvariantCulture)
            ElseIf UM4.GetUserSettings(_user.ID, "UM_ERW_ZEITDEF_AKTIV") = "1" Then
                PeriodicWorkingDay1.WorkDays = UM4.ErmittleWorkDayKistMitAktuellenGueltigkeit(.ID)
                PeriodicWorkingDay1.LblMessage.Text = My.Resources.Resources.MSG_HistoricalWorking_Enabled
                ' RadioButtion soll nur ausgelesen werden
                PeriodicWorkingDay1.Enabled = False
            Else
                PeriodicWorkingDay1.WorkDays = .WorkDays
                PeriodicWorkingDay1.LblMessage.Text = ""
            End If

            If .UserDefinedApproval Then
                Me.rbtnUserDefined.Checked = True
            Else
                Me.rbtnLikeDefault.Checked = True
            End If
        End With

        ' Calendar entry types are refreshed only when user-defined approval is selected.
        If Me.rbtnUserDefined.Checked Then
            Call RefreshCalendarEntryTypes()
        End If

        Call FillAuthorisations()
        Call FillOrgUnitAuthorisations()
        Call FillOrgUnitRanks()
        Call LoadLeaders()
        Call LoadExclusionUser()
        Call RefreshExclusionButtons()
        Call LoadSkills()


        ' Saved users load their stored remaining leave; new users go through a separate loader.
        If _user.ID > 0 Then
            Call LoadRemainingLeave()
        Else
            Call LoadRemainingLeaveNewUser()
        End If
        Call LoadMemo()

        ' The overtime module is on only when the global parameter is exactly the string "1"; any
        ' other value disables the overtime group.
        If UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
            Call LoadOvertime()
        Else
            ' Überstunden nur bei Verwendung des Überstundenmanagement-Moduls
            Me.grpOvertime.Enabled = False
        End If

        ' The selection handler is called directly with Nothing arguments so that controls
        ' depending on the org unit match the current selection; that handler must therefore
        ' tolerate a Nothing sender.
        Call cboOrganisationalUnit_SelectedIndexChanged(Nothing, Nothing)

        ' Wurde ein Eintrittstag neu zugewiesen?
        _entryDateChanged = False
        ' Wurde das Austrittsdatum geändert =? True
        _expDateChanged = False

        ' The org unit is matched by ID, not by object reference, because the combo items are
        ' separate objects. The loop does not stop early, so if several items share an ID, the
        ' last one is selected.
        If _selectedOrgUnit IsNot Nothing AndAlso _selectedOrgUnit.ID > 0 Then
            For lauf As Integer = 0 To cboOrganisationalUnit.Items.Count - 1
                If DirectCast(cboOrganisationalUnit.Items.Item(lauf), OrganisationalUnit).ID = _selectedOrgUnit.ID Then
                    Me.cboOrganisationalUnit.SelectedItem = Me.cboOrganisationalUnit.Items(lauf)
                End If
            Next lauf
        End If

        ' year data BEGIN
        Dim cal As DevComponents.Editors.DateTimeAdv.MonthCalendarItem = Me.dtiVacationExpiryDate.MonthCalendar

        ' code for vacationExpiry
        Me.dtiVacationExpiryDate.MinDate = New Date(System.DateTime.Today.Year, 1, 1)
        ' Vacation expiry is limited to the current calendar year: if today falls in year Y, the
        ' range is 1 January Y to 31 December Y.
        Me.dtiVacationExpiryDate.MaxDate = New Date(System.DateTime.Today.Year, 12, 31)

        ' The drop-down calendar gets the same limits so it cannot offer dates outside that range,
        ' and it opens on the current month.
        cal.MinDate = New Date(System.DateTime.Today.Year, 1, 1)
        cal.MaxDate = New Date(System.DateTime.Today.Year, 12, 31)
        cal.DisplayMonth = New Date(System.DateTime.Today.Year, System.DateTime.Today.Month, 1)

        ' A birthday cannot be in the future, and the picker opens on January 2000.
        Me.dtiBirthday.MaxDate = Date.Today
        Me.dtiBirthday.MonthCalendar.DisplayMonth = New Date(2000, 1, 1)
        ' year data END

        If _user.ID = 0 Then
            ' bei neuen Benutzern gibt es noch kein Jahr, daher Apply deaktivieren
            btnApplyAnnualLeaveToAllYears.Enabled = False
            btnApplyExpiryDateToAllYears.Enabled = False
        End If

        ' These actions are disabled for a user that has no saved ID yet.
        If _user.ID = 0 Then
            btnEntryOverview.Enabled = False
            btnEditOvertime.Enabled = False
            btnNew.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
        End If

        ' Columns are sized only after the authorisation list has been filled, so the widths fit
        ' the loaded content.
        lstvAuthorisations.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        ' These flags are cleared last, so that changes made by the loading steps above are not
        ' treated as user edits.
        _dayCalculationRulesChanged = False
        _annualLeaveDefaultChanged = False
    End Sub

    Private Sub LoadMemo()

        ' In VB, comparing Nothing with String.Empty using = gives True, so a Nothing memo is also
        ' fetched from UM4.
        If _user.Memo = String.Empty Then
            _user.Memo = UM4.GetUserMemo(_user)
        End If

        ' PUBLIC Elemente
        Dim matches As MatchCollection = Regex.Matches(_user.Memo, "<PUBLIC>(.*?)</PUBLIC>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)

        ' The non-greedy pattern with Singleline matches each PUBLIC block separately, even across
        ' lines. Each block's inner text is trimmed, <BR> becomes a newline, and the result is
        ' appended without a separator. Calling this twice would duplicate the public text.
        For Each m As Match In matches
            txtPublic.Text &= m.Groups(1).Value.Trim.Replace("<BR>", Environment.NewLine)
        Next

        ' Private text is the whole memo with every PUBLIC block removed; <BR> markers outside
        ' those blocks stay as they are.
        txtPrivate.Text = Regex.Replace(_user.Memo, "<PUBLIC>(.*?)</PUBLIC>", String.Empty, RegexOptions.Singleline Or RegexOptions.IgnoreCase)

    End Sub

    ''' <summary>
    ''' Appends sample memo markup to the private text to show how PUBLIC blocks and &lt;BR&gt; are
    ''' written; it has no Handles clause here.
    ''' </summary>
    Private Sub btnAddExample_Click(sender As Object, e As EventArgs)
        txtPrivate.Text &= vbNewLine & "Private Text Info" & vbNewLine & "<PUBLIC>" & vbNewLine & _
                            "Evrolor Homepage<url>http://www.evrolor.example</url>" & vbNewLine & "</PUBLIC>" & vbNewLine
        txtPrivate.Text &= vbNewLine & "<PUBLIC>" & vbNewLine & "<BR>Einfaches Text-Beispiel. Dieser Text ist für alle Mitarbeiter sichtbar!<BR>" & vbNewLine & "</PUBLIC>" & vbNewLine
    End Sub

    Private Sub LoadExclusionUser()
        ' Alle Ausnahmemitarbeiter anzeigen
        Me.lstvExclusionUser.Items.Clear()
        ' Entries that are Nothing or have an ID of 0 or less are skipped. Entries without a full
        ' name are reloaded from UM4 by ID so the list can show a name and org unit.
        For Each usr As AbsenceUser In _user.ExclusionUsers
            If usr IsNot Nothing AndAlso usr.ID > 0 Then
                If String.IsNullOrWhiteSpace(usr.UserFullName) Then
                    AddExclusionUser(UM4.GetUser(usr.ID, False, False, True, False))
                Else
                    AddExclusionUser(usr)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the name with the org unit as a sub-item and keeps the user object in Tag. The image
    ''' index is 1 for female and 0 otherwise, and usr.OrgUnit must not be Nothing.
    ''' </summary>
    Private Sub AddExclusionUser(ByVal usr As AbsenceUser)
        Dim item As New ListViewItem(usr.UserFullName)
        With item
            .SubItems.Add(usr.OrgUnit.Name)
            .Tag = usr
            .ImageIndex = If(usr.Gender = UserManagement.Gender.Female, 1, 0)
        End With
        Me.lstvExclusionUser.Items.Add(item)
    End Sub

    Private Sub LoadLeaders()
        ' Leader users könne nicht geändert werden!
        ' Das macht man an DER stelle wo der Organisationsknoten verwaltet ist!
        ' nur distinctUser anzeigen
        Dim distinctLeaderList As List(Of AbsenceUser) = UM4.GetResponsibleUsersForUser(_user)
        ' Liste leeren!
        lstvResponsibilitiesForOrganisationalUnit.Items.Clear()
        ' Speicher für eventuelle Bearbeitung anlegen
        Me.lstvResponsibilitiesForOrganisationalUnit.Tag = New UserManagement.UserList
        Dim iPrio As Integer = 1
        ' Leaders are sorted by OrgUnitLevel in descending order. The list's Tag holds a fresh
        ' UserList of the same users for later editing.
        For Each usr As UserManagement.User In distinctLeaderList.OrderByDescending(Function(u) u.OrgUnitLevel)
            If usr IsNot Nothing Then
                ' The text starts as the stored Priority but is replaced further down in every
                ' case.
                Dim item As New ListViewItem(usr.Priority.ToString) With {.Tag = usr}
                With item
                    .ImageIndex = If(usr.Gender = UserManagement.Gender.Female, 1, 0)

                    ' IDs are padded to eight digits, so 42 shows as "00000042" and text sorting
                    ' follows numeric order.
                    .SubItems.Add(usr.ID.ToString.PadLeft(8, "0"c))
                    .SubItems.Add(usr.FirstName)
                    .SubItems.Add(usr.SurName)
                    .SubItems.Add(usr.OrgUnit.Name)
                    .SubItems.Add(usr.OrgUnitLevelString)
                    Me.lstvResponsibilitiesForOrganisationalUnit.Items.Add(item)
                    ' Liste für Bearbeitung aktualisieren
                    DirectCast(lstvResponsibilitiesForOrganisationalUnit.Tag, UserManagement.UserList).Add(usr)
                    ' Only level-2 leaders get a running number. For sorted levels 3, 2, 2, 1, the
                    ' texts become "-", "1", "2", "-".
                    If usr.OrgUnitLevel = 2 Then
                        ' Bei LeaderEbene 2 Prio hochzählen (In der Datenbank gegen wir über die Priority auch die LeadersEbenen hoch
                        ' Level 3 wird automatisch aufgrund der Hierachie hochgesetzt.
                        ' Deswag gibt es nur die Level 2 Sortiert in der PrioListe!!!!
                        .Text = iPrio.ToString
                        iPrio += 1
                    Else
                        .Text = "-"
                    End If
                End With
            End If
        Next
    End Sub

#Region "Year Data"
#End Region

End Class
