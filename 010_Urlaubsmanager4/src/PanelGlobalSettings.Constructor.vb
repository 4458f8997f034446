' Sets up the global settings panel. The constructor first resets its change-tracking state, then
' builds the designer controls and styles the two module switch buttons. It then loads
' organisation, business-year, expiry, attribute, skill, holiday and year-lock data, and copies
' three numeric global parameters into their inputs, capping each at the input's maximum. The
' loaded flag turns True only after LoadSettings has finished. A recursive helper flattens a tree
' of holiday date lists into one collection.
Imports EvroLor
Imports System.DirectoryServices
Imports System.Security.Principal

Imports Evrolor.Common

Partial Public Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    Private WithEvents lblNotifyAllALs As DevComponents.DotNetBar.LabelX
    Private WithEvents btnApplyDefaultsToUsers As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblExceedingRemainingLeaveAction As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCollidesWithDeputyEntryAction As DevComponents.DotNetBar.LabelX
    Private WithEvents btnAddCategory As DevComponents.DotNetBar.ButtonX
    Private WithEvents colCurrent As DevComponents.AdvTree.ColumnHeader
    Private WithEvents lblAbsenceExclusions As DevComponents.DotNetBar.LabelX
    Private WithEvents pnlDefaultBackdrop As DevComponents.DotNetBar.PanelEx
    Private WithEvents pnlExtendedBackdrop As DevComponents.DotNetBar.PanelEx
    Private WithEvents lblOutsideOfEmploymentDates As DevComponents.DotNetBar.LabelX
    Private WithEvents lblEntryRequestConfirmations As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAnniversaryMarkers As DevComponents.DotNetBar.LabelX
    Private WithEvents grpPicture As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnGSSelectPicture As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblRequireAbsentApproval As DevComponents.DotNetBar.LabelX
    Private WithEvents lblMaxOvertimeAction As DevComponents.DotNetBar.LabelX
    Private WithEvents btnRecalculateCalculations As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnOverwriteExpiryDates As DevComponents.DotNetBar.ButtonX
    Private WithEvents labelNetworkUpdate As DevComponents.DotNetBar.LabelX
    Private WithEvents labelVersionReleased As DevComponents.DotNetBar.LabelX
    Private WithEvents labelNetworkPath As DevComponents.DotNetBar.LabelX
    Private WithEvents labelSetupParams As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGSShiftModule As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGSOvertimeModule As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAddMonthInWeb As DevComponents.DotNetBar.LabelX

    ''' <summary>
    ''' loaded stays False for the whole construction and is set to True only as the last step,
    ''' after every loader has run.
    ''' </summary>
    Public Sub New()
        loaded = False
        init = False
        networkVersion = String.Empty
        _rootUnitRenamed = False
        _changedSkills = New List(Of EvroLor.Utils.Skill)
        _changedSkillCategories = New List(Of EvroLor.Utils.SkillCategory)
        _deletedSkills = New List(Of EvroLor.Utils.Skill)
        _deletedSkillCategories = New List(Of EvroLor.Utils.SkillCategory)
        _minSkillID = -1
        _minSkillCategoryID = -1
        _openedvalue = False

        InitializeComponent()

        ' These captions and colours are assigned after InitializeComponent, so they override
        ' anything the designer set for the two switches.
        sbtnOvertimeModule.OffText = "Zeiterfassung"
        sbtnOvertimeModule.OffBackColor = Color.Navy
        sbtnOvertimeModule.OffTextColor = Color.White
        sbtnOvertimeModule.OnText = "Urlaubsmanager"
        sbtnOvertimeModule.OnTextColor = Color.Black

        sbtnShiftModule.OffText = "Arbeitszeit"
        sbtnShiftModule.OffBackColor = Color.Navy
        sbtnShiftModule.OffTextColor = Color.White
        sbtnShiftModule.OnText = "Schicht"
        sbtnShiftModule.OnTextColor = Color.Black

        Me.grpLockYear.Enabled = True
        Me.btnGSLockYear.Enabled = True
        Me.lblGSLockYear.Enabled = True

        ' Each Fill call for a combo box comes before its matching Load call, so the item list is
        ' in place before the stored value is applied.
        LoadOrgName()
        FillCboStartOfBusinessYear()
        LoadStartOfBusinessYear()
        LoadAllowHalfDay()
        FillCboExpirationMonth()
        LoadExpirationDate()
        LoadAttributes()
        LoadSkills()
        FillHolidayList()
        FillUnlockedYears()
        FillLockedYears()

        Dim wdp As Decimal
        ' The stored text is parsed with the invariant culture, so "7.5" gives 7.5 whatever the UI
        ' culture is. Decimal.Parse throws if the parameter is missing or not numeric, and that
        ' stops construction.
        wdp = Decimal.Parse(Program.UM4.GetGlobalParameter("OVERTIME_DEDUCTION_FULL_DAY"), System.Globalization.CultureInfo.InvariantCulture)


        ' Only the upper bound is clamped. For example, a stored 12 with a Maximum of 10 shows 10.
        ' A value below Minimum makes the NumericUpDown Value setter raise
        ' ArgumentOutOfRangeException.
        If wdp > numEntireDay.Maximum Then
            numEntireDay.Value = numEntireDay.Maximum
        Else
            numEntireDay.Value = wdp
        End If

        ' This uses the same parse-and-cap rule as the full-day deduction.
        Dim hdp As Decimal = Decimal.Parse(Program.UM4.GetGlobalParameter("OVERTIME_DEDUCTION_HALF_DAY"), System.Globalization.CultureInfo.InvariantCulture)
        If hdp > numOverTimeDeductionHalfDay.Maximum Then
            numOverTimeDeductionHalfDay.Value = numOverTimeDeductionHalfDay.Maximum
        Else
            numOverTimeDeductionHalfDay.Value = hdp
        End If

        ' This uses the same parse-and-cap rule, applied to the annual leave entitlement.
        Dim als As Decimal = Decimal.Parse(Program.UM4.GetGlobalParameter("ANNUAL_LEAVE"), System.Globalization.CultureInfo.InvariantCulture)
        If als > numAnnualLeave.Maximum Then
            numAnnualLeave.Value = numAnnualLeave.Maximum
        Else
            numAnnualLeave.Value = als
        End If

        Me.PeriodicWorkingDay1.WorkDays = Program.UM4.GetOrgUnitWorkDays

        ' The column is shown only when the enabled modules include "QUALIFICATION".
        Me.colCurrent.Visible = Program.UM4.EnabledModules.Contains("QUALIFICATION")
        ' These three buttons start disabled, whatever data was loaded.
        Me.btnAddAttribute.Enabled = False
        Me.btnRemoveAttribute.Enabled = False
        Me.btnRemoveSkill.Enabled = False

        LoadSettings()


        Me.loaded = True
    End Sub

    ''' <summary>
    ''' Returns a pre-order list with the parent first, then each child's subtree in order. For A
    ''' with children B (which has child C) and D, the result is A, B, C, D. A list with no children
    ''' yields just itself.
    ''' </summary>
    Private Function GetSequencialHolidayLists(ByVal dl As EvroLor.Utils.Datelist) As EvroLor.Utils.DateListCollection
        Dim result As New EvroLor.Utils.DateListCollection
        result.Add(dl)
        For Each child As EvroLor.Utils.Datelist In dl.Children
            result.AddRange(GetSequencialHolidayLists(child))
        Next
        Return result
    End Function

End Class
