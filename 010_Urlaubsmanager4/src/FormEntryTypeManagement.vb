' Edits an existing calendar entry type or creates a new one in a dialog. Load fills the controls
' from EntryType, or sets defaults when it is Nothing. The class checkboxes then decide whether
' the entry counts as presence or absence and whether the calculation group shows. Save builds a
' fresh CalendarEntryType from the controls and copies the ID when editing. It then hands the
' object to Program.UM4.SetCalendarEntryType, raises TypeSaved with the returned integer and
' closes. EntryType must be assigned before the form loads.
Imports EvroLor
Imports EvroLor.Utils
Imports Evrolor.Common

Public Class FormEntryTypeManagement

    ''' <summary>
    ''' Carries the integer returned by SetCalendarEntryType, not the ID of EntryType.
    ''' </summary>
    Public Event TypeSaved(ByVal editedID As Integer)

    ''' <summary>
    ''' Nothing means a new type is being created. Load reads it, so set it before showing the form.
    ''' Save never writes into it and builds a separate object instead.
    ''' </summary>
    Public Property EntryType() As CalendarEntryType

#Region "Form Events"
    ''' <summary>
    ''' One handler serves every class checkbox and reads the current state of all of them, so it
    ''' gives the same result whichever box fired it. Lock and overtime-add force presence (True).
    ''' Sick, overtime-sub and ZE days force absence (False). Leavesub forces absence and always
    ''' shows the calculation group.
    ''' </summary>
    Private Sub chkClassUserDef_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClassModify.CheckedChanged, chkClassLeavesub.CheckedChanged, chkClassFlexi.CheckedChanged, chkClassSick.CheckedChanged, chkClassLock.CheckedChanged, chkClassOvertimeSub.CheckedChanged, chkClassOvertimeAdd.CheckedChanged, chkClassZEDays.CheckedChanged, chkClassUserDef.CheckedChanged
        gpCalculation.Visible = chkClassModify.Checked OrElse Program.FullTypeEditorEnabled

        If chkClassLock.Checked OrElse chkClassOvertimeAdd.Checked Then
            swAbsPresence.Enabled = Program.FullTypeEditorEnabled
            swAbsPresence.Value = True
        ElseIf chkClassSick.Checked OrElse chkClassOvertimeSub.Checked OrElse chkClassZEDays.Checked Then
            swAbsPresence.Enabled = Program.FullTypeEditorEnabled
            swAbsPresence.Value = False
        ElseIf chkClassLeavesub.Checked Then
            gpCalculation.Visible = True
            swAbsPresence.Enabled = Program.FullTypeEditorEnabled
            swAbsPresence.Value = False
        Else
            ' No fixed class, so the switch is free for new types. For existing types it stays
            ' locked unless the full type editor is enabled.
            swAbsPresence.Enabled = EntryType Is Nothing OrElse Program.FullTypeEditorEnabled
        End If
    End Sub

    ''' <summary>
    ''' Acts only when this box becomes checked; unchecking leaves chkUnrestrictALTA as it is.
    ''' </summary>
    Private Sub chkUnrestrict_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnrestrict.CheckedChanged
        If chkUnrestrict.Checked Then
            chkUnrestrictALTA.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only on checking, mirroring chkUnrestrict_CheckedChanged.
    ''' </summary>
    Private Sub chkRestrict_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRestrict.CheckedChanged
        If chkRestrict.Checked Then
            chkUnrestrictALTA.Enabled = True
        End If
    End Sub

    Private Sub chkHasApplication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHasApplication.CheckedChanged
        chkMultiApproval.Enabled = chkHasApplication.Checked
    End Sub

    ''' <summary>
    ''' True means presence and shows "Plus". This matches Save, where IsAbsence = Not
    ''' swAbsPresence.Value.
    ''' </summary>
    Private Sub swAbsPresence_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swAbsPresence.ValueChanged
        lblModiSign.Text = If(swAbsPresence.Value, "Plus", "Minus")
    End Sub

    Private Sub colorText_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles colorText.SelectedColorChanged, colorBackground.SelectedColorChanged
        lblColorPreview.ForeColor = colorText.SelectedColor
        lblColorPreview.BackColor = colorBackground.SelectedColor
    End Sub

    Private Sub FormEntryTypeManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the string "1" turns the overtime module on. That enables both overtime classes and
        ' disables ZE days, so only one of these class families can be picked.
        Dim overtime As Boolean = Program.UM4.GetGlobalParameter("OVERTIME_MODULE") = "1"
        chkClassOvertimeAdd.Enabled = overtime
        chkClassOvertimeSub.Enabled = overtime

        chkClassZEDays.Enabled = Not overtime

        ' Defaults for a new type; the else branch below overwrites them from the stored ARGB
        ' values.
        colorText.SelectedColor = Color.Black
        colorBackground.SelectedColor = Color.White

        ' Without a saved type there is nothing to attach custom fields to. Index 1 is the one
        ' Save maps to "WARNING".
        If EntryType Is Nothing Then
            btnEditCustomFields.Enabled = False
            cboCollisionDetection.SelectedIndex = 1
        Else
            gpClasses.Enabled = Program.FullTypeEditorEnabled
            swAbsPresence.Enabled = Program.FullTypeEditorEnabled

            Select Case EntryType.CalClass
                Case "LEAVESUB_ABSENCE"
                    chkClassLeavesub.Checked = True
                Case "SICKNESS"
                    chkClassSick.Checked = True
                Case "VACATION_LOCK"
                    chkClassLock.Checked = True
                Case "LEAVEMOD_PRESENCE"
                    chkClassModify.Checked = True
                Case "FLEXI_CAPTION"
                    chkClassFlexi.Checked = True
                Case "OVERTIME_MADE"
                    chkClassOvertimeAdd.Checked = True
                Case "OVERTIME_TAKEN"
                    chkClassOvertimeSub.Checked = True
                Case "ZE_MOD_ABSENCE_DAYS"
                    chkClassZEDays.Checked = True
                Case "ZE_MOD_ABSENCE_TIME"
                    MessageBox.Show("Fehler! Nicht erlaubt!")
                    Me.Close()
            End Select


            swAbsPresence.Value = Not EntryType.IsAbsence
            ' Only custom types can be renamed.
            txtTypeName.Enabled = EntryType.IsCustom
            txtTypeName.Text = EntryType.AbsName
            txtAbbreviation.Text = EntryType.ShortName

            ' ARGB integers; they round-trip with ToArgb in btnSave_Click.
            colorText.SelectedColor = Color.FromArgb(EntryType.ForeColor)
            colorBackground.SelectedColor = Color.FromArgb(EntryType.BackColor)

            chkHasPlan.Checked = EntryType.PlanMode
            chkMultiApproval.Checked = EntryType.MultipleApproval
            chkTAFullAccess.Checked = EntryType.FullAssistantRights
            chkRequireApproval.Checked = EntryType.ApprovalRequired
            ' An unknown value leaves the combo box selection unchanged.
            Select Case EntryType.CollisionTypeX
                Case "OFF"
                    cboCollisionDetection.SelectedItem = cbiOff
                Case "WARNING"
                    cboCollisionDetection.SelectedItem = cbiWarning
                Case "CRITICAL"
                    cboCollisionDetection.SelectedItem = cbiCritical
            End Select

            ' Visible maps to chkUnrestrict and not Visible to chkRestrict. Save reads it back
            ' only from chkUnrestrict.
            If EntryType.Visible Then
                chkUnrestrict.Checked = True
            Else
                chkRestrict.Checked = True
            End If

            sbEWSCalendar.Value = EntryType.DoExchangeEntry
            sbEWSOutOutOffice.Value = EntryType.OutOfOfficeMail
            sbSendMail.Value = EntryType.SendEmail

            numDaysEachDay.Value = EntryType.DayValue
            Select Case EntryType.DayTypeX
                Case "EVERY_DAY"
                    rbtnEveryDay.Checked = True
                Case "FREE_DAY"
                    rbtnEveryFreeDay.Checked = True
                Case "WORK_DAY"
                    rbtnEveryWorkDay.Checked = True
            End Select

            If EntryType.IgnoreVisibleALTA Then
                chkVisibleForAll.Checked = True
            Else
                chkVisibleForAll.Checked = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' A new object is filled from the controls, so fields the form does not show keep their
    ''' defaults.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sparam As New CalendarEntryType

        sparam.AbsName = txtTypeName.Text
        sparam.ShortName = txtAbbreviation.Text

        ' The first checked box in this order wins. If none is checked, CalClass keeps its default
        ' value.
        If chkClassUserDef.Checked Then
            sparam.CalClass = "USER_DEFINED"
        ElseIf chkClassLeavesub.Checked Then
            sparam.CalClass = "LEAVESUB_ABSENCE"
        ElseIf chkClassModify.Checked Then
            sparam.CalClass = "LEAVEMOD_PRESENCE"
        ElseIf chkClassFlexi.Checked Then
            sparam.CalClass = "FLEXI_CAPTION"
        ElseIf chkClassOvertimeAdd.Checked Then
            sparam.CalClass = "OVERTIME_MADE"
        ElseIf chkClassOvertimeSub.Checked Then
            sparam.CalClass = "OVERTIME_TAKEN"
        ElseIf chkClassSick.Checked Then
            sparam.CalClass = "SICKNESS"
        ElseIf chkClassLock.Checked Then
            sparam.CalClass = "VACATION_LOCK"
        ElseIf chkClassZEDays.Checked Then
            sparam.CalClass = "ZE_MOD_ABSENCE_DAYS"
        End If

        sparam.IsAbsence = Not swAbsPresence.Value
        sparam.Visible = chkUnrestrict.Checked
        sparam.PlanMode = chkHasPlan.Checked
        sparam.MultipleApproval = chkMultiApproval.Checked
        sparam.FullAssistantRights = chkTAFullAccess.Checked
        sparam.ApprovalRequired = chkRequireApproval.Checked

        ' The indices 0, 1 and 2 must match the item order of the combo box and the cbi items used
        ' in Load. Any other index leaves CollisionTypeX at its default.
        If cboCollisionDetection.SelectedIndex = 0 Then
            sparam.CollisionTypeX = "OFF"
        ElseIf cboCollisionDetection.SelectedIndex = 1 Then
            sparam.CollisionTypeX = "WARNING"
        ElseIf cboCollisionDetection.SelectedIndex = 2 Then
            sparam.CollisionTypeX = "CRITICAL"
        End If

        sparam.ForeColor = colorText.SelectedColor.ToArgb
        sparam.BackColor = colorBackground.SelectedColor.ToArgb
        sparam.DoExchangeEntry = sbEWSCalendar.Value
        sparam.OutOfOfficeMail = sbEWSOutOutOffice.Value
        sparam.SendEmail = sbSendMail.Value

        ' numDaysEachDay.Value is a Decimal and is converted implicitly to the type of DayValue.
        sparam.DayValue = numDaysEachDay.Value
        If rbtnEveryDay.Checked Then
            sparam.DayTypeX = "EVERY_DAY"
        ElseIf rbtnEveryFreeDay.Checked Then
            sparam.DayTypeX = "FREE_DAY"
        ElseIf rbtnEveryWorkDay.Checked Then
            sparam.DayTypeX = "WORK_DAY"
        End If

        If chkVisibleForAll.Checked Then
            sparam.IgnoreVisibleALTA = True
        Else
            sparam.IgnoreVisibleALTA = False
        End If

        ' Copying the ID makes the call update the edited type. For a new type the ID keeps its
        ' default value.
        If EntryType IsNot Nothing Then
            sparam.ID = EntryType.ID
        End If

        ' The returned integer goes to TypeSaved listeners unchanged.
        Dim result As Integer = Program.UM4.SetCalendarEntryType(sparam)

        RaiseEvent TypeSaved(result)

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reachable only for existing types, because Load disables this button when EntryType is
    ''' Nothing. The dialog is disposed after ShowDialog returns.
    ''' </summary>
    Private Sub btnEditCustomFields_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCustomFields.Click
        Dim dlg As New FormCustomFields
        dlg.CalType = Me.EntryType
        dlg.ShowTypeProperties = False
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

#End Region

End Class
