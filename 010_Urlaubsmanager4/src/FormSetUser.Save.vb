' Saves the user edited in the form. The save button handler first checks the license limit, then
' copies the form controls into a new AbsenceUser and checks new users for duplicate personal
' numbers. It writes the user through Program.UM4 and, using the ID that call returns, writes
' attributes, annual leave, work days, authorisations, holidays, skills and calendar sync flags.
' The field _user holds the user as loaded and is replaced by the saved object midway, so steps
' before and after that point see different data. EmploymentYearPercentage supplies the share of a
' year used to scale annual leave. The form closes unless the save fails, a duplicate personal
' number is declined or the web login name is rejected.
Imports EvroLor
Imports EvroLor.Utils
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.UserManagement
Imports DevComponents.DotNetBar.PresentationStyle
Imports Evrolor.Common
Imports System.ComponentModel

Partial Public Class FormSetUser
  Inherits DevComponents.DotNetBar.Office2007Form

  Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

		' True only for a user that has never been saved, since only such a user has ID 0; it
		' selects the new-user branches further down.
		Dim bStatus As Boolean = _user.ID = 0

		If Me.ExceedsLicenseAmount Then Exit Sub

		' For a new user the old dates stay Nothing, which for Date is 1 January of year 1, so
		' EmploymentYearPercentage later returns 1.0 for them in any year and leave scaling starts
		' from a whole year.
		Dim dtEntryDate As Date = If(bStatus, Nothing, _user.EntryDate)
		Dim dtRetirementDate As Date = If(bStatus, Nothing, _user.RetirementDate)
		' Receives the ID returned by SetUser; zero means the save failed.
		Dim Result As ULong = 0


		Dim au = New AbsenceUser()

    '' Daten aus den GUI-Feldern extrahieren

    au.ID = _user.ID
    au.Surname = txtSurname.Text
    au.Firstname = txtFirstName.Text
    ' Middle name, login name, org unit level and authentication state are not edited here and are
    ' copied from the loaded user.
    au.MiddleName = _user.MiddleName
    au.Birthday = dtiBirthday.Value

    ' Overwritten further down by the trimmed value of the e-mail text box.
    au.Email = _user.Email
    au.LoginName = _user.LoginName

    au.EntryDate = dtiDateOfEntry.Value
    au.RetirementDate = dtiDateOfExpiration.Value

    au.ExchangeID = txtExchange.Text

		' A retirement date of 1 January 1900 is stored as 1 January 2200 instead.
		If au.RetirementDate = New Date(1900, 1, 1) Then au.RetirementDate = New Date(2200, 1, 1)

		au.AppVisible = rbtnUserVisible.Checked

		' The Windows account SID is taken from the field's Tag, not its text, and only when a Tag
		' is present.
		If Not txtWindowsUser.Tag Is Nothing Then
			au.NTSID = CStr(txtWindowsUser.Tag)
		End If

		au.EntryApprovalCount = Convert.ToInt32(numEntryApprovalCount.Value)

		au.OrgUnit = cboOrganisationalUnit.SelectedItem

		au.OrgUnitLevel = _user.OrgUnitLevel

		au.Authenticated = _user.Authenticated

    au.WorkDays = PeriodicWorkingDay1.WorkDays

		Dim vacExpDate As Date = dtiVacationExpiryDate.Value

		' An empty picker equals Date.MinValue and is stored as 1 January 2200. Otherwise only
		' month and day are kept, placed in year 1900; 29 February becomes 28 February because
		' 1900 is not a leap year and New Date(1900, 2, 29) would throw.
		If vacExpDate = Nothing Then
			au.DefaultVacationExpiryDate = New Date(2200, 1, 1)
		Else
			If dtiVacationExpiryDate.Value.Month = 2 And dtiVacationExpiryDate.Value.Day = 29 Then
				au.DefaultVacationExpiryDate = New Date(1900, 2, 28)
			Else
				au.DefaultVacationExpiryDate = New Date(1900, dtiVacationExpiryDate.Value.Month, dtiVacationExpiryDate.Value.Day)
			End If
		End If

		' Holiday list, deputy and exclusion users come from the Tag objects placed on the
		' controls, not from their displayed text.
		au.DefaultHolidayDateList = CType(CType(cboHolidayList.SelectedItem, DevComponents.DotNetBar.ComboBoxItem).Tag, Datelist)

		au.DefaultAnnualLeave = numAnnualLeave.Value

		au.DefaultDeputy = CType(txtDeputy.Tag, User)

		au.UserDefinedApproval = rbtnUserDefined.Checked

		If lstvExclusionUser.Items.Count > 0 Then
			For Each item As ListViewItem In lstvExclusionUser.Items
				au.ExclusionUsers.Add(CType(item.Tag, AbsenceUser))
			Next
		End If

		au.SubstitutionRequired = sbtnSubstitution.Value

		au.SubstitutionLimit = Convert.ToInt32(numSubstitutionLimit.Value)

        au.SubstitutionLimitAction = CType(CType(cboSubstitutionLimitAction.SelectedItem, DevComponents.Editors.ComboItem).Tag, SubstitutionLimitActionType)

        ' Private and public notes share one field: private "a" and public "b" are stored as
        ' a<PUBLIC>b</PUBLIC>.
        au.Memo = txtPrivate.Text & "<PUBLIC>" & txtPublic.Text & "</PUBLIC>"

        '' Authentication
        Dim auth = New AuthorisationList

        ' Each authorisation from an item's Tag gets Allowed from the item's check box; the list
        ' is written item by item only after SetUser succeeds.
        For Each itemAuth As ListViewItem In lstvAuthorisations.Items
            Dim currentAuth As Authorisation = itemAuth.Tag
            currentAuth.Allowed = itemAuth.Checked
            auth.Add(currentAuth)
        Next

        au.Authorisations = auth

        '' UserAttributes

        Dim UserAttributeList As New UserAttributeList
        Dim attribute As UserAttribute

        ' Takes element 0 of Find, so a node named nInternal must exist. A hosted control whose
        ' name starts with cbo is read through GetAttributeValueFromTranslation, any other as
        ' TextBoxX text; the value is parked in the control's Tag and passed from there to the new
        ' UserAttribute.
        For Each node As DevComponents.AdvTree.Node In tvGSUserFieldsInformations.Nodes.Find("nInternal", False)(0).Nodes
            Dim attributeInternal As UserAttribute = node.Tag
            If node.Cells(1).HostedControl.Name.StartsWith("cbo") Then
                Dim destinationComboBox As ComboBox = node.Cells(1).HostedControl
                node.Cells(1).HostedControl.Tag = GetAttributeValueFromTranslation(attributeInternal, destinationComboBox.SelectedItem)
            Else
                Dim desinationTextBobx As TextBoxX = node.Cells(1).HostedControl
                node.Cells(1).HostedControl.Tag = desinationTextBobx.Text
            End If

            attribute = New UserAttribute(attributeInternal.ID, attributeInternal.Name, attributeInternal.Label, node.Cells(1).HostedControl.Tag)
            UserAttributeList.Add(attribute)
        Next


        ' External attributes follow the same reading rule and join the same list, which is saved
        ' after SetUser.
        For Each node As DevComponents.AdvTree.Node In tvGSUserFieldsInformations.Nodes.Find("nExternal", False)(0).Nodes
            Dim attributeEx As UserAttribute = node.Tag

            If node.Cells(1).HostedControl.Name.StartsWith("cbo") Then
                Dim destinationComboBox As ComboBox = node.Cells(1).HostedControl
                node.Cells(1).HostedControl.Tag = GetAttributeValueFromTranslation(attributeEx, destinationComboBox.SelectedItem)
            Else
                Dim desinationTextBox As TextBoxX = node.Cells(1).HostedControl
                node.Cells(1).HostedControl.Tag = desinationTextBox.Text
            End If

            attribute = New UserAttribute(attributeEx.ID, attributeEx.Name, attributeEx.Label, node.Cells(1).HostedControl.Tag)
            UserAttributeList.Add(attribute)
        Next

        '' Gender
        Select Case DirectCast(cboGender.SelectedItem, ComboItem).Value
            ' Any combo value other than male or female maps to Gender.unknown.
            Case "male"
                au.Gender = UserManagement.Gender.Male
            Case "female"
                au.Gender = UserManagement.Gender.Female
            Case Else
                au.Gender = UserManagement.Gender.unknown
        End Select

        au.EMail = txtEMail.Text.Trim()

		Dim userpn As String = txtPersonalNumber.Text.Trim()
		au.PersonalNumber = userpn

		' Only new users with a non-blank personal number are checked against the users from
		' GetUserListLight. A match that also has the same first and last name gets a stronger
		' warning, and answering No in either dialog ends the save before anything is written.
		If _user.ID = 0 AndAlso Not String.IsNullOrWhiteSpace(userpn) Then

			Dim list As List(Of EvroLor.Utils.AbsenceUser) = Program.UM4.GetUserListLight(New OrganisationalUnit(), 2, False)
			Dim userlist = list.FindAll(Function(user) user.PersonalNumber = userpn)
			If userlist.Count > 0 Then
				If userlist.Exists(Function(user) user.Firstname = au.Firstname AndAlso user.Surname = au.Surname) Then
					Select Case MessageBox.Show(My.Resources.MSG_PersonalNumberAndNameAlreadyUsed, "Urlaubsmanager4", MessageBoxButtons.YesNo)
						Case DialogResult.No
              Exit Sub
						Case DialogResult.Cancel
              Exit Sub
					End Select
				Else
					Select Case MessageBox.Show(My.Resources.MSG_PersonalNumberAlreadyUsed, "Urlaubsmanager4", MessageBoxButtons.YesNo)
						Case DialogResult.No, DialogResult.Cancel
							Exit Sub
					End Select
				End If
			End If
		End If


    ' Must come first: the returned ID is put into au, and every later UM4 call relies on it,
    ' which matters for a new user whose ID was 0.
    Result = Program.UM4.SetUser(au, txtPassword.Text)


		If Result > 0 Then

      au.ID = Result

      Program.UM4.SetUserExchangeID(au, au.ExchangeID)

      Program.UM4.SetUserOrganisationalUnit(au, au.OrgUnit)

      For Each uAttr In UserAttributeList
        Program.UM4.SetUserAttribute(au, uAttr)
      Next

			' Personal number, e-mail and gender are also written as named attributes, besides
			' being fields of the user.
			Program.UM4.SetUserAttributeByName(au, "Personal number", userpn)

			Program.UM4.SetUserAttributeByName(au, "Email", au.EMail)

      Program.UM4.SetUserAttributeByName(au, "Gender", DirectCast(cboGender.SelectedItem, ComboItem).Value)

			' A negative value writes 0 for year 0 and takes au's default from the ANNUAL_LEAVE
			' parameter, parsed with invariant culture so "27.5" reads as 27.5. Otherwise year 0
			' gets the new value; if the old default was non-negative and differs, the user may
			' also recompute each year from the current one on.
			If numAnnualLeave.Value >= 0 Then
				If _user.DefaultAnnualLeave >= 0 AndAlso _user.DefaultAnnualLeave <> numAnnualLeave.Value Then
					Program.UM4.SetAnnualLeave(au, 0, numAnnualLeave.Value, False)
					au.DefaultAnnualLeave = numAnnualLeave.Value
					Dim [continue] As DialogResult = MessageBox.Show(String.Format(My.Resources.WORD_AnnualLeaveHasBeenChanged, _user.DefaultAnnualLeave, numAnnualLeave.Value), My.Resources.WORD_ChangeOfAnnualLeaveEntitlement, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
					If [continue] = DialogResult.Yes Then
						For Each year As Integer In (From iyear As Integer In Program.UM4.GetUsersYearsList(au, False) Where iyear >= Date.Now.Year)
							' Example: 30 days, entry on 1 July 2023 and no exit give a 2023 share
							' of 184/365 ≈ 0.504, so 15.12 goes into RoundToNearestHalfOrWhole.
							Dim anLeave As Decimal = RoundToNearestHalfOrWhole(numAnnualLeave.Value * EmploymentYearPercentage(dtiDateOfEntry.Value, dtiDateOfExpiration.Value, year))
							Program.UM4.SetAnnualLeave(au, year, anLeave, False)
						Next
					End If
				Else
					Program.UM4.SetAnnualLeave(au, 0, numAnnualLeave.Value, False)
					au.DefaultAnnualLeave = numAnnualLeave.Value
				End If
			Else
				Program.UM4.SetAnnualLeave(au, 0, 0, False)
        au.DefaultAnnualLeave = Decimal.Parse(Program.UM4.GetGlobalParameter("ANNUAL_LEAVE"), Globalization.CultureInfo.InvariantCulture)
			End If
			' The year-1900 expiry date built above is also stored for year 0.
			Program.UM4.SetAnnualLeaveExpiration(au, 0, au.DefaultVacationExpiryDate)


      ' Work days are written only when IstHistorischeArbeitszeitAktiv is false; _user is still
      ' the object loaded before saving here.
      If Not Program.UM4.IstHistorischeArbeitszeitAktiv(_user.ID) Then Program.UM4.SetUserWorkDays(au)

      _user.WorkDays = Program.UM4.GetUserWorkDays(_user)

      au.ID = Result

      For Each authItem As Authorisation In auth
        Program.UM4.SetUserAuthorisation(au, authItem, authItem.Allowed)
      Next

      Program.UM4.SetUserHolidayList(au, au.DefaultHolidayDateList)

      ' Calendar entries are not taken from the form, so they are carried over before au replaces
      ' _user; from here on _user.ID is the saved ID and the holiday list is reloaded from
      ' GetRegionOfUser.
      au.ActualCalendarEntries = _user.ActualCalendarEntries

      _user = au
      _user.DefaultHolidayDateList = Program.UM4.GetRegionOfUser(_user)

      '' Skills speichern
      For Each skillCat As DevComponents.AdvTree.Node In Me.tvSkillCheck.Nodes
        ' Only children of SkillCategory nodes whose Tag is a Skill are saved, with the percentage
        ' from the NumericUpDown in the second cell.
        If TypeOf skillCat.Tag Is SkillCategory Then
          For Each skillNode As DevComponents.AdvTree.Node In skillCat.Nodes
            Dim skillItem As Skill = TryCast(skillNode.Tag, Skill)
            If skillItem IsNot Nothing Then
              Dim skillControl As NumericUpDown = CType(skillNode.Cells(1).HostedControl, NumericUpDown)

              skillItem.Percent = Convert.ToInt32(skillControl.Value)
              Program.UM4.SetUserSkill(_user, skillItem)
            End If
          Next
        End If
      Next

      ' Each of the three Exchange sync flags is written on every save, true or false from its
      ' check box.
      If chkPersonalFolder.Checked Then
        Program.UM4.SetUserPersonalCalendarSync(_user.ID, True)
      Else
        Program.UM4.SetUserPersonalCalendarSync(_user.ID, False)
      End If

      If chkPublicFolder.Checked Then
        Program.UM4.SetExchangeSyncOwnInPublic(_user.ID, True)
      Else
        Program.UM4.SetExchangeSyncOwnInPublic(_user.ID, False)
      End If

      If chkTeamleaderFolder.Checked Then
        Program.UM4.SetUserMembersInPersonalCalendarSync(_user.ID, True)
      Else
        Program.UM4.SetUserMembersInPersonalCalendarSync(_user.ID, False)
      End If

      ' Activity is reloaded from storage rather than set from the form.
      _user.IsActive = Program.UM4.GetUserLight(_user.ID).IsActive

      Me.SaveCalendarEntryTypes()

      ' Subscribers get au before the leave dialogs and the login name step, even if the form then
      ' stays open.
      RaiseEvent Saved(au)

		Else
			' Nothing besides the failed SetUser call has been written; the form stays open.
			MessageBox.Show("Der Benutzer konnte nicht gespeichert werden.", "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		If bStatus Then Program.UM4.EnsureVacationYearForUser(au, Date.Now.Year)

		Dim beginnChanged As Date = dtiDateOfEntry.Value
		Dim endChanged As Date = dtiDateOfExpiration.Value

		' If entry or expiry date was edited and the user agrees, each year that holds an old or a
		' new date opens FormEmployeeinformation with its leave rescaled. A new user with neither
		' date edited gets that form for the current year only.
		If _entryDateChanged OrElse _expDateChanged Then
			Select Case MessageBox.Show(My.Resources.MSG_AdjustAnnualForEntryDate, "UrlaubsManager 4", MessageBoxButtons.YesNo)
				Case DialogResult.Yes

          For Each year As Integer In Program.UM4.GetUsersYearsList(au, False)

            If beginnChanged.Year = year OrElse endChanged.Year = year OrElse dtEntryDate.Year = year OrElse dtRetirementDate.Year = year Then
              Dim addledForm As New FormEmployeeinformation(_user, year, False)
              Dim percantage_old As Double = EmploymentYearPercentage(dtEntryDate, dtRetirementDate, year)
              Dim percantage_new As Double = EmploymentYearPercentage(beginnChanged, endChanged, year)

              Dim roundFNC As Func(Of Decimal, Decimal)

              ' A ROUND_LEAVE value of "1" rounds up, so 15.12 becomes 16; any other value uses
              ' RoundToNearestHalfOrWhole.
              If Program.UM4.GetGlobalParameter("ROUND_LEAVE") = "1" Then
                roundFNC = Function(num As Decimal) Math.Ceiling(num)
              Else
                roundFNC = AddressOf RoundToNearestHalfOrWhole
              End If

              ' Leave is scaled by the ratio of new to old share of the year. Example: 30 days,
              ' old share 1.0, new share 0.5 gives 15 before rounding. A year outside the old
              ' employment is scaled from a whole year.
              Dim anLeave As Decimal = roundFNC(addledForm.AnnualLeave * (percantage_new / If(percantage_old = 0, 1, percantage_old)))
              addledForm.AnnualLeave = anLeave
              addledForm.ShowDialog()
              addledForm.Dispose()
            End If
          Next
			End Select
		ElseIf bStatus Then
			Dim addledForm As New FormEmployeeinformation(_user, Date.Now.Year, False)
			addledForm.ShowDialog()
			addledForm.Dispose()
		End If

    If bStatus = False Then
      RewriteEntries()
    End If

		Dim noclose As Boolean = False

		' A non-blank web login name that SetUserLoginName rejects triggers a warning and keeps
		' the form open; a blank field passes an empty name.
		If Not String.IsNullOrWhiteSpace(txtWebModuleLoginName.Text) Then
			If Not Program.UM4.SetUserLoginName(_user.ID, txtWebModuleLoginName.Text) Then
				MessageBox.Show(My.Resources.MSG_InvalidWebModuleLoginName, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				noclose = True
			End If
		Else
			Program.UM4.SetUserLoginName(_user.ID, "")
		End If

    If noclose = False Then Me.Close()

	End Sub

  ''' <summary>
  ''' Ermittlung des prozentualen Anteils einer Beschäftigung an einem konkreten Beschäftigungsjahr
  ''' </summary>
  Private Function EmploymentYearPercentage(ByVal entryDate As Date, ByVal retirementDate As Date, ByVal referenceYear As Integer) As Double


      ' A year before the entry or after the exit has no share; an exit date up to 1 January 1900
      ' is none. Otherwise a date in another year is replaced by the year's bounds: 1 January, or
      ' 1 January of the next year for the exit date.
      If entryDate.Year > referenceYear OrElse (retirementDate > New DateTime(1900, 1, 1) AndAlso retirementDate.Year < referenceYear) Then Return 0
      If entryDate.Year <> referenceYear Then entryDate = New Date(referenceYear, 1, 1)
      If retirementDate.Year <> referenceYear Then retirementDate = New Date(referenceYear + 1, 1, 1)

      ' The exit date counts as the first day outside employment: entry 1 July 2023 with no exit
      ' spans 184 days to 1 January 2024, giving 184/365 ≈ 0.504; a leap year divides by 366.
      Dim daysDifference As Double = retirementDate.Subtract(entryDate).TotalDays

      Return daysDifference / If(Date.IsLeapYear(referenceYear), 366, 365)

   End Function

	''' <summary>
	''' A new user for whom UserHasLogin is false is blocked once the licensed passive count is
	''' below the current passive count. Any user for whom UserHasLogin is true is blocked once the
	''' licensed active count is below the current active count. Equal counts pass, so 10 licensed
	''' with 10 present is allowed and 11 present is blocked, and an existing user without login is
	''' never checked.
	''' </summary>
	Private Function ExceedsLicenseAmount() As Boolean
		If _user.ID = 0 AndAlso Not Me.UserHasLogin AndAlso FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").PassiveUsers < Program.UM4.GetPassiveUserCount Then
			MessageBox.Show(My.Resources.MSG_LicenseLimitPassive, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return True
		Else
			If Me.UserHasLogin AndAlso FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").ActiveUsers < Program.UM4.GetActiveUserCount Then
				MessageBox.Show(My.Resources.MSG_LicenseLimitActive, "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Return True
			End If
		End If
		Return False
	End Function

	Private Sub RewriteEntries()

	End Sub

	''' <summary>
	''' Mirrors IsBeforeOrSameLockedYear for the date's year; month and day are ignored.
	''' </summary>
	Private Function CheckLockedYear(ByVal datum As Date) As Boolean

		Dim result As Boolean = True

		If Not Program.UM4.IsBeforeOrSameLockedYear(datum.Year) Then
			result = False
		End If

		Return result

	End Function

#Region " Speichern von Events "

#End Region

End Class
