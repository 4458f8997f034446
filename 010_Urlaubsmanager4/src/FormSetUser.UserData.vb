Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports DevComponents.AdvTree
Imports ManagementControls
Imports System
Imports System.DirectoryServices

Partial Public Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Copies _user into the form controls. Dates of 1900-01-01 or earlier, and 2200-01-01 for
    ''' expiry dates, are treated as empty and shown as DateTime.MinValue. Later steps can overwrite
    ''' earlier ones, so the order of the blocks decides what the user finally sees.
    ''' </summary>
    Private Sub AssignUserData()
        txtFirstName.Text = _user.FirstName
        txtSurname.Text = _user.SurName

        ' A birthday on or before 1900-01-01 leaves the control at whatever value it already had.
        If (_user.Birthday > New DateTime(1900, 1, 1)) Then
            dtiBirthday.Value = _user.Birthday
        End If

        If (_user.ID > 0) Then
            ' For a saved user, an entry date anywhere in the year 1900 is shown as an empty
            ' field.
            If (_user.EntryDate.Year = 1900) Then
                dtiDateOfEntry.Value = DateTime.MinValue
            Else
                dtiDateOfEntry.Value = _user.EntryDate
            End If
        End If

        ' The next block can override this clear. For example, entry and retirement both on
        ' 2020-05-01 still end up showing 2020-05-01, because that date lies between the two
        ' bounds.
        If _user.EntryDate = _user.RetirementDate Then
            dtiDateOfExpiration.Value = DateTime.MinValue
        End If

        'Prüfung auf existierendes Austrittsdatum (Vakuum = 1900-01-01 & optisch ersichtliches leeres Feld)
        If (_user.RetirementDate > New DateTime(1900, 1, 1)) And _user.RetirementDate < New DateTime(2200, 1, 1) Then
            dtiDateOfExpiration.Value = _user.RetirementDate
        End If

        ' A new user (ID 0) always ends with an empty expiration date, whatever was set above.
        If (_user.ID = 0) Then
            dtiDateOfExpiration.Value = DateTime.MinValue
        End If

        If Not _user.DefaultDeputy Is Nothing Then
            If _user.DefaultDeputy.ID > 0 Then
                txtDeputy.Tag = _user.DefaultDeputy
                txtDeputy.Text = _user.DefaultDeputy.FirstName & " " & _user.DefaultDeputy.SurName
            End If
        End If

        sbtnSubstitution.Value = _user.SubstitutionRequired
        numSubstitutionLimit.Value = _user.SubstitutionLimit
        ' Item 1 is the fallback. The loop then selects every item whose numeric Tag equals
        ' SubstitutionLimitAction, so with duplicate tags the last match wins.
        cboSubstitutionLimitAction.SelectedItem = cboSubstitutionLimitAction.Items(1)

        For i As Integer = 0 To cboSubstitutionLimitAction.Items.Count - 1
            If CInt(CType(cboSubstitutionLimitAction.Items(i), DevComponents.Editors.ComboItem).Tag) = _user.SubstitutionLimitAction Then
                cboSubstitutionLimitAction.SelectedItem = cboSubstitutionLimitAction.Items(i)
            End If
        Next

        With _user
            ' A negative DefaultAnnualLeave leaves numAnnualLeave unchanged.
            If .DefaultAnnualLeave >= 0 Then numAnnualLeave.Value = .DefaultAnnualLeave
            If .DefaultVacationExpiryDate = New DateTime(2200, 1, 1) Then
                dtiVacationExpiryDate.Value = DateTime.MinValue
            ElseIf .DefaultVacationExpiryDate >= New DateTime(1900, 1, 1) Then
                dtiVacationExpiryDate.Value = .DefaultVacationExpiryDate
            Else
                'SetNothing
                dtiVacationExpiryDate.Value = DateTime.MinValue
            End If

            ' For a new user, the global parameter replaces the expiry date chosen above. A value
            ' such as "03-31" parses to 1900-03-31. "00-00" means no expiry, and any text that is
            ' not a valid month-day makes DateTime.Parse throw.
            If _user.ID = 0 Then

                Dim val As String = UM4.GetGlobalParameter("ANNUAL_LEAVE_EXPIRATION")

                If val <> "00-00" Then
                    Dim expiry As DateTime = DateTime.Parse("1900-" & val & "T00:00:00")
                    dtiVacationExpiryDate.Value = expiry
                Else
                    'SetNothing
                    dtiVacationExpiryDate.Value = dtiVacationExpiryDate.Value.MinValue
                End If
            End If

            numEntryApprovalCount.Value = .EntryApprovalCount
        End With

        ' The password and the Windows account are only read for saved users. For a new user,
        ' txtWindowsUser keeps its previous text.
        If _user.ID <> 0 Then
            txtPassword.Text = UM4.GetUserPassword(_user)
        Else
            txtPassword.Text = String.Empty
        End If

        If _user.ID <> 0 Then
            ' The Tag holds the SID, and the Text gets the account name resolved from it.
            txtWindowsUser.Tag = UM4.GetUserNTSID(_user)

            If Not String.IsNullOrEmpty(CStr(txtWindowsUser.Tag)) Then
                txtWindowsUser.Text = GetUserNameBySID(CStr(txtWindowsUser.Tag))
            End If
        End If


        txtExchange.Text = _user.ExchangeID

        If _user.AppVisible Then
            rbtnUserVisible.Checked = True
        Else
            rbtnHidden.Checked = True
        End If

        ' The login name is shown only if it is non-empty and differs from the login name of the
        ' user that UM4.GetUser returns for ID 0.
        If Not String.IsNullOrEmpty(_user.LoginName) AndAlso _user.LoginName <> CType(UM4.GetUser(0UL, False, False, True, False), User).LoginName Then
            txtWebModuleLoginName.Text = _user.LoginName
        End If

        txtEMail.Text = _user.Email
        txtPersonalNumber.Text = _user.PersonalNumber

        'Geschlecht
        Select Case _user.Gender
            Case Gender.Male
                cboGender.SelectedItem = cboGenderMale
            Case Gender.Female
                cboGender.SelectedItem = cboGenderFemale
            Case Else
                cboGender.SelectedItem = cboGenderUnknown
        End Select

        'Ordner
        chkPersonalFolder.Checked = UM4.UserHasPersonalcalendarSync(_user.ID)
        chkPublicFolder.Checked = UM4.ExchangeSyncOwnInPublic(_user.ID)
        chkTeamleaderFolder.Checked = UM4.UserHasMembersInPersonalcalendarSync(_user.ID)
    End Sub

    ''' <summary>
    ''' locked selects the "nInternal" or the "nExternal" group. Find(...)(0) throws if that node is
    ''' absent. The group is cleared first, so calling this again rebuilds it instead of adding
    ''' duplicates.
    ''' </summary>
    Private Sub LoadUserAttributes(ByVal locked As Boolean)
        Dim groupNode As Node

        If locked Then
            groupNode = tvGSUserFieldsInformations.Nodes.Find("nInternal", False)(0)
        Else
            groupNode = tvGSUserFieldsInformations.Nodes.Find("nExternal", False)(0)
        End If

        groupNode.Nodes.Clear()

        Dim uAtts As UserAttributeList = UM4.GetUserAttributes(_user, locked)

        Dim uAttVisible As UserAttributeList = UM4.GetAttributeList(locked)

        For Each att As UserAttribute In uAtts
            ' These three attributes already have their own fields, which AssignUserData fills.
            If att.Name = "Email" OrElse att.Name = "Personal number" OrElse att.Name = "Gender" Then
                Continue For
            End If

            ' An attribute is added only if the visible list holds an entry with the same ID and
            ' Visible set. If several visible entries share that ID, the node is added once for
            ' each of them.
            For Each attV As UserAttribute In uAttVisible
                If att.ID = attV.ID Then
                    If attV.Visible Then
                        AddAttributeNode(groupNode, att)
                    End If
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Writes a setting for every list item. A checked item deletes the user's approval setting for
    ''' that entry type, and an unchecked item stores one with all three flags False.
    ''' </summary>
    Private Sub SaveCalendarEntryTypes()
        For Each lvi As ListViewItem In lstvAbsencesAuthorise.Items
            Dim ce As CalendarEntryType = CType(lvi.Tag, CalendarEntryType)

            If lvi.Checked Then
                UM4.DeleteCalendarEntryApprovalSettingOfUser(_user, ce)
            Else
                UM4.SetCalendarEntryApprovalSettingOfUser(_user, ce, False, False, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This and the next function map between raw and translated values. The first match is
    ''' returned, and String.Empty comes back when nothing matches.
    ''' </summary>
    Private Function GetAttributeValueFromTranslation(att As UserAttribute, translatedValue As String) As String
        For Each val As UserAttributePredefinedValue In att.PossibleValues
            If val.TranslatedValue = translatedValue Then
                Return val.Value
            End If
        Next

        Return String.Empty
    End Function

    Private Function GetTranslatedAttributeValue(att As UserAttribute, attributeValue As String) As String
        For Each val As UserAttributePredefinedValue In att.PossibleValues
            If val.Value = attributeValue Then
                Return val.TranslatedValue
            End If
        Next

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds a tree node named after the attribute, with the attribute in its Tag. Its value cell
    ''' hosts a drop-down list when predefined values exist and a text box otherwise. In both cases
    ''' the control's Tag keeps the value as loaded, apart from what the user edits.
    ''' </summary>
    Private Sub AddAttributeNode(parentNode As Node, attribute As UserAttribute)
        Dim attNode As New Node(attribute.Label)
        attNode.Name = attribute.Name
        attNode.Tag = attribute

        Dim attValCell As New Cell("cell" & attribute.Name & "Visibility")

        If attribute.PossibleValues.Count > 0 Then
            Dim attComboBox As New DevComponents.DotNetBar.Controls.ComboBoxEx()

            attComboBox.Name = "cbo" & attribute.Name
            attComboBox.DropDownStyle = ComboBoxStyle.DropDownList
            attComboBox.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
            attComboBox.DrawMode = DrawMode.OwnerDrawFixed

            For Each val As UserAttributePredefinedValue In attribute.PossibleValues
                attComboBox.Items.Add(val.TranslatedValue)
            Next

            ' If the stored value has no translation, the empty string matches no item, so nothing
            ' is selected.
            attComboBox.SelectedItem = GetTranslatedAttributeValue(attribute, attribute.Value)
            attComboBox.Tag = attribute.Value

            attValCell.HostedControl = attComboBox
        Else
            Dim SelectionIndicatorNode As New DevComponents.DotNetBar.Controls.TextBoxX()
            SelectionIndicatorNode.Name = "txt" & attribute.Name
            SelectionIndicatorNode.BackColor = Color.FromArgb(255, 255, 192)
            SelectionIndicatorNode.Text = attribute.Value
            SelectionIndicatorNode.Tag = attribute.Value

            attValCell.HostedControl = SelectionIndicatorNode
            SelectionIndicatorNode.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Left

        End If

        attNode.Cells.Add(attValCell)

        parentNode.Nodes.Add(attNode)

    End Sub

    ''' <summary>
    ''' Doubling, rounding to a whole number and halving gives steps of 0.5. For example, 2.3 gives
    ''' 4.6, then 5, then 2.5. Midpoints go away from zero, so 2.25 becomes 2.5 and -2.25 becomes
    ''' -2.5.
    ''' </summary>
    Public Function RoundToNearestHalfOrWhole(d As Decimal) As Decimal
        Return Math.Round(2 * d, MidpointRounding.AwayFromZero) / 2
    End Function
End Class
