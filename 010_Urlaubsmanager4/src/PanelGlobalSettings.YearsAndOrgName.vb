' Settings panel code that reads and writes organisation-wide parameters through UM4. On the first
' Load it fills the combo boxes, copies stored global parameters into the numeric fields, work
' days and switches, and restores the pop-up button state from user settings. FillHolidayList,
' FillUnlockedYears and FillLockedYears rebuild their combo boxes from UM4 data. LoadOrgName and
' SetOrgName move the organisation name between UM4 and the text box. SaveSettings later writes
' every switch, check box and text field back as a named global parameter: mostly 1/0, some as
' "ERROR"/"WARNING", and one numeric limit scaled by 60.
Imports EvroLor.Utils

Partial Public Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl

#Region "Variables & Types"

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to these controls' events; SaveSettings
    ''' reads each one's Value or Checked state.
    ''' </summary>
    Private WithEvents sbtnNotifyAllALs As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnExceedingRemainingLeaveAction As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnCollidesWithDeputyEntryAction As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnAbsenceExclusions As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnOutsideOfEmploymentDates As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnEntryRequestConfirmations As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnDisplayAnniversaries As DevComponents.DotNetBar.Controls.SwitchButton
    ''' <summary>
    ''' The three picture check boxes are saved as three separate flags, PICTURE_DO_NOT_SHOW,
    ''' PICTURE_SHOW_USER_DEFINED and PICTURE_SHOW_COMMON, each set to 1 when checked and 0
    ''' otherwise.
    ''' </summary>
    Private WithEvents rcbGSNoPicture As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents rcbGSUserPicture As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents rcbGSCommonPicture As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents sbtnRequireAbsentApproval As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnMaxOvertimeAction As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnNetworkUpdate As DevComponents.DotNetBar.Controls.SwitchButton
    ''' <summary>
    ''' Both text boxes are saved verbatim as UM_NETWORK_UPDATE_PATH and UM_NETWORK_UPDATE_PARAMETER
    ''' at the end of SaveSettings.
    ''' </summary>
    Private WithEvents txtNetworkPath As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtSetupParameter As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents sbtnShiftModule As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnDisplayAddMonthInWeb As DevComponents.DotNetBar.Controls.SwitchButton

#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds cboHolidayList and selects the entry whose DateListID matches the stored
    ''' DEFAULT_EMPLOYEE_REGION parameter, falling back to the first entry.
    ''' </summary>
    Private Sub FillHolidayList()
        ' Ermitteln der möglichen Feiertagslisten:
        Dim ho_lists As DateListCollection = UM4.GetHolidays()
        ' Each holiday list from UM4 is expanded by GetSequencialHolidayLists, and all results are
        ' collected into one flat collection for the combo box.
        Dim seq_lists = New DateListCollection
        For Each hl As Datelist In ho_lists
            seq_lists.AddRange(GetSequencialHolidayLists(hl))
        Next hl

        ' Befüllen der Ansicht:
        cboHolidayList.Items.Clear()
        ' The "no selection" entry is always added first at index 0, so the fallback below can
        ' select it. It is tagged with a new empty Datelist, so its Tag is not Nothing like every
        ' other item's.
        Dim item As New DevComponents.DotNetBar.ComboBoxItem(My.Resources.WORD_NoSelection, My.Resources.WORD_NoSelection)
        item.Tag = New Datelist()
        cboHolidayList.Items.Add(item)
        For Each hList As Datelist In seq_lists
            item = New DevComponents.DotNetBar.ComboBoxItem(hList.DateListName, hList.DateListName)
            item.Tag = hList
            cboHolidayList.Items.Add(item)
        Next hList

        ' Suchen der aktuellen Liste:
        Dim current_list As String = UM4.GetGlobalParameter("DEFAULT_EMPLOYEE_REGION")
        ' Compares each item's DateListID with the stored parameter and stops at the first match,
        ' so if two lists share an ID the earlier one in the combo box wins.
        For Each i As DevComponents.DotNetBar.ComboBoxItem In cboHolidayList.Items
            Dim l_tag As Datelist = CType(i.Tag, Datelist)
            If l_tag IsNot Nothing Then
                If l_tag.DateListID = current_list Then
                    cboHolidayList.SelectedItem = i
                    Exit For
                End If
            End If
        Next
        ' When nothing matched, for example because the stored region no longer exists, the "no
        ' selection" entry at index 0 is selected so that SelectedItem is set.
        If cboHolidayList.SelectedItem Is Nothing Then
            cboHolidayList.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Lists years that have calendar entries and are not locked; together with FillLockedYears
    ''' each year lands in exactly one of the two combo boxes.
    ''' </summary>
    Private Sub FillUnlockedYears()
        ' Clearing first keeps repeated refills, such as after a year is locked, from adding
        ' duplicate years.
        Me.cboGSLockYear.Items.Clear()
        For Each year As Integer In UM4.GetCalendarEntriesYearsList()
            If Not UM4.IsLockedYear(year) Then
                Me.cboGSLockYear.Items.Add(year)
            End If
        Next year
    End Sub

    ''' <summary>
    ''' Mirror of FillUnlockedYears: keeps only the years for which IsLockedYear returns True.
    ''' </summary>
    Private Sub FillLockedYears()
        Me.cboGSRemoveLockYear.Items.Clear()
        For Each year As Integer In UM4.GetCalendarEntriesYearsList()
            If UM4.IsLockedYear(year) Then
                Me.cboGSRemoveLockYear.Items.Add(year)
            End If
        Next year
    End Sub

    Private Sub LoadOrgName()
        Me.txtOrgName.Text = UM4.GetOrganisationName()
    End Sub

    Private Sub SetOrgName()
        ' UpdateUnits is raised only when the setter reports success, so a failed or rejected
        ' rename leaves the flag unchanged.
        If UM4.SetOrganisationName(Me.txtOrgName.Text) Then
            FormUrlaubsmanager.UpdateUnits = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Aktionen beim Laden des UserControls.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GlobalSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The fill calls run before their matching load calls, for the business year start and for
        ' the expiration month.
        If Not Me.loaded Then
            FillCboStartOfBusinessYear()
            LoadStartOfBusinessYear()
            LoadAllowHalfDay()
            FillCboExpirationMonth()
            LoadExpirationDate()

            LoadAttributes()
            LoadSkills()

            ' Übernahme der globalen Parameter in die Felder:
            Me.numEntireDay.Value = CType(UM4.GetGlobalParameter("OVERTIME_DEDUCTION_FULL_DAY"), Decimal)
            Me.numOverTimeDeductionHalfDay.Value = CType(UM4.GetGlobalParameter("OVERTIME_DEDUCTION_HALF_DAY"), Decimal)
            Me.numAnnualLeave.Value = Decimal.Parse(UM4.GetGlobalParameter("ANNUAL_LEAVE"), System.Globalization.CultureInfo.InvariantCulture)
            Me.PeriodicWorkingDay1.WorkDays = UM4.GetOrgUnitWorkDays()
            ' The add and remove buttons for attributes and skills start disabled whenever this
            ' block runs.
            Me.btnAddAttribute.Enabled = False
            Me.btnRemoveAttribute.Enabled = False
            Me.btnAddSkill.Enabled = False
            Me.btnRemoveSkill.Enabled = False

            ' Laden der Optionens:
            Me.LoadSettings()
        End If
        ' Double buffering together with painting in WM_PAINT only makes the control draw
        ' off-screen, which reduces flicker while it redraws.
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        ' loaded is set to False here, so the check above sees False again on the next Load event.
        Me.loaded = False
        ' The stored pop-up state decides which of the two buttons is visible; because one takes
        ' the value and the other its negation, exactly one of them shows.
        Me._poppedupvalue = My.Settings.UM4_UI_PopUp_GlobalSettings
        Me.btnPopUpIn.Visible = Me._poppedupvalue
        Me.btnPopUpOut.Visible = Not Me._poppedupvalue
    End Sub

    ''' <summary>
    ''' Writes every option unconditionally, one SetGlobalParameter call per setting, so each
    ''' parameter is overwritten even when unchanged. On/off switches become 1 or 0, except where
    ''' noted below.
    ''' </summary>
    Private Sub SaveSettings()
        ' Save calculation
        If sbtnCalculateLeaveRequests.Value Then
            UM4.SetGlobalParameter("CALCULATE_APPLICATIONS", 1)
        Else
            UM4.SetGlobalParameter("CALCULATE_APPLICATIONS", 0)
        End If
        ' Save rounding
        If sbtnRoundAnnualLeave.Value Then
            UM4.SetGlobalParameter("ROUND_LEAVE", 1)
        Else
            UM4.SetGlobalParameter("ROUND_LEAVE", 0)
        End If
        ' Save overtime module
        If sbtnOvertimeModule.Value Then
            UM4.SetGlobalParameter("OVERTIME_MODULE", 1)
        Else
            UM4.SetGlobalParameter("OVERTIME_MODULE", 0)
        End If
        ' Save shift model
        If sbtnShiftModule.Value Then
            UM4.SetGlobalParameter("SHIFT_MODULE", 1)
        Else
            UM4.SetGlobalParameter("SHIFT_MODULE", 0)
        End If

        ' Save manage own properties
        If Me.sbtnManagerEditOwnProperties.Value Then
            UM4.SetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS", 1)
        Else
            UM4.SetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS", 0)
        End If

        ' Save approve own activities
        If Me.sbtnManagerCanApproveOwnEntries.Value Then
            UM4.SetGlobalParameter("LEADER_MAY_APPROVE_OWN_ENTRIES", 1)
        Else
            UM4.SetGlobalParameter("LEADER_MAY_APPROVE_OWN_ENTRIES", 0)
        End If

        ' Save change unit properties
        If Me.sbtnManagerCanEditOrgUnitProperties.Value Then
            UM4.SetGlobalParameter("LEADER_MAY_CHANGE_UNIT_PROPS", 1)
        Else
            UM4.SetGlobalParameter("LEADER_MAY_CHANGE_UNIT_PROPS", 0)
        End If

        ' Save change employee properties
        If Me.sbtnManagerCanEditEmployeeProperties.Value Then
            UM4.SetGlobalParameter("LEADER_MAY_EDIT_EMP_PROPS", 1)
        Else
            UM4.SetGlobalParameter("LEADER_MAY_EDIT_EMP_PROPS", 0)
        End If

        ' Save substitute inherit user rights
        If Me.sbtnSubstituteInheritUserRights.Value Then
            UM4.SetGlobalParameter("DEPUTY_PERMISSION_INHERITANCE", 1)
        Else
            UM4.SetGlobalParameter("DEPUTY_PERMISSION_INHERITANCE", 0)
        End If

        ' Save ta can edit
        If Me.sbtnTACannEditEmployeeProperties.Value Then
            UM4.SetGlobalParameter("TA_CAN_EDIT_EMPS", 1)
        Else
            UM4.SetGlobalParameter("TA_CAN_EDIT_EMPS", 0)
        End If

        ' Save permission inheritance
        If Me.sbtnPermissionsInheritance.Value Then
            UM4.SetGlobalParameter("PERMISSION_INHERITANCE", 1)
        Else
            UM4.SetGlobalParameter("PERMISSION_INHERITANCE", 0)
        End If
        ' email-inheriance
        If Me.sbtnPermissionsInheritEmail.Value Then
            UM4.SetGlobalParameter("PERMISSION_INHERITANCE_MAIL", 1)
        Else
            UM4.SetGlobalParameter("PERMISSION_INHERITANCE_MAIL", 0)
        End If

        ' Save deputy approval
        If Me.sbtnDeputyMustApprove.Value Then
            UM4.SetGlobalParameter("DEPUTY_MUST_APPROVE", 1)
        Else
            UM4.SetGlobalParameter("DEPUTY_MUST_APPROVE", 0)
        End If

        ' Save remaining leave overrun
        If Me.sbtnOverrunReaningLeave.Value Then
            UM4.SetGlobalParameter("REMAINING_LEAVE_OVERRUN", 1)
        Else
            UM4.SetGlobalParameter("REMAINING_LEAVE_OVERRUN", 0)
        End If

        ' birthdays & anniversaries
        If Me.sbtnDisplayBirthdays.Value Then
            UM4.SetGlobalParameter("SHOW_BIRTHDAYS", 1)
            ' Birthdays are the only option also mirrored into local user settings, alongside the
            ' global SHOW_BIRTHDAYS parameter.
            My.Settings.UM4_DisplayBirthdays = True
        Else
            UM4.SetGlobalParameter("SHOW_BIRTHDAYS", 0)
            My.Settings.UM4_DisplayBirthdays = False
        End If
        If Me.sbtnDisplayAnniversaries.Value Then
            UM4.SetGlobalParameter("SHOW_JUBILEES", 1)
        Else
            UM4.SetGlobalParameter("SHOW_JUBILEES", 0)
        End If

        ' show add month in web
        If Me.sbtnDisplayAddMonthInWeb.Value Then
            UM4.SetGlobalParameter("SHOW_ADD_MONTH_WEBMODUL", 1)
        Else
            UM4.SetGlobalParameter("SHOW_ADD_MONTH_WEBMODUL", 0)
        End If

        ' Save Holidaylist:
        If Me.cboHolidayList.SelectedItem.Tag IsNot Nothing Then
            With CType(Me.cboHolidayList.SelectedItem.Tag, Datelist)
                UM4.SetGlobalParameter("DEFAULT_EMPLOYEE_REGION", .DateListID)
            End With
        Else
            UM4.SetGlobalParameter("DEFAULT_EMPLOYEE_REGION", 0)
        End If

        ' Save half days
        If Me.sbtnAllowHalfDays.Value Then
            UM4.SetGlobalParameter("ALLOW_HALF_DAY_ENTRIES", 1)
        Else
            UM4.SetGlobalParameter("ALLOW_HALF_DAY_ENTRIES", 0)
        End If

        ' Autoupdater
        If Me.sbtnAutoUpdate.Value Then
            ' Inverted mapping: the switch switched on means updates are enabled, so
            ' DISABLE_AUTOMATIC_UPDATES is stored as 0 and as 1 when the switch is off.
            UM4.SetGlobalParameter("DISABLE_AUTOMATIC_UPDATES", 0)
        Else
            UM4.SetGlobalParameter("DISABLE_AUTOMATIC_UPDATES", 1)
        End If

        ' Global Synchronization:
        If Me.sbtnSync.Value Then
            UM4.SetGlobalParameter("GLOBAL_SYNCHRONIZATION", 1)
        Else
            UM4.SetGlobalParameter("GLOBAL_SYNCHRONIZATION", 0)
        End If

        ' Notify all authorized leaders:
        If Me.sbtnNotifyAllALs.Value Then
            UM4.SetGlobalParameter("NOTIFY_ALL_ALS", 1)
        Else
            UM4.SetGlobalParameter("NOTIFY_ALL_ALS", 0)
        End If

        ' Negativen Resturlaub 
        If Me.sbtnExceedingRemainingLeaveAction.Value Then
            ' These action switches store text rather than numbers: switch on gives "ERROR",
            ' switch off gives "WARNING".
            UM4.SetGlobalParameter("REMAINING_LEAVE_EXCEEDING_ACTION", "ERROR")
        Else
            UM4.SetGlobalParameter("REMAINING_LEAVE_EXCEEDING_ACTION", "WARNING")
        End If

        ' Überschneidung mit Vertretungseinträgen:
        If Me.sbtnCollidesWithDeputyEntryAction.Value Then
            UM4.SetGlobalParameter("DEPUTY_ENTRY_COLLISION_ACTION", "ERROR")
        Else
            UM4.SetGlobalParameter("DEPUTY_ENTRY_COLLISION_ACTION", "WARNING")
        End If

        ' Ausschlusskalender:
        If Me.sbtnAbsenceExclusions.Value Then
            UM4.SetGlobalParameter("ABSENCE_EXCLUSION_ACTION", "ERROR")
        Else
            UM4.SetGlobalParameter("ABSENCE_EXCLUSION_ACTION", "WARNING")
        End If


        'Ausserhabl der Beschftigungsdauer
        If Me.sbtnOutsideOfEmploymentDates.Value Then
            UM4.SetGlobalParameter("OUTSIDE_OF_EMPLOYMENT_DATES_ACTION", "ERROR")
        Else
            UM4.SetGlobalParameter("OUTSIDE_OF_EMPLOYMENT_DATES_ACTION", "WARNING")
        End If

        ' Kappen der Überstundennegativierung:
        Dim action As String
        If Me.sbtnMaxOvertimeAction.Value Then
            action = "ERROR"
        Else
            action = "WARNING"
        End If
        UM4.SetGlobalParameter("OVERTIME_EXCEEDING_ACTION", action)
        ' The numeric value is multiplied by 60 before storing, so an entry of 2.5 is saved as
        ' 150.
        UM4.SetGlobalParameter("OVERTIME_OVERCHARGE_LIMIT", Me.numMaxOvertimeOvercharge.Value * 60)

        ' Eintragsbestätigungen:
        If Me.sbtnEntryRequestConfirmations.Value Then
            UM4.SetGlobalParameter("SEND_ENTRY_CONFIRMATION", 1)
        Else
            UM4.SetGlobalParameter("SEND_ENTRY_CONFIRMATION", 0)
        End If

        ' Require approval by absent deputy:
        UM4.SetGlobalParameter("REQUIRE_APPROVAL_BY_ABSENT", IIf(Me.sbtnRequireAbsentApproval.Value, "1", "0"))

        ' Save default picture view:
        If Me.rcbGSNoPicture.Checked Then
            UM4.SetGlobalParameter("PICTURE_DO_NOT_SHOW", 1)
        Else
            UM4.SetGlobalParameter("PICTURE_DO_NOT_SHOW", 0)
        End If
        If Me.rcbGSUserPicture.Checked Then
            UM4.SetGlobalParameter("PICTURE_SHOW_USER_DEFINED", 1)
        Else
            UM4.SetGlobalParameter("PICTURE_SHOW_USER_DEFINED", 0)
        End If
        If Me.rcbGSCommonPicture.Checked Then
            UM4.SetGlobalParameter("PICTURE_SHOW_COMMON", 1)
        Else
            UM4.SetGlobalParameter("PICTURE_SHOW_COMMON", 0)
        End If

        ' Save network update
        If Me.sbtnNetworkUpdate.Value Then
            UM4.SetGlobalParameter("UM_NETWORK_UPDATE", 1)
        Else
            UM4.SetGlobalParameter("UM_NETWORK_UPDATE", 0)
        End If
        ' Save network update path
        UM4.SetGlobalParameter("UM_NETWORK_UPDATE_PATH", Me.txtNetworkPath.Text)
        ' Save network update setup parameter
        UM4.SetGlobalParameter("UM_NETWORK_UPDATE_PARAMETER", Me.txtSetupParameter.Text)
    End Sub

End Class
