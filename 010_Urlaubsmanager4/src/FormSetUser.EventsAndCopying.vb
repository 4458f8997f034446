' Event handlers for the user editing form. They apply one leave setting to all of a user's years,
' take authorisations or complete data from another user picked in a selection dialog, and fill a
' new user from Active Directory. All of them work on the shared _user object through UM4. The two
' bulk edits follow the same order: write the value under year 1900, overwrite or clear every
' stored year, recalculate carried leave from the earliest year, then redraw the remaining leave.
' The change flags set here record which settings the user edited, and the three toggle buttons
' record the source of the user's data: dummy, AD import or copy.
Imports System.Collections.Generic
Imports System.Linq
Imports System.ComponentModel

Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.Controls
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.DirectoryServices
Imports DevComponents.Editors

Partial Public Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Delegates & Events"
    ''' <summary>
    ''' Handler signatures for the form's notifications: changed calendar entries, changed year
    ''' data, and a saved user.
    ''' </summary>
    Public Delegate Sub EntriesChangedEventHandler(ByVal changedEntries As CalendarEntryList)

    Public Delegate Sub YearDataChangedEventHandler()

    Public Delegate Sub SavedEventHandler(ByVal user As AbsenceUser)
#End Region

#Region "Members"
#End Region

#Region "Controls"
#End Region

#Region "AbsencePanel"
    Private Sub btnApplyExpiryDateToAllYears_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyExpiryDateToAllYears.Click
        If MessageBox.Show(My.Resources.MSG_OverwriteAllYearExpirationDatesWarning, "Urlaubsmanager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Dim newExpiryDate As Date
            ' An empty picker stores 1 Jan 2200. Otherwise only day and month are kept, so 31 Mar
            ' 2024 is stored as 31 Mar 1900.
            If dtiVacationExpiryDate.Value = Nothing Then
                newExpiryDate = New Date(2200, 1, 1)
            Else
                newExpiryDate = New Date(1900, dtiVacationExpiryDate.Value.Month, dtiVacationExpiryDate.Value.Day)
            End If
            UM4.SetAnnualLeaveExpiration(_user, 1900, newExpiryDate)
            For Each y As Integer In UM4.GetUsersYearsList(_user, False)
                ' Each existing year's expiry is set to Nothing, so the per-year values are
                ' cleared rather than copied.
                UM4.SetAnnualLeaveExpiration(_user, y, Nothing)
            Next
            ' Recalculates carried leave from the earliest year onward. Skipped if the user
            ' has no years.
            If UM4.GetUsersYearsList(_user, False).Any() Then
                UM4.UpdateCarriedLeaveForUser(_user, UM4.GetUsersYearsList(_user, False).Min())
            End If
            LoadRemainingLeave()
        End If
    End Sub

    Private Sub btnApplyAnnualLeaveToAllYears_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAnnualLeaveToAllYears.Click
        If MessageBox.Show(My.Resources.MSG_OverwriteAllAnnualLeaveWarning, "Urlaubsmanager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Dim adl As Decimal = Nothing
            Dim isDefaultAnnualLeave As Boolean = False
            ' A field value of 0 uses the global ANNUAL_LEAVE parameter, parsed in invariant
            ' culture. Decimal.Parse throws if that text is not a number. For example, field 0 and
            ' parameter "30" store 30 under 1900 and 0 in every year. Field 25 stores 25
            ' everywhere.
            If numAnnualLeave.Value = 0 Then
                adl = Decimal.Parse(UM4.GetGlobalParameter("ANNUAL_LEAVE"), CultureInfo.InvariantCulture)
                isDefaultAnnualLeave = True
            Else
                adl = numAnnualLeave.Value
                isDefaultAnnualLeave = False
            End If
            UM4.SetAnnualLeave(_user, 1900, adl, False)
            For Each y As Integer In UM4.GetUsersYearsList(_user, False)
                If isDefaultAnnualLeave Then
                    UM4.SetAnnualLeave(_user, y, 0, False)
                Else
                    UM4.SetAnnualLeave(_user, y, adl, False)
                End If
            Next
            If UM4.GetUsersYearsList(_user, False).Any() Then
                UM4.UpdateCarriedLeaveForUser(_user, UM4.GetUsersYearsList(_user, False).Min())
            End If
            LoadRemainingLeave()
            ' Writing the field can raise ValueChanged, which sets _annualLeaveDefaultChanged. The
            ' flag is therefore reset on the next line, after the write, so the field no longer
            ' counts as changed.
            numAnnualLeave.Value = adl
            _annualLeaveDefaultChanged = False
            _user.DefaultAnnualLeave = adl
        End If
    End Sub

    Private Sub btnFromUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFromUser.Click
        Dim fUserBrowser As New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.standard)
        fUserBrowser.ShowCheckBoxes = False
        ' Saved is raised while the modal dialog is open. The handler is attached only for the
        ' dialog's lifetime and detached before Dispose.
        AddHandler fUserBrowser.Saved, AddressOf OnAuthorizationUserSelected
        fUserBrowser.ShowDialog()
        RemoveHandler fUserBrowser.Saved, AddressOf OnAuthorizationUserSelected
        fUserBrowser.Dispose()
    End Sub
    Private Sub OnAuthorizationUserSelected(ByVal ul As List(Of AbsenceUser))
        ' Only the first selected user is read. Each list item's Tag must hold an Authorisation or
        ' the cast throws. Every item's check state is overwritten, including items the source
        ' user lacks.
        If (ul IsNot Nothing) AndAlso (ul.Count <> 0) AndAlso ul.Count > 0 Then
            Dim usr As User = UM4.GetUser(ul(0).ID, False, False, True, False)
            For Each lvi As ListViewItem In lstvAuthorisations.Items
                lvi.Checked = usr.HasOwnAuthorisation(CType(lvi.Tag, Authorisation).ID)
            Next
        End If
    End Sub

    Private Sub btnCopyFromUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyFromUser.Click
        Dim fUserBrowser As New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.standard)
        fUserBrowser.ShowCheckBoxes = False
        AddHandler fUserBrowser.Saved, AddressOf OnCopyFromUserSelected
        fUserBrowser.ShowDialog()
        RemoveHandler fUserBrowser.Saved, AddressOf OnCopyFromUserSelected
        fUserBrowser.Dispose()
    End Sub
    Private Sub OnCopyFromUserSelected(ByVal ul As List(Of AbsenceUser))
        Dim selU As AbsenceUser = Nothing
        ' The copy runs only when exactly one user is selected. Zero or several selections change
        ' nothing.
        If (ul IsNot Nothing) AndAlso (ul.Count = 1) Then
            selU = UM4.GetUser(ul.Item(0).ID, True, True, True, False)
            UM4.CopyUserData(selU, _user, False)
            ' CopyUserData overwrites the names as well. Reapplying the text box values keeps the
            ' name typed into this form.
            _user.FirstName = txtFirstName.Text
            _user.SurName = txtSurname.Text
            AssignUserData()
            FillAuthorisations()
            dtiVacationExpiryDate.Value = _user.DefaultVacationExpiryDate
            cboHolidayList.Text = _user.DefaultHolidayDateList.DateListName
            cboOrganisationalUnit.Text = _user.OrgUnit.Name
            PeriodicWorkingDay1.WorkDays = _user.WorkDays
            sbtnSubstitution.Value = _user.SubstitutionRequired
            numSubstitutionLimit.Value = _user.SubstitutionLimit
            ' The action combo is matched by its item Tag. If no Tag matches, the previous
            ' selection stays.
            For Each cmbi As ComboItem In cboSubstitutionLimitAction.Items
                If CInt(cmbi.Tag) = _user.SubstitutionLimitAction Then
                    cboSubstitutionLimitAction.SelectedItem = cmbi
                    Exit For
                End If
            Next
            ' ExclusionSelected is given a new list, not the user's own ExclusionUsers collection.
            Dim exUsers As New List(Of AbsenceUser)
            exUsers.AddRange(_user.ExclusionUsers)
            ExclusionSelected(exUsers)
            ' Marks copying as the data source by checking this toggle and clearing the other two.
            btnDummy.Checked = False
            btnImportFromAD.Checked = False
            btnCopyFromUser.Checked = True
        End If
    End Sub

    Private Sub PeriodicWorkingDay1_WorkingDaysChanged() Handles PeriodicWorkingDay1.WorkingDaysChanged
        ' Work days and holiday list both feed the day calculation, so either change sets the same
        ' flag.
        _dayCalculationRulesChanged = True
    End Sub

    Private Sub cboHolidayList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHolidayList.SelectedIndexChanged
        _dayCalculationRulesChanged = True
    End Sub

    Private Sub localizeDateTimePickers(ByVal sender As Object, ByVal e As LocalizeEventArgs) Handles dtiBirthday.LocalizeString, dtiDateOfEntry.LocalizeString, dtiDateOfExpiration.LocalizeString, dtiVacationExpiryDate.LocalizeString
        ' Only the Clear and Today button captions are replaced. Any other key keeps the control's
        ' own text.
        Select Case e.Key
            Case LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = My.Resources.WORD_Clear
                e.Handled = True
            Case LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = My.Resources.WORD_Today
                e.Handled = True
        End Select
    End Sub

    Private Sub numAnnualLeave_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAnnualLeave.ValueChanged
        _annualLeaveDefaultChanged = True
    End Sub
#End Region

#Region "ImportFromAD"
    Private Sub btnImportFromAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFromAD.Click
        ' A fresh AbsenceUser replaces _user completely, so data already entered in the form is
        ' dropped, apart from what the reload fills back in.
        Dim emptyUser As New AbsenceUser
        Dim userBrowser As New fUserBrowser()
        Dim dres As DialogResult
        dres = userBrowser.ShowDialog()
        If (dres = Windows.Forms.DialogResult.OK) Then
            Dim strSID As String
            strSID = userBrowser.SelectedSID
            If Not (String.IsNullOrEmpty(strSID)) Then
                Me.Cursor = Cursors.WaitCursor
                ' GetLDAPField can return Nothing for a missing property, so each value falls back
                ' to an empty string. LoginName is taken from displayName.
                emptyUser.FirstName = If(GetLDAPField(strSID, "givenName"), String.Empty)
                emptyUser.SurName = If(GetLDAPField(strSID, "sn"), String.Empty)
                emptyUser.Email = If(GetLDAPField(strSID, "mail"), String.Empty)
                emptyUser.NTSID = (strSID)
                emptyUser.LoginName = If(GetLDAPField(strSID, "displayName"), String.Empty)
                ' When entry and retirement dates are equal, they are widened to 1 Jan 1900 and 1
                ' Jan 2200.
                If (emptyUser.EntryDate = emptyUser.RetirementDate) Then
                    emptyUser.EntryDate = New Date(1900, 1, 1)
                    emptyUser.RetirementDate = New Date(2200, 1, 1)
                End If

                _user = emptyUser

                txtWindowsUser.Tag = strSID
                txtWindowsUser.Text = (GetUserNameBySID(strSID))
                Dim department As String = GetLDAPField(strSID, "department")

                If Not String.IsNullOrEmpty(department) Then
                    For Each o As Object In cboOrganisationalUnit.Items
                        Dim ou As OrganisationalUnit = CType(o, OrganisationalUnit)
                        ' Each unit whose name contains the department is selected in turn, and
                        ' the loop stops only on an exact match. With department "Sales" and units
                        ' "Sales North", "Sales", the result is "Sales". With "Sales North",
                        ' "Sales South", the last one wins. Every item must be an
                        ' OrganisationalUnit or the cast throws.
                        If ou.Name.Contains(department) Then
                            cboOrganisationalUnit.SelectedItem = o
                            If ou.Name = department Then
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' Calls the load handler with Nothing arguments so the form reloads from the new
                ' _user.
                FormSetUser_Load(Nothing, Nothing)
                Me.Cursor = Cursors.Default
                Me.btnDummy.Checked = False
                Me.btnImportFromAD.Checked = True
                Me.btnCopyFromUser.Checked = False
            End If
        End If
        ' The browser is disposed whether or not a user was chosen.
        userBrowser.Dispose()
    End Sub

    ' -------------------------------------------------------------------------------------------
    ' GetLDAPField
    ' Parameter: strSid = SID of the user
    '            fieldname = Key to the field to read
    ' Description: Reads a given field for a given domain user, identified by SID
    ' Return value: returns the value of the read field
    ' Remark: The program which uses this function needs read privileges for the user database
    '         otherwise it will return empty values
    ' -------------------------------------------------------------------------------------------
    Public Function GetLDAPField(ByVal strSid As String, ByVal fieldname As String) As String
        ' Binds directly to the directory object through the SID path. Any exception, such as an
        ' unknown SID, missing read rights or an unreachable server, yields an empty string. A
        ' property with no value gives Nothing, because CStr passes Nothing through.
        Dim searchResult As String

        Dim entry As DirectoryEntry
        Dim SID As String
        SID = strSid

        Try
            entry = New DirectoryEntry("LDAP://<SID=" & SID & ">")
            Using entry
                searchResult = CStr(entry.Properties(fieldname).Value)
            End Using
        Catch ex As Exception
            searchResult = String.Empty
        End Try

        GetLDAPField = searchResult
    End Function
#End Region

    Private Sub btnDummy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDummy.Click
        ' Marks dummy as the data source. Only the toggles change; no user data is touched.
        Me.btnDummy.Checked = True
        Me.btnImportFromAD.Checked = False
        Me.btnCopyFromUser.Checked = False
    End Sub

End Class
