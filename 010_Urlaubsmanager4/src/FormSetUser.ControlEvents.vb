' Handles the controls of the user-editing form. It builds weekday working-time definitions from
' the weekday switches and hour boxes, and it fills the Windows account, Exchange address, deputy
' and excluded-user fields through pick dialogs. It also sets authorisation checkboxes in groups.
' The remaining-leave list drives child dialogs whose Saved or change events reload the list and
' are forwarded through this form's YearDataChanged and EntriesChanged events. The year-data and
' org-unit handlers read _user.ID without a null check, so _user, shared with the rest of the
' partial class, must be set before they run. Edits to the password, Exchange or Windows fields
' refresh the active/passive label.
Imports System.DirectoryServices
Imports EvrolorUtils
Imports Evrolor.UserManagement
Imports Evrolor.Utils
Imports Evrolor.Common
Imports System.Collections.Generic
Imports Evrolor.ExchangeWebService.ExchangeServices

Partial Public Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Fields"

#End Region

#Region "Other stuff"

#End Region


#Region "UserProperties"

#End Region

#Region "Methoden"


    ''' <summary>
    ''' Returns exactly seven definitions in Monday-to-Sunday order, one per weekday, all stamped
    ''' with userId, validFrom, the history flag and 100 percent. The same steps repeat for each
    ''' day: WorkTime is assigned only when that day's switch is on and its hour box parses to a
    ''' positive number. Otherwise WorkTime keeps whatever value a new ArbeitszeitDefinition starts
    ''' with.
    ''' </summary>
    Private Function GetWorkDefs(ByVal userId As UInt64, ByVal validFrom As Date) As List(Of ArbeitszeitDefinition)
        Dim workdefs As New List(Of ArbeitszeitDefinition)

        Dim wdMonday As New ArbeitszeitDefinition
        wdMonday.WeekDay = WorkWeekDay.Monday
        wdMonday.userID = userId
        wdMonday.ValidFrom = validFrom
        wdMonday.HistArbeitszeitDef = True
        wdMonday.Prozentual = 100

        Dim manMonday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnMonday.Value Then
            ' TryParse uses the current culture and leaves the value at 0 on failure. For example,
            ' "abc" or an empty box gives 0, and the day gets no WorkTime even though its switch
            ' is on.
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManMonday.Text, manMonday)
            If manMonday > 0 Then
                ' Decimal is converted because WorkTime is a Double; an entry of 7.5 becomes 7.5
                ' hours here.
                wdMonday.WorkTime = Convert.ToDouble(manMonday)
            End If
        End If
        workdefs.Add(wdMonday)

        Dim wdTuesday As New ArbeitszeitDefinition
        wdTuesday.WeekDay = WorkWeekDay.Tuesday
        wdTuesday.userID = userId
        wdTuesday.ValidFrom = validFrom
        wdTuesday.HistArbeitszeitDef = True
        wdTuesday.Prozentual = 100

        Dim manTuesday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnTuesday.Value Then
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManTuesday.Text, manTuesday)
            If manTuesday > 0 Then
                wdTuesday.WorkTime = Convert.ToDouble(manTuesday)
            End If
        End If
        workdefs.Add(wdTuesday)

        Dim wdWednesday As New ArbeitszeitDefinition
        wdWednesday.WeekDay = WorkWeekDay.Wednesday
        wdWednesday.userID = userId
        wdWednesday.ValidFrom = validFrom
        wdWednesday.HistArbeitszeitDef = True
        wdWednesday.Prozentual = 100

        Dim manWednesday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnWednesday.Value Then
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManWednesday.Text, manWednesday)
            If manWednesday > 0 Then
                wdWednesday.WorkTime = Convert.ToDouble(manWednesday)
            End If
        End If
        workdefs.Add(wdWednesday)

        Dim wdThursday As New ArbeitszeitDefinition
        wdThursday.WeekDay = WorkWeekDay.Thursday
        wdThursday.userID = userId
        wdThursday.ValidFrom = validFrom
        wdThursday.HistArbeitszeitDef = True
        wdThursday.Prozentual = 100

        Dim manThursday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnThursday.Value Then
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManThursday.Text, manThursday)
            If manThursday > 0 Then
                wdThursday.WorkTime = Convert.ToDouble(manThursday)
            End If
        End If
        workdefs.Add(wdThursday)

        Dim wdFriday As New ArbeitszeitDefinition
        wdFriday.WeekDay = WorkWeekDay.Friday
        wdFriday.userID = userId
        wdFriday.ValidFrom = validFrom
        wdFriday.HistArbeitszeitDef = True
        wdFriday.Prozentual = 100

        Dim manFriday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnFriday.Value Then
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManFriday.Text, manFriday)
            If manFriday > 0 Then
                wdFriday.WorkTime = Convert.ToDouble(manFriday)
            End If
        End If
        workdefs.Add(wdFriday)

        Dim wdSaturday As New ArbeitszeitDefinition
        wdSaturday.WeekDay = WorkWeekDay.Saturday
        wdSaturday.userID = userId
        wdSaturday.ValidFrom = validFrom
        wdSaturday.HistArbeitszeitDef = True
        wdSaturday.Prozentual = 100

        Dim manSaturday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnSaturday.Value Then
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManSaturday.Text, manSaturday)
            If manSaturday > 0 Then
                wdSaturday.WorkTime = Convert.ToDouble(manSaturday)
            End If
        End If
        workdefs.Add(wdSaturday)

        Dim wdSunday As New ArbeitszeitDefinition
        wdSunday.WeekDay = WorkWeekDay.Sunday
        wdSunday.userID = userId
        wdSunday.ValidFrom = validFrom
        wdSunday.HistArbeitszeitDef = True
        wdSunday.Prozentual = 100

        Dim manSunday As Decimal = 0

        If Me.PeriodicWorkingDay1.sbtnSunday.Value Then
            Decimal.TryParse(Me.PeriodicWorkingDay1.txtManSunday.Text, manSunday)
            If manSunday > 0 Then
                wdSunday.WorkTime = Convert.ToDouble(manSunday)
            End If
        End If
        workdefs.Add(wdSunday)

        Return workdefs
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnWinUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWinUser.Click
        ' The browser dialog supplies a SID string, not a name. The SID is kept in m_NTSID and in
        ' the text box Tag, while the text shows the translated account name.
        Dim frm As New fUserBrowser()
        If frm.ShowDialog() = DialogResult.OK Then
            m_NTSID = frm.SelectedSID
            If Not m_NTSID = String.Empty Then
                txtWindowsUser.Text = GetUserNameBySID(m_NTSID)
                txtWindowsUser.Tag = m_NTSID
            Else
                ' Only the text changes here; the Tag keeps its previous value.
                txtWindowsUser.Text = "(keine Auswahl)"
            End If
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Turns a SID string into an NTAccount name through the Windows security API. Any failure,
    ''' such as a malformed SID or one that cannot be mapped to an account, falls back to returning
    ''' the input string itself, so the caller always gets something to display.
    ''' </summary>
    Public Function GetUserNameBySID(ByVal strSid As String) As String
        Try
            Return New System.Security.Principal.SecurityIdentifier(strSid).Translate(GetType(System.Security.Principal.NTAccount)).Value
        Catch ex As Exception
            Return strSid.ToString
        End Try
    End Function

    ''' <summary>
    ''' Clears both the shown name and the SID held in the Tag. The text change also refreshes the
    ''' active/passive label.
    ''' </summary>
    Private Sub btnResetWinUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetWinUser.Click
        txtWindowsUser.Text = String.Empty
        txtWindowsUser.Tag = String.Empty
    End Sub

    Private Sub dtiDateOfEntry_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtiDateOfEntry.ValueChanged
        ' Records only that the date was touched; the flag stays set even if the user restores the
        ' original value.
        _entryDateChanged = True
    End Sub

    Private Sub dtiDateOfExpiration_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtiDateOfExpiration.ValueChanged
        _expDateChanged = True
    End Sub

    ''' <summary>
    ''' Rebuilds the binding source from scratch with a sorted copy of the units, leaving the passed
    ''' list unchanged.
    ''' </summary>
    Public Sub SetAvailableUnits(ByVal availableUnits As OrganisationalUnitList)
        Me.orgUnitsBS.Clear()
        Dim orgUnits As New List(Of OrganisationalUnit)
        orgUnits.AddRange(availableUnits)
        ' The comparer puts units with ID zero or less after the rest and sorts the others by name
        ' descending. Reverse then flips the whole list. Example: A(5), B(3), X(0) sorts to B, A,
        ' X and reverses to X, A, B, so non-positive IDs end up first and named units ascending.
        orgUnits.Sort(Function(x, y)
                          If x.ID <= 0 Then
                              Return 1
                          ElseIf y.ID <= 0 Then
                              Return -1
                          Else
                              Return (String.Compare(x.Name, y.Name) * -1)
                          End If
                      End Function)
        orgUnits.Reverse()
        For Each ou In orgUnits
            Me.orgUnitsBS.Add(ou)
        Next
        ' Clearing the binding source drops the selection, so the user's unit is found again by
        ' ID. The loop does not stop at a hit, so the last item with that ID wins. Mono binds the
        ' list to orgUnitsBS only once the form has its binding context, which it makes when the
        ' form shows; the form gets it here, so that the unit is found before.
        Me.BindingContext = New BindingContext()
        If Not _user Is Nothing Then
            For i As Int32 = 0 To Me.cboOrganisationalUnit.Items.Count - 1
                If CType(Me.cboOrganisationalUnit.Items(i), OrganisationalUnit).ID = _user.OrgUnit.ID Then
                    Me.cboOrganisationalUnit.SelectedItem = Me.cboOrganisationalUnit.Items(i)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Plain property over _actYear, with no validation of the year number.
    ''' </summary>
    Public Property ActYear() As Int32
        Get
            Return _actYear
        End Get
        Set(ByVal value As Int32)
            _actYear = value
        End Set
    End Property



    ''' <summary>
    ''' Gets or sets the selected organisational unit if you start this FormSetUser for a new user
    ''' </summary>
    Public Property SelectedOrgUnit() As OrganisationalUnit
        Get
            Return _selectedOrgUnit
        End Get
        Set(ByVal value As OrganisationalUnit)
            _selectedOrgUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Every Exit Sub inside the outer Try still runs the Finally block, so the session is logged
    ''' off and its COM reference released on all paths. A failed logon or address-book call ends
    ''' silently without changing txtExchange.
    ''' </summary>
    Private Sub btnExchangeUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchangeUser.Click
        Dim rdoSession As Redemption.RDOSession = Nothing
        Try
        Try
            rdoSession = RedemptionLoader.new_RDOSession()
            rdoSession.Logon()
        Catch ex As Exception
            Exit Sub
        End Try
        Dim rdoAddBk As Redemption.RDORecipients = Nothing
        Try
            rdoAddBk = rdoSession.AddressBook.ShowAddressBook(, "Select User", True)
        Catch ex As Exception
            Exit Sub
        End Try
        Dim rdoRcp As Redemption.RDORecipient = Nothing
        ' Redemption recipient collections are 1-based, so Item(1) is the first chosen recipient.
        ' Any further recipients are ignored.
        If rdoAddBk.Count > 0 Then
            rdoRcp = rdoAddBk.Item(1)
            txtExchange.Text = rdoRcp.Address
        End If
        Finally
            If rdoSession IsNot Nothing Then
                If rdoSession.LoggedOn Then rdoSession.Logoff()
                ' Releasing the runtime callable wrapper frees the COM session at once instead of
                ' waiting for garbage collection.
                If System.Runtime.InteropServices.Marshal.IsComObject(rdoSession) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(rdoSession)
            End If
        End Try
    End Sub

    Private Sub btnSelectDeputy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDeputy.Click
        ' Checkboxes are hidden for the deputy pick. The result arrives through the Saved event
        ' while ShowDialog is still running, not through a return value.
        Dim frm As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)
        frm.ShowCheckBoxes = False

        AddHandler frm.Saved, AddressOf OnDeputySelected
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' A Nothing or empty list leaves the current deputy unchanged. Otherwise only the first user
    ''' is used, stored whole in the Tag, with the first and last name shown as text.
    ''' </summary>
    Private Sub OnDeputySelected(ByVal ul As List(Of AbsenceUser))
        If ul Is Nothing OrElse ul.Count = 0 Then Exit Sub
        If ul.Count > 0 Then
            txtDeputy.Tag = ul(0)
            txtDeputy.Text = ul(0).FirstName & " " & ul(0).SurName
        End If
    End Sub

    Private Sub btnDeputyReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeputyReset.Click
        txtDeputy.Tag = Nothing
        txtDeputy.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Both radio handlers call the same refresh. When the two buttons share a container, one
    ''' switch raises CheckedChanged on each, so the refresh runs twice.
    ''' </summary>
    Private Sub rbtnLikeDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLikeDefault.CheckedChanged
        RefreshCalendarEntryTypes()
    End Sub

    Private Sub rbtnUserDefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnUserDefined.CheckedChanged
        RefreshCalendarEntryTypes()
    End Sub

    Private Sub btnAddExclusion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddExclusion.Click
        ' Unlike the deputy pick, ShowCheckBoxes is not turned off here. Each user passed to the
        ' Saved handler is added through AddExclusionUser.
        Dim frm As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)
        AddHandler frm.Saved, AddressOf ExclusionSelected
        frm.ShowDialog()
        frm.Dispose()
        ' The buttons are refreshed after the dialog closes so that their state matches the
        ' updated list.
        RefreshExclusionButtons()
    End Sub
    Private Sub ExclusionSelected(ByVal ul As List(Of AbsenceUser))
        If ul.Count > 0 Then
            For Each absU In ul
                AddExclusionUser(absU)
            Next
        End If
    End Sub
    Private Sub btnRemoveExclusion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveExclusion.Click
        ' The selected items are copied to a separate list first, because removing from Items
        ' while enumerating SelectedItems would change the collection being walked.
        Dim itemsToRemove As New List(Of ListViewItem)
        For Each lvi As ListViewItem In lstvExclusionUser.SelectedItems
            itemsToRemove.Add(lvi)
        Next
        For Each lvi As ListViewItem In itemsToRemove
            lstvExclusionUser.Items.Remove(lvi)
        Next
        RefreshExclusionButtons()
    End Sub
    ''' <summary>
    ''' Add is always enabled. Remove is enabled only with exactly one selected row, so with two or
    ''' more selected it stays disabled even though the remove handler can delete several.
    ''' </summary>
    Private Sub RefreshExclusionButtons()
        btnAddExclusion.Enabled = True
        btnRemoveExclusion.Enabled = False
        If lstvExclusionUser.SelectedItems.Count = 1 Then
            btnRemoveExclusion.Enabled = True
        End If
    End Sub

    Private Sub lstvExclusionUser_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstvExclusionUser.ItemSelectionChanged
        RefreshExclusionButtons()
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        ' Unchecks every authorisation row, including the administration ones.
        For Each lvi As ListViewItem In lstvAuthorisations.Items
            lvi.Checked = False
        Next
    End Sub
    Private Sub btnFullAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullAccess.Click
        ' Checks the UM_ADM group first through the administration handler. This handler only
        ' checks matching rows; rows that match no rule keep their current state.
        btnAdministration_Click(Nothing, Nothing)
        For Each lvi As ListViewItem In lstvAuthorisations.Items
            Dim auth As Authorisation = CType(lvi.Tag, Authorisation)
            If auth.ID.StartsWith("UM_ORG") Then
                lvi.Checked = True
            End If
            If auth.ID.StartsWith("UM_ENTRY") Then
                lvi.Checked = True
            End If
            If auth.ID.StartsWith("UM_TA") Then
                lvi.Checked = True
            End If
            If auth.ID.StartsWith("UM_USR") Then
                lvi.Checked = True
            End If
            If auth.ID = "UM_REPORTS" Then
                lvi.Checked = True
            End If
            If auth.ID = "UM_WEB_MODUL_AVALIABLE" Then
                lvi.Checked = True
            End If
            If auth.ID = "UM_ALLOWED_TO_EDIT_YEAR_DATA" Then
                lvi.Checked = True
            End If
            If auth.ID = "UM_DATEBARS_ADMINISTRATION" Then
                lvi.Checked = True
            End If
            ' These two tests come after the UM_USR prefix test in the same pass, so they override
            ' it for their rows and leave them unchecked under full access.
            If auth.ID = "UM_USR_ALLOW_PRINT" Then
                lvi.Checked = False
            End If
            If auth.ID = "UM_USR_RESTRICTED_TIMELINE" Then
                lvi.Checked = False
            End If
        Next

    End Sub
    ''' <summary>
    ''' Only checks rows whose ID starts with UM_ADM and never unchecks anything. Each row Tag must
    ''' hold an Authorisation, or the cast fails.
    ''' </summary>
    Private Sub btnAdministration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdministration.Click
        For Each lvi As ListViewItem In lstvAuthorisations.Items
            Dim auth As Authorisation = CType(lvi.Tag, Authorisation)
            If auth.ID.StartsWith("UM_ADM") Then
                lvi.Checked = True
            End If
        Next
    End Sub

    Private Sub cboOrganisationalUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrganisationalUnit.SelectedIndexChanged
        ' Runs only for a user whose ID is zero or less. It copies the chosen unit's work days
        ' into the weekday editor, and GetWorkDefs later reads that editor.
        If _user.ID <= 0 Then
            Dim ou = TryCast(Me.cboOrganisationalUnit.SelectedItem, EvroLor.Utils.AbsenceOrganisationalUnit)
            If Not ou Is Nothing Then
                Me.PeriodicWorkingDay1.WorkDays = ou.WorkDays
            Else
                ' Falls back to the global org-unit work days when the selection is empty or is
                ' not an AbsenceOrganisationalUnit.
                Me.PeriodicWorkingDay1.WorkDays = Program.UM4.GetOrgUnitWorkDays
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it only runs if it is attached to an event elsewhere.
    ''' </summary>
    Private Sub btnResetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtPassword.Text = String.Empty
    End Sub

    Private Sub lstRemainingLeave_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRemainingLeave.DoubleClick
        EditRemainingLeave()
    End Sub

#Region "YearData"
    ''' <summary>
    ''' Editing needs a selected row because EditRemainingLeave reads SelectedItems(0) without a
    ''' check.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.lstRemainingLeave.SelectedItems.Count > 0 Then
            EditRemainingLeave()
        Else
            MessageBox.Show(My.Resources.WORD_SelectYear, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Each row Tag holds its year as an Integer. Deletion needs exactly one selected row, and
        ' the list is reloaded from storage afterwards.
        If Me.lstRemainingLeave.SelectedItems.Count = 1 Then
            Dim selYear As Integer = CType(Me.lstRemainingLeave.SelectedItems(0).Tag, Integer)
            Program.UM4.DeleteVacationYear(_user.ID, selYear)
            LoadRemainingLeave()
        End If
    End Sub
    Private Sub btnRecalculateYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecalculateYear.Click
        If Me.lstRemainingLeave.SelectedItems.Count > 0 Then
            RecalculateRemainingLeave()
        Else
            MessageBox.Show(My.Resources.WORD_SelectYear, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub EditRemainingLeave()
        Dim frm As New FormEmployeeinformation(_user, CType(Me.lstRemainingLeave.SelectedItems(0).Tag, Integer), False)
        AddHandler frm.Saved, AddressOf SendYearDataChanged
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the same dialog with the same arguments as EditRemainingLeave and reacts to its Saved
    ''' event in the same way.
    ''' </summary>
    Private Sub RecalculateRemainingLeave()
        Dim frm As New FormEmployeeinformation(_user, CType(Me.lstRemainingLeave.SelectedItems(0).Tag, Integer), False)
        AddHandler frm.Saved, AddressOf SendYearDataChanged
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Outside listeners are notified before the list reloads, so they run against the old list
    ''' contents.
    ''' </summary>
    Private Sub SendYearDataChanged()
        RaiseEvent YearDataChanged()
        LoadRemainingLeave()
    End Sub
#End Region
    Private Sub lstRemainingLeave_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRemainingLeave.SelectedIndexChanged
        ' Overtime data is loaded only while the global parameter OVERTIME_MODULE is exactly "1".
        If Me.lstRemainingLeave.SelectedItems.Count > 0 AndAlso Program.UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
            LoadOvertime()
        End If
        If Me.lstRemainingLeave.SelectedItems.Count = 1 Then
            Dim iYear As Integer = CType(Me.lstRemainingLeave.SelectedItems(0).Tag, Integer)
            Dim lstYears As List(Of Integer) = Program.UM4.GetUsersYearsList(_user, False)
            ' The delete button shows only for a year that is the first or last entry of the
            ' user's year list and has no entries. For a year list [a, b, c], only a or c without
            ' entries can be deleted. Year 0 or an empty list hides it, and with several rows
            ' selected the visibility is left as it was.
            If iYear = 0 OrElse lstYears.Count = 0 OrElse (lstYears.Item(0) <> iYear AndAlso lstYears.Item(lstYears.Count - 1) <> iYear) OrElse Program.UM4.YearHasEntriesForUser(_user.ID, iYear) Then
                btnDelete.Visible = False
            Else
                btnDelete.Visible = True
            End If
        End If
    End Sub

    Private Sub btnEditOvertime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditOvertime.Click
        Dim frmOvertimeDetails As New FormOvertimeDetails
        ' The title joins the overtime caption and the user's full name, which needs _user to be
        ' castable to User.
        frmOvertimeDetails.Text = My.Resources.WORD_OverTime & " - " + CType(_user, User).UserFullName
        frmOvertimeDetails.User = _user
        frmOvertimeDetails.ShowDialog()
        frmOvertimeDetails.Dispose()
        ' Lets pending window messages, such as repaints of this form, be handled before the click
        ' handler returns.
        Application.DoEvents()
    End Sub

    Private Sub btnEntryOverview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntryOverview.Click
        Dim frm As New FormEntryOverview
        frm.User = _user
        frm.Text = My.Resources.WORD_EntryOverView
        ' Uses the selected row's year, or the current calendar year when nothing is selected.
        If Me.lstRemainingLeave.SelectedItems.Count > 0 Then
            frm.Year = CType(Me.lstRemainingLeave.SelectedItems(0).Tag, Integer)
        Else
            frm.Year = Now.Year
        End If
        ' Both child events are forwarded so that this form's listeners see changes made in the
        ' overview.
        AddHandler frm.YearDataChanged, AddressOf SendYearDataChanged
        AddHandler frm.EntriesChanged, AddressOf PassEntryChange
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frm As New FormNewYear()
        frm.User = _user
        ' The new-year dialog starts with the last row's remaining leave and the year after the
        ' highest one listed.
        frm.Actualleave = GetRemLeave()
        frm.numYear.Value = GetNextYear()
        frm.Text = Application.ProductName
        AddHandler frm.Saved, AddressOf LoadRemainingLeave
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnAnnualCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnualCalendar.Click

        If Me.lstRemainingLeave.SelectedItems.Count > 0 Then
            Dim frmYear As New FormPrintYearOptions
            frmYear.SelUser = _user
            frmYear.txtCaption.Text = My.Resources.WORD_YearOverView
            frmYear.SelectedYear = CType(Me.lstRemainingLeave.SelectedItems(0).Tag, Integer)
            frmYear.ShowDialog()
            frmYear.Dispose()
            ' Brings this form back to the front after the print dialog closes.
            Me.Activate()
        Else
            MessageBox.Show(My.Resources.WORD_SelectYear, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Reads column index 8 (the ninth column, counting the item text as 0) of the last row.
    ''' Decimal.Parse uses the current culture and throws if that cell is not numeric. An empty list
    ''' gives 0.
    ''' </summary>
    Private Function GetRemLeave() As Decimal
        Dim temp As Decimal = 0
        If Me.lstRemainingLeave.Items.Count > 0 Then
            temp = Decimal.Parse(Me.lstRemainingLeave.Items(Me.lstRemainingLeave.Items.Count - 1).SubItems(8).Text)
        End If
        Return temp
    End Function

    ''' <summary>
    ''' Returns one more than the larger of the current year and the highest year in the list.
    ''' Example: with the current year Y and rows up to Y+2, the result is Y+3; with only older rows
    ''' it is Y+1. Each row text must parse as an Int32, or a FormatException is thrown.
    ''' </summary>
    Private Function GetNextYear() As Decimal
        Dim temp As Int32 = Now.Year
        If Me.lstRemainingLeave.Items.Count > 0 Then
            For Each item As ListViewItem In Me.lstRemainingLeave.Items
                If temp < Int32.Parse(item.Text) Then
                    temp = Int32.Parse(item.Text)
                End If
            Next

        End If
        Return temp + 1
    End Function

    ''' <summary>
    ''' Relays the changed entries from the entry overview to this form's own listeners without
    ''' changing them.
    ''' </summary>
    Private Sub PassEntryChange(ByVal changedEntries As CalendarEntryList)
        RaiseEvent EntriesChanged(changedEntries)
    End Sub

#End Region


#Region "Methoden"
    ''' <summary>
    ''' Clearing the address also refreshes the active/passive label through the TextChanged
    ''' handler.
    ''' </summary>
    Private Sub btnResetExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetExchange.Click
        txtExchange.Text = String.Empty
    End Sub
    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        displayActiveOrPassive()
    End Sub
    Private Sub txtExchange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExchange.TextChanged
        displayActiveOrPassive()
    End Sub
    Private Sub txtWindowsUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWindowsUser.TextChanged
        displayActiveOrPassive()
    End Sub
    ''' <summary>
    ''' The icon index follows a fixed priority: 3 for a Windows user, else 2 for an Exchange
    ''' address, else 1 for a password only, and 0 for a passive user. The image list therefore
    ''' needs at least four images.
    ''' </summary>
    Private Sub displayActiveOrPassive()
        If UserHasLogin() Then
            Me.lblActivePassive.Text = My.Resources.WORD_Active_User
            If Not String.IsNullOrWhiteSpace(Me.txtWindowsUser.Text) Then
                Me.lblActivePassive.Image = Me.imglActivePassive.Images(3)
            ElseIf Not String.IsNullOrWhiteSpace(Me.txtExchange.Text) Then
                Me.lblActivePassive.Image = Me.imglActivePassive.Images(2)
            Else
                Me.lblActivePassive.Image = Me.imglActivePassive.Images(1)
            End If
        Else
            Me.lblActivePassive.Text = My.Resources.WORD_Passive_User
            Me.lblActivePassive.Image = Me.imglActivePassive.Images(0)
        End If
    End Sub
    ''' <summary>
    ''' A password counts if it is non-empty, so a password of only spaces still counts. The
    ''' Exchange and Windows fields must contain something other than whitespace.
    ''' </summary>
    Private Function UserHasLogin() As Boolean
        Return (Not String.IsNullOrEmpty(txtPassword.Text)) OrElse Not (String.IsNullOrWhiteSpace(txtExchange.Text)) OrElse (Not String.IsNullOrWhiteSpace(txtWindowsUser.Text))
    End Function
#End Region

    ''' <summary>
    ''' Does nothing on click; changes to the entry date are tracked by dtiDateOfEntry_ValueChanged.
    ''' </summary>
    Private Sub dtiDateOfEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtiDateOfEntry.Click

    End Sub

    ''' <summary>
    ''' The paint handler draws nothing extra, so the panel paints as it would without it.
    ''' </summary>
    Private Sub tlpFormUserInformations_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tlpFormUserInformations.Paint

    End Sub
End Class
