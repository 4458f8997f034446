Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports EvroLor

Partial Public Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    '   CLOSE PANEL EVENT 
    '   ROOT UNIT RENAMED EVENT 
    '   ROOT UNIT RENAMED
    '   COLLECTION OF ALL SKILLS THAT WERE CHANGED 
    '   COLLECTION OF ALL SKILL CATEGORIES THAT WERE CHANGED 
    '   COLLECTION OF ALL SKILLS THAT WERE DELETED 
    '   COLLECTION OF ALL SKILL CATEGORIES THAT WERE DELETED 
    '   MIN SKILL ID (USED IF A SKILL WAS DELETED AND A NEW SKILL ADDED BEFORE THE SETTINGS WAS SAVED)
    '   MIN CATEGORY ID (USED IF A CATEGORY WAS DELETED AND A NEW CATEGORY ADDED BEFORE THE SETTINGS WAS SAVED)

    Private Function AddSkillNode(ByVal parentNode As Node, ByVal sk As Skill) As Node
        ' Builds one skill row: cell 0 holds the name and the Skill in its Tag, then cell 1 is the
        ' active combo, cell 2 the availability spinner and, only with the QUALIFICATION module,
        ' cell 3 the skilled-employee count. RecalculateAttendanceRequirement reads the cells by
        ' these positions, so the order in which they are added here must be kept.
        Dim newNode As New skillValueNode(sk.Name)
        newNode.ImageIndex = 1
        newNode.DataKey = sk
        ' The cell's Tag holds the same Skill as the DataKey, which lets
        ' tvSkillCheck_AfterCellEditComplete find this node again with
        ' FindNodeByDataKey(e.Cell.Tag).
        newNode.Cells(0).Tag = sk

        '   ACTIVE COMBOBOX ###############################################################################################
        Dim cellActive As New Cell()
        cellActive.HostedControl = CreateYesNoComboBox("cbo" & sk.Name.Replace(" ", "") & "Active")
        newNode.Cells.Add(cellActive)

        ' Index 0 means Yes (active) and index 1 means No, matching the order in which
        ' CreateYesNoComboBox adds the items. The inactive state is set before the handler below
        ' is attached, so loading an inactive skill does not mark it as changed.
        CType(cellActive.HostedControl, ComboBox).SelectedIndex = 0
        If Not sk.Active Then
            CType(cellActive.HostedControl, ComboBox).SelectedIndex = 1
        End If
        ' The lambda captures newNode, so any later change of the combo recalculates the warning
        ' icon for this row and records the skill in _changedSkills.
        AddHandler CType(cellActive.HostedControl, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndexChanged, Sub(sender, e) HandleSkillNodeChange(newNode)

        '   AVAILABILITY NUMERIC UP DOWN ##################################################################################
        Dim cellAvailability As New Cell()
        cellAvailability.HostedControl = CreateCreateNummeric()
        newNode.Cells.Add(cellAvailability)
        ' The handler is attached here, but the spinner's value is only set further down, after
        ' cell 3 exists. If it were set earlier, the recalculation would have no count cell to
        ' read.
        AddHandler CType(cellAvailability.HostedControl, NumericUpDown).ValueChanged, Sub(sender, e) HandleSkillNodeChange(newNode)


        If Program.UM4.EnabledModules.Contains("QUALIFICATION") Then
            '   EMPLOYESS SKILLED ##########################################################################################
            Dim cellEmployeesSkilled As New Cell()
            ' Adds up the values of every pair in the skill's distribution. For example, pairs
            ' with values 2 and 3 give 5 skilled employees.
            Dim sum As Integer = Program.UM4.GetSkillDistribution(sk).Sum(Function(pair) pair.Value)

            ' The sum is kept as an Integer in the Tag because RecalculateAttendanceRequirement
            ' casts the Tag back with DirectCast and compares it with the spinner value. The Text
            ' is only for display.
            cellEmployeesSkilled.Tag = sum
            cellEmployeesSkilled.Text = sum

            '   CHECK IF THE ATTENDANCE REQUIREMENT IS MET
            If sum < sk.Availability Then
                '   SET THE ICON
                cellEmployeesSkilled.Images.Image = If(sk.Active, imglWarnError.Images(0), imglWarnError.Images(1))
                ' Image 0 of imglWarnError is used for an active skill and image 1 for an inactive
                ' one. With a sum of 5 and an availability of 6, the active skill gets image 0.
                cellEmployeesSkilled.ImageAlignment = eCellPartAlignment.NearCenter
            End If

            newNode.Cells.Add(cellEmployeesSkilled)
        End If


        ' Assigning the value after the handler is attached raises ValueChanged whenever
        ' Availability differs from the spinner's start value of 0. That runs
        ' HandleSkillNodeChange for this node. NumericUpDown throws for values outside its 0 to
        ' 100 range.
        CType(cellAvailability.HostedControl, NumericUpDown).Value = sk.Availability

        parentNode.Nodes.Add(newNode)
        ' The node's own ValueChanged event goes to the same change handler as the hosted
        ' controls.
        AddHandler newNode.ValueChanged, AddressOf HandleSkillNodeChange

        Return newNode
    End Function


    ''' <summary>
    ''' DropDownList makes the box accept only the two items, so SelectedIndex is always 0 for Yes
    ''' or 1 for No after the initial selection. The name is built from the skill name with its
    ''' spaces removed.
    ''' </summary>
    Private Function CreateYesNoComboBox(name As String) As Control
        Dim box As New DevComponents.DotNetBar.Controls.ComboBoxEx With {.Name = name}
        box.Items.Add(My.Resources.WORD_Yes)
        box.Items.Add(My.Resources.WORD_No)
        box.SelectedIndex = 0
        box.DropDownStyle = ComboBoxStyle.DropDownList
        Return box
    End Function

    ''' <summary>
    ''' The spinner allows whole numbers from 0 to 100 and starts at 0. Availability values are
    ''' clamped to this range by the control.
    ''' </summary>
    Private Function CreateCreateNummeric() As Control
        Dim num As New NumericUpDown() With
            {
                .Minimum = 0,
                .Maximum = 100,
                .Value = 0
            }
        Return num
    End Function

    '   SAVE START OF BUSINESS YEAR ####################################################################################
    '------------------------------------------------------------------------------------------------------------------
    Private Sub SaveStartOfBusinessYear()
        ' The zero-based selection is stored one-based, so the fourth entry of the combo is saved
        ' as 4.
        Program.UM4.SetGlobalParameter("START_OF_BUSINESS_YEAR", cboStartOfBusinessYear.SelectedIndex + 1)
    End Sub


    '   SAVE EXPIRATION DATE ###########################################################################################
    '------------------------------------------------------------------------------------------------------------------
    Private Sub SaveExpirationDate()
        '   CORRECT THE DAY OF 29-02
        If cboExpirationMonth.SelectedIndex + 1 = 2 And cboExpirationDay.SelectedIndex + 1 = 29 Then
            ' A 29 February expiry is moved back one day before saving. Month index 1 with day
            ' index 28 becomes day index 27, so "02-28" is stored and the combo shows the
            ' corrected day too.
            cboExpirationDay.SelectedIndex = cboExpirationDay.SelectedIndex - 1
        End If

        '   SAVE
        Program.UM4.SetGlobalParameter("ANNUAL_LEAVE_EXPIRATION", (cboExpirationMonth.SelectedIndex + 1).ToString("00") & "-" _
                                       & (cboExpirationDay.SelectedIndex + 1).ToString("00"))
    End Sub


    '   SAVE ALLOW HALF DAY ############################################################################################
    '------------------------------------------------------------------------------------------------------------------
    Private Sub SaveAllowHalfDay()
        ' The switch state is stored as the integer 1 for on and 0 for off.
        Dim value As Integer = 0
        '   ALLOW HALF DAYS ACTIVE? ------------------------------------------------------------
        If sbtnAllowHalfDays.Value Then
            value = 1
        End If
        '   SET THE VALUE
        value = Program.UM4.SetGlobalParameter("ALLOW_HALF_DAY_ENTRIES", value)
    End Sub


    '   SAVE WORKDAYS ##################################################################################################
    '------------------------------------------------------------------------------------------------------------------
    Private Sub SaveWorkDays()
        '   SAVE FOR ROOT UNIT
        Dim rootUnit As New AbsenceOrganisationalUnit With {.ID = 0,
                                                            .WorkDays = PeriodicWorkingDay1.WorkDays}
        ' The workdays from the PeriodicWorkingDay1 editor are saved for the unit with ID 0, which
        ' is treated here as the root unit. The object is built only to carry these two values.
        Program.UM4.SetOrgUnitWorkDays(rootUnit)
    End Sub

    ''' <summary>
    ''' Writes every setting on the panel in a fixed sequence: organisation name, business year,
    ''' overtime deductions, annual leave, expiry date, half days, workdays, other settings, skills
    ''' and attributes. After that it persists the pop-up state and closes the panel.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        '   SET ORGNAME ----------------------------------------------------------------------------------------------------
        SetOrgName()
        '   SAVE START OF BUSINESS YEAR
        SaveStartOfBusinessYear()
        ' The invariant culture keeps the decimal separator independent of the UI language, so 0.5
        ' is stored as "0.5" and never as "0,5".
        Program.UM4.SetGlobalParameter("OVERTIME_DEDUCTION_FULL_DAY", numEntireDay.Value.ToString(Globalization.CultureInfo.InvariantCulture))
        Program.UM4.SetGlobalParameter("OVERTIME_DEDUCTION_HALF_DAY", numOverTimeDeductionHalfDay.Value.ToString(Globalization.CultureInfo.InvariantCulture))
        Program.UM4.SetGlobalParameter("ANNUAL_LEAVE", numAnnualLeave.Value.ToString(Globalization.CultureInfo.InvariantCulture))
        '   SAVE ANNUAL LEAVE EXPIRATION
        SaveExpirationDate()
        SaveAllowHalfDay()
        SaveWorkDays()
        SaveSettings()
        SaveSkills()
        SaveAttributes()

        ' Saving also counts as closing the panel, so Opened reports False afterwards, just as it
        ' does after CloseThis.
        _openedvalue = False
        My.Settings.UM4_UI_PopUp_GlobalSettings = _poppedupvalue
        My.Settings.Save()

        '   TRIGGER ONCLOSE EVENT
        If _poppedupvalue Then
            ' A popped-up panel lives in its own form, which is closed directly. A docked panel
            ' instead tells its host through OnClose, where the third argument is True (CloseThis
            ' passes False).
            FindForm.Close()
        Else
            RaiseEvent OnClose(False, _poppedupvalue, True)

            '   IF UNIT BEEN RENAMED -> RAISE EVENT
            If _rootUnitRenamed Then
                ' RootUnitRenamed is raised only on the docked path and only after txtOrgName has
                ' changed since the flag was last cleared.
                RaiseEvent RootUnitRenamed()
            End If
        End If
    End Sub

    Private Sub btnAddAttribute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAttribute.Click

        ' A new attribute can be added either when the "nCustom" root itself is selected or when
        ' one of its children is selected. In both cases the node goes under "nCustom".
        If tvGSUserFieldsInformations.SelectedNodes.Count > 0 Then
            If tvGSUserFieldsInformations.SelectedNode.Parent Is Nothing Then
                If tvGSUserFieldsInformations.SelectedNode.Name = "nCustom" Then
                    ' ID 0 and the placeholder name mark the attribute as not yet stored. It is
                    ' saved only in tvGSUserFieldsInformations_AfterCellEditComplete, once it has
                    ' been renamed to something else.
                    Dim newAttribute As New UserAttribute(0, My.Resources.WORD_NewAttribute, My.Resources.WORD_NewAttribute, String.Empty)
                    tvGSUserFieldsInformations.SelectedNode = AddAttributeNode(tvGSUserFieldsInformations.SelectedNode, newAttribute)
                    tvGSUserFieldsInformations.Focus()
                    tvGSUserFieldsInformations.SelectedNode.BeginEdit()
                    ' Adding stays disabled while the new node is being renamed. The next
                    ' selection change re-enables it.
                    btnAddAttribute.Enabled = False
                End If
            ElseIf Not tvGSUserFieldsInformations.SelectedNode.Parent Is Nothing Then
                If tvGSUserFieldsInformations.SelectedNode.Parent.Name = "nCustom" Then
                    Dim newAttribute As New UserAttribute(0, My.Resources.WORD_NewAttribute, My.Resources.WORD_NewAttribute, String.Empty)
                    tvGSUserFieldsInformations.SelectedNode = AddAttributeNode(tvGSUserFieldsInformations.SelectedNode.Parent, newAttribute)
                    tvGSUserFieldsInformations.Focus()
                    tvGSUserFieldsInformations.SelectedNode.BeginEdit()
                    btnAddAttribute.Enabled = False
                End If
            End If
        End If

    End Sub

    Private Sub btnRemoveAttribute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveAttribute.Click
        ' The Tag is checked for an exact UserAttribute type, so only attribute nodes are removed.
        ' A root node with a Nothing Tag would fail at GetType.
        If Not tvGSUserFieldsInformations.SelectedNode Is Nothing AndAlso tvGSUserFieldsInformations.SelectedNode.Tag.GetType() Is GetType(UserAttribute) Then
            Dim at As UserAttribute = CType(tvGSUserFieldsInformations.SelectedNode.Tag, UserAttribute)
            If Program.UM4.DeleteCustomAttribute(at) Then
                ' The tree is rebuilt from stored data after a successful delete, and the
                ' selection moves to the top-level "nCustom" node. Find with False searches only
                ' the first level.
                LoadAttributes()
                tvGSUserFieldsInformations.SelectedNode = tvGSUserFieldsInformations.Nodes.Find("nCustom", False)(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both the "nInternal" root and its children allow no editing. Any other root allows only
    ''' adding, and children of any other root allow adding and removing.
    ''' </summary>
    Private Sub tvGSUserFieldsInformations_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvGSUserFieldsInformations.SelectionChanged

        If tvGSUserFieldsInformations.SelectedNodes.Count > 0 Then
            If tvGSUserFieldsInformations.SelectedNode.Parent Is Nothing Then
                If tvGSUserFieldsInformations.SelectedNode.Name = "nInternal" Then
                    btnAddAttribute.Enabled = False
                    btnRemoveAttribute.Enabled = False
                Else
                    btnAddAttribute.Enabled = True
                    btnRemoveAttribute.Enabled = False
                End If
            End If

            If Not tvGSUserFieldsInformations.SelectedNode.Parent Is Nothing Then
                If tvGSUserFieldsInformations.SelectedNode.Parent.Name = "nInternal" Then
                    btnAddAttribute.Enabled = False
                    btnRemoveAttribute.Enabled = False
                Else
                    btnAddAttribute.Enabled = True
                    btnRemoveAttribute.Enabled = True
                End If
            End If

        Else
            btnAddAttribute.Enabled = False
            btnRemoveAttribute.Enabled = False
        End If
    End Sub

    Private Sub tvSkillCheck_AfterNodeDrop(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeDragDropEventArgs) Handles tvSkillCheck.AfterNodeDrop

        '   CHECK IF SKILL WAS CHANGED AND ADD TO CORRESPONDING COLLECTION
        If Not _changedSkills.Exists(Function(s As Skill) s Is DirectCast(e.Node.DataKey, Skill)) Then
            _changedSkills.Add(DirectCast(e.Node.DataKey, Skill))
        End If

    End Sub

    Private Sub tvSkillCheck_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSkillCheck.SelectionChanged
        If tvSkillCheck.SelectedNodes.Count > 0 Then
            ' The "nNoCategory" category node cannot be removed. Every other selected node enables
            ' the remove button.
            If TypeOf tvSkillCheck.SelectedNodes(0).Tag Is SkillCategory AndAlso tvSkillCheck.SelectedNodes(0).Name = "nNoCategory" Then
                btnRemoveSkill.Enabled = False
            Else
                btnRemoveSkill.Enabled = True
            End If
        Else
            btnRemoveSkill.Enabled = False
        End If
    End Sub

    Private Sub tvGSUserFieldsInformations_AfterCellEditComplete(ByVal sender As Object, ByVal e As DevComponents.AdvTree.CellEditEventArgs) Handles tvGSUserFieldsInformations.AfterCellEditComplete
        ' Only cells whose Tag is exactly a UserAttribute are handled, which are the attribute
        ' name cells.
        If e.Cell.Tag.GetType() Is GetType(UserAttribute) Then
            Dim ua As UserAttribute = CType(e.Cell.Tag, UserAttribute)

            ' Only a still-unsaved attribute, recognised by its placeholder name, is stored here,
            ' and only when the new text is non-empty and different from the placeholder. Renames
            ' of existing attributes are not handled in this method.
            If ua.Name = My.Resources.WORD_NewAttribute AndAlso Not e.NewText = My.Resources.WORD_NewAttribute AndAlso Not e.NewText.Trim() = String.Empty Then
                ua.Name = e.NewText
                ua.Label = e.NewText
                ua.Locked = False

                If Program.UM4.SetCustomAttribute(ua) Then
                    LoadAttributes()
                End If
                '   SET SELECTED NODE
                Dim nodeTemp As Node = tvGSUserFieldsInformations.Nodes.Find("nCustom", False)(0).Nodes.Find(ua.Name.Replace(" ", ""), False)(0)
                tvGSUserFieldsInformations.SelectedNode = nodeTemp
                tvGSUserFieldsInformations.Focus()
            End If
        End If

    End Sub

    Private Sub tvSkillCheck_AfterCellEditComplete(ByVal sender As Object, ByVal e As CellEditEventArgs) Handles tvSkillCheck.AfterCellEditComplete
        ' Cell tags carry the Skill or SkillCategory object, so the edited row is found through
        ' its DataKey. The edit then only queues the object, and SaveSkills writes it later.
        Dim editedNode As Node = tvSkillCheck.FindNodeByDataKey(e.Cell.Tag)
        If TypeOf editedNode.DataKey Is Skill Then
            '   TREAT AN EDIT AS A CHANGE
            If Not _changedSkills.Contains(CType(editedNode.DataKey, Skill)) Then
                _changedSkills.Add(CType(editedNode.DataKey, Skill))
            End If
        ElseIf TypeOf editedNode.DataKey Is SkillCategory Then
            If Not _changedSkillCategories.Contains(CType(editedNode.DataKey, SkillCategory)) Then
                _changedSkillCategories.Add(CType(editedNode.DataKey, SkillCategory))
            End If
        End If
    End Sub

    Private Sub btnAddSkill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddSkill.Click
        ' Each new skill takes the current _minSkillID, and the counter is lowered so the next new
        ' skill gets a different ID. If the counter is n, this skill gets n and the next one gets
        ' n-1.
        Dim sk As New Skill() With {.Name = My.Resources.WORD_NewSkill, .ID = _minSkillID}
        _minSkillID -= 1

        ' The parent is chosen in this order: the selected category, then the category of the
        ' selected skill, then the top-level "nNoCategory" node. In the last case sk.Category is
        ' left unset.
        Dim parentNode As Node
        If Not tvSkillCheck.SelectedNode Is Nothing AndAlso TypeOf tvSkillCheck.SelectedNode.Tag Is SkillCategory Then
            sk.Category = CType(tvSkillCheck.SelectedNode.Tag, SkillCategory)
            parentNode = tvSkillCheck.SelectedNode
        ElseIf Not tvSkillCheck.SelectedNode Is Nothing AndAlso Not tvSkillCheck.SelectedNode.Parent Is Nothing AndAlso TypeOf tvSkillCheck.SelectedNode.Parent.Tag Is SkillCategory Then
            sk.Category = CType(tvSkillCheck.SelectedNode.Parent.Tag, SkillCategory)
            parentNode = tvSkillCheck.SelectedNode.Parent
        Else
            parentNode = tvSkillCheck.Nodes.Find("nNoCategory", False)(0)
        End If

        tvSkillCheck.SelectedNode = AddSkillNode(parentNode, sk)
        tvSkillCheck.Focus()
        ' The new row is selected and opened for editing so the placeholder name can be replaced
        ' at once.
        tvSkillCheck.SelectedNode.BeginEdit()
    End Sub

    Private Sub btnAddCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddCategory.Click
        ' Categories get IDs from their own decreasing counter, in the same way as
        ' btnAddSkill_Click does for skills.
        Dim sc As New SkillCategory() With {.ID = _minSkillCategoryID}
        _minSkillCategoryID -= 1
        sc.Name = My.Resources.WORD_NewCategory

        tvSkillCheck.SelectedNode = AddCategory(sc)
        tvSkillCheck.Focus()
        tvSkillCheck.SelectedNode.BeginEdit()
    End Sub

    Private Sub btnRemoveSkill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveSkill.Click
        If tvSkillCheck.SelectedNodes.Count > 0 Then
            If TypeOf tvSkillCheck.SelectedNode.Tag Is Skill Then
                Dim sk As Skill = CType(tvSkillCheck.SelectedNode.Tag, Skill)
                ' The skill is taken out of the changed list so that it is only recorded as
                ' deleted and not also updated on save.
                _changedSkills.Remove(sk)
                _deletedSkills.Add(sk)
                tvSkillCheck.SelectedNode.Remove()
            ElseIf TypeOf tvSkillCheck.SelectedNode.Tag Is SkillCategory Then
                ' Removing a category takes all of its skills and nested categories with it.
                DeleteCatRecursively(tvSkillCheck.SelectedNode)
            End If
        End If
    End Sub

    Private Sub DeleteCatRecursively(ByVal catNode As Node)


        ' ToArray takes a snapshot of the children because childNode.Remove changes catNode.Nodes
        ' while the loop runs. Any child that is not a Skill is treated as a category and handled
        ' recursively.
        For Each childNode As Node In catNode.Nodes.Cast(Of Node)().ToArray()
            If TypeOf childNode.Tag Is Skill Then
                _changedSkills.Remove(DirectCast(childNode.Tag, Skill))
                _deletedSkills.Add(DirectCast(childNode.Tag, Skill))
                childNode.Remove()

            Else
                DeleteCatRecursively(childNode)
            End If
        Next

        ' The category itself is recorded and removed only after all of its children, so the
        ' deleted lists contain the children before their parent.
        _changedSkillCategories.Remove(CType(catNode.Tag, SkillCategory))
        _deletedSkillCategories.Add(CType(catNode.Tag, SkillCategory))
        catNode.Remove()

    End Sub

    '   BTN LOCK YEAR  CLICK  #########################################################################################
    '------------------------------------------------------------------------------------------------------
    ' 
    ' Days in the year are locked and users can no longer edit that year
    ' 
    ' 1. Test if a year is selected 
    ' 2. If so set the year as locked
    ' 3. Reset the year combobox
    ' 4. Refill the combobox for locked and unlocked years
    Private Sub btnGSLockYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGSLockYear.Click

        '   TEST IF A YEAR WAS CHOSEN
        If Not cboGSLockYear.SelectedItem Is Nothing Then
            ' The combo items are converted with CInt, so each item must be a year number.
            Program.UM4.SetYearLock(CInt(cboGSLockYear.SelectedItem), True)
            cboGSLockYear.Text = ""

            ' Both lists are refilled so the year leaves the unlocked list and shows up in the
            ' locked list.
            FillUnlockedYears()
            FillLockedYears()
        End If

    End Sub

    '   BTN GS REMOVE LOCK YEAR  CLICK  ###################################################################################
    '------------------------------------------------------------------------------------------------------
    ' 
    ' Days in a year can be unlocked. Users will be able to edit days in that year again
    ' 
    ' 1. Test if a year is selected 
    ' 2. If so set the year as unlocked
    ' 3. Reset the year combobox
    ' 4. Refill the combobox for locked and unlocked years

    Private Sub btnGSRemoveLockYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGSRemoveLockYear.Click

        '   TEST IF A YEAR WAS CHOSEN
        If Not cboGSRemoveLockYear.SelectedItem Is Nothing Then
            ' This is the reverse of btnGSLockYear_Click: the year is unlocked, and refilling both
            ' combos moves it back into the unlocked list.
            Program.UM4.SetYearLock(CInt(cboGSRemoveLockYear.SelectedItem), False)
            cboGSRemoveLockYear.Text = ""

            FillUnlockedYears()
            FillLockedYears()
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving anything. The pop-up state is still persisted, and OnClose gets False
    ''' as its third argument, which tells it apart from the save path.
    ''' </summary>
    Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis
        _openedvalue = False
        My.Settings.UM4_UI_PopUp_GlobalSettings = _poppedupvalue
        My.Settings.Save()
        RaiseEvent OnClose(False, _poppedupvalue, False)
    End Sub

    ''' <summary>
    ''' Reflects the last value toggled by btnPopUpIn_Click or btnPopUpOut_Click.
    ''' </summary>
    Public ReadOnly Property PoppedUp As Boolean Implements IPopUpAblePanel.PoppedUp
        Get
            Return _poppedupvalue
        End Get
    End Property

    Public Property Opened As Boolean Implements IPopUpAblePanel.Opened
        Get
            Return _openedvalue
        End Get
        Set(value As Boolean)
            _openedvalue = value
        End Set
    End Property

    Private Sub btnPopUpIn_Click(sender As Object, e As EventArgs) Handles btnPopUpIn.Click
        ' Toggles the pop-up state and persists it right away, so the next opening uses the same
        ' mode.
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_GlobalSettings = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = True
        ' The floating form is closed before PanelPopIn is raised, which detaches the panel from
        ' that form so the handler can dock it again.
        FindForm().Close()
        RaiseEvent PanelPopIn(Me)
    End Sub

    ''' <summary>
    ''' This is the counterpart of btnPopUpIn_Click. The state is toggled and persisted, but no form
    ''' is closed here, and PanelPopOut leaves it to the handler to host the panel.
    ''' </summary>
    Private Sub btnPopUpOut_Click(sender As Object, e As EventArgs) Handles btnPopUpOut.Click
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_GlobalSettings = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False
        RaiseEvent PanelPopOut(Me)
    End Sub

    Private Sub btnExchangeLogin_Click(sender As Object, e As EventArgs) Handles btnExchangeLogin.Click
        Using loginForm As New FormExchangeLoginData()
            loginForm.ShowDialog()
        End Using
    End Sub

    Private Sub btnApplyDefaultsToUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyDefaultsToUsers.Click
        If MessageBox.Show("THIS WILL KILL KITTENS", "Urlaubsmanager 4", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor

            ' After confirmation, every user returned by GetUserListLight for a new
            ' OrganisationalUnit gets the panel's current defaults. Values on the panel that have
            ' not been saved are applied as well.
            Dim users As List(Of AbsenceUser) = Program.UM4.GetUserListLight(New OrganisationalUnit(), 1, False)
            For Each usr As AbsenceUser In users
                Program.UM4.SetAnnualLeave(usr, 0, numAnnualLeave.Value, False)
                ' The expiry is stored as a date in the year 1900, and the day is clamped to that
                ' month's length. February with day index 29 gives Math.Min(30, 28) = 28, because
                ' 1900 has no 29 February.
                Program.UM4.SetAnnualLeaveExpiration(usr, 0, New Date(1900, cboExpirationMonth.SelectedIndex + 1, Math.Min(cboExpirationDay.SelectedIndex + 1, Date.DaysInMonth(1900, cboExpirationMonth.SelectedIndex + 1))))
                ' The holiday list is taken from the Tag of the selected combo item.
                Program.UM4.SetUserHolidayList(usr, cboHolidayList.SelectedItem.Tag)
                usr.WorkDays = PeriodicWorkingDay1.WorkDays
                Program.UM4.SetUserWorkDays(usr)
            Next

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the warning icon first, then queues the skill by reference identity so it is
    ''' saved once however often it changes.
    ''' </summary>
    Private Sub HandleSkillNodeChange(sender As skillValueNode)
        RecalculateAttendanceRequirement(sender)
        If Not _changedSkills.Exists(Function(sk As Skill) sk Is DirectCast(sender.DataKey, Skill)) Then
            _changedSkills.Add(DirectCast(sender.DataKey, Skill))
        End If
    End Sub

    Private Sub RecalculateAttendanceRequirement(rNode As skillValueNode)

        If Program.UM4.EnabledModules.Contains("QUALIFICATION") Then
            '   RECALC ATTENDANCE & REQ

            Dim active As Boolean = CType(CType(rNode.Cells(1).HostedControl, DevComponents.DotNetBar.Controls.ComboBoxEx), ComboBox).SelectedIndex = 0
            Dim value As Integer = Convert.ToInt32(CType(rNode.Cells(2).HostedControl, NumericUpDown).Value)
            Dim rec As Cell = rNode.Cells(3)


            ' The warning is shown while the skilled count in the Tag is below the required value.
            ' With a count of 4, a value of 5 shows the icon and a value of 4 clears it.
            If DirectCast(rec.Tag, Integer) < value Then
                rec.Images.Image = If(active, imglWarnError.Images(0), imglWarnError.Images(1))
            Else
                rec.Images.Image = Nothing
            End If


            ' Invalidate repaints the row so the changed icon becomes visible.
            rNode.Invalidate()


        End If
    End Sub

    Private Sub btnGSSelectPicture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGSSelectPicture.Click
        Dim dialog As New OpenFileDialog()
        dialog.Filter = "*.jpg, *.png, *.bmp|*.jpg;*.png;*.bmp"
        dialog.RestoreDirectory = True
        If dialog.ShowDialog() = DialogResult.OK Then
            ' Only the chosen file path is stored as a global parameter. The image itself is not
            ' copied.
            Program.UM4.SetGlobalParameter("PICTURE_COMMON_PATH", dialog.FileName)
        End If
    End Sub

    Private Sub txtOrgName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtOrgName.TextChanged
        ' Any change to the text, whether typed or set in code, marks the root unit as renamed for
        ' btnSave_Click.
        _rootUnitRenamed = True
    End Sub

    Private Sub btnRecalculateCalculations_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecalculateCalculations.Click
        ' The recalculation form runs modally and is disposed once it has been closed.
        Dim recalcForm As New FormRecalculate()
        recalcForm.ShowDialog()
        recalcForm.Dispose()

    End Sub

End Class
