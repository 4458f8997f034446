Partial Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelGlobalSettings))
        Me.tabControlGlobalSettings = New DevComponents.DotNetBar.TabControl()
        Me.tcpExtended = New DevComponents.DotNetBar.TabControlPanel()
        Me.pnlExtendedBackdrop = New DevComponents.DotNetBar.PanelEx()
        Me.tlpGlobalSettingsExtended = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpRemoveLockForYear = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSExtendedRemovYearLock = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnGSRemoveLockYear = New DevComponents.DotNetBar.ButtonX()
        Me.lblGSRemoveLockYear = New DevComponents.DotNetBar.LabelX()
        Me.cboGSRemoveLockYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.grpLockYear = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSExtendedLockYear = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblGSLockYear = New DevComponents.DotNetBar.LabelX()
        Me.cboGSLockYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnGSLockYear = New DevComponents.DotNetBar.ButtonX()
        Me.grpOrganisationName = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblOrgName = New DevComponents.DotNetBar.LabelX()
        Me.txtOrgName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.grpAutoUpdate = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSAutoUpdate = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.labelVersionReleased = New DevComponents.DotNetBar.LabelX()
        Me.lblAutoUpdate = New DevComponents.DotNetBar.LabelX()
        Me.sbtnAutoUpdate = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.labelNetworkUpdate = New DevComponents.DotNetBar.LabelX()
        Me.sbtnNetworkUpdate = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.txtNetworkPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.labelNetworkPath = New DevComponents.DotNetBar.LabelX()
        Me.txtSetupParameter = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.labelSetupParams = New DevComponents.DotNetBar.LabelX()
        Me.sbtnVersionReleased = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.grpNotifications = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DoubleBufferedTableLayoutPanel2 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.sbtnSync = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblSync = New DevComponents.DotNetBar.LabelX()
        Me.lblNotifyAllALs = New DevComponents.DotNetBar.LabelX()
        Me.lblEntryRequestConfirmations = New DevComponents.DotNetBar.LabelX()
        Me.sbtnEntryRequestConfirmations = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnNotifyAllALs = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblRequireAbsentApproval = New DevComponents.DotNetBar.LabelX()
        Me.sbtnRequireAbsentApproval = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.grpCalculation = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSExtendedCalculation = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.sbtnRoundAnnualLeave = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnCalculateLeaveRequests = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSCalculateLeaveRequests = New DevComponents.DotNetBar.LabelX()
        Me.lblGSRoundAnnualLeave = New DevComponents.DotNetBar.LabelX()
        Me.grpView = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSExtendedView = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.sbtnDisplayAddMonthInWeb = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblAddMonthInWeb = New DevComponents.DotNetBar.LabelX()
        Me.lblGSShowBirthday = New DevComponents.DotNetBar.LabelX()
        Me.sbtnDisplayBirthdays = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnDisplayAnniversaries = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblAnniversaryMarkers = New DevComponents.DotNetBar.LabelX()
        Me.grpUserRights = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGlobalSettingsUserRights = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblGSOverrunReaningLeave = New DevComponents.DotNetBar.LabelX()
        Me.sbtnOverrunReaningLeave = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSPermissionsInheritEmail = New DevComponents.DotNetBar.LabelX()
        Me.sbtnPermissionsInheritEmail = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSPermissionsInheritance = New DevComponents.DotNetBar.LabelX()
        Me.sbtnPermissionsInheritance = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSInheritUserRights = New DevComponents.DotNetBar.LabelX()
        Me.sbtnSubstituteInheritUserRights = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSEditEmployeeProperties = New DevComponents.DotNetBar.LabelX()
        Me.sbtnManagerCanEditEmployeeProperties = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSEditOrgUnitProperties = New DevComponents.DotNetBar.LabelX()
        Me.sbtnManagerCanEditOrgUnitProperties = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSApproveOwnEntries = New DevComponents.DotNetBar.LabelX()
        Me.sbtnManagerCanApproveOwnEntries = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblManagerEditOwnProperties = New DevComponents.DotNetBar.LabelX()
        Me.sbtnManagerEditOwnProperties = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblTACanEditEmployeeProperties = New DevComponents.DotNetBar.LabelX()
        Me.sbtnTACannEditEmployeeProperties = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblDeputyMustApprove = New DevComponents.DotNetBar.LabelX()
        Me.sbtnDeputyMustApprove = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblExceedingRemainingLeaveAction = New DevComponents.DotNetBar.LabelX()
        Me.lblCollidesWithDeputyEntryAction = New DevComponents.DotNetBar.LabelX()
        Me.sbtnCollidesWithDeputyEntryAction = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnExceedingRemainingLeaveAction = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblAbsenceExclusions = New DevComponents.DotNetBar.LabelX()
        Me.sbtnAbsenceExclusions = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnOutsideOfEmploymentDates = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblOutsideOfEmploymentDates = New DevComponents.DotNetBar.LabelX()
        Me.sbtnMaxOvertimeAction = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblMaxOvertimeAction = New DevComponents.DotNetBar.LabelX()
        Me.grpbModules = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSExtendedModules = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.sbtnShiftModule = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblGSShiftModule = New DevComponents.DotNetBar.LabelX()
        Me.lblGSOvertimeModule = New DevComponents.DotNetBar.LabelX()
        Me.sbtnOvertimeModule = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.grpPicture = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DoubleBufferedTableLayoutPanel3 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.rcbGSNoPicture = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rcbGSUserPicture = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rcbGSCommonPicture = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnGSSelectPicture = New DevComponents.DotNetBar.ButtonX()
        Me.tiExtended = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpGlobalSettingsDefault = New DevComponents.DotNetBar.TabControlPanel()
        Me.pnlDefaultBackdrop = New DevComponents.DotNetBar.PanelEx()
        Me.tlpGlobalSettingsDefaults = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblStartOfBusinessYear = New DevComponents.DotNetBar.LabelX()
        Me.cboStartOfBusinessYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblHalfDaysEntries = New DevComponents.DotNetBar.LabelX()
        Me.sbtnAllowHalfDays = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblOvertimeDeductionForEntireDay = New DevComponents.DotNetBar.LabelX()
        Me.numEntireDay = New System.Windows.Forms.NumericUpDown()
        Me.lblOvertiteDeductionHalfDay = New DevComponents.DotNetBar.LabelX()
        Me.numOverTimeDeductionHalfDay = New System.Windows.Forms.NumericUpDown()
        Me.lblRegion = New DevComponents.DotNetBar.LabelX()
        Me.lblExpirationDate = New DevComponents.DotNetBar.LabelX()
        Me.flpExpirationDate = New System.Windows.Forms.FlowLayoutPanel()
        Me.cboExpirationMonth = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cboExpirationDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnClearExpiration = New DevComponents.DotNetBar.ButtonX()
        Me.lblAnnualLeave = New DevComponents.DotNetBar.LabelX()
        Me.numAnnualLeave = New System.Windows.Forms.NumericUpDown()
        Me.PeriodicWorkingDay1 = New Urlaubsmanager4.PanelPeriodicWorkingDay()
        Me.cboHolidayList = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMaxOvertimeOvercharge = New DevComponents.DotNetBar.LabelX()
        Me.numMaxOvertimeOvercharge = New System.Windows.Forms.NumericUpDown()
        Me.btnApplyDefaultsToUsers = New DevComponents.DotNetBar.ButtonX()
        Me.btnExchangeLogin = New DevComponents.DotNetBar.ButtonX()
        Me.btnRecalculateCalculations = New DevComponents.DotNetBar.ButtonX()
        Me.btnOverwriteExpiryDates = New DevComponents.DotNetBar.ButtonX()
        Me.tiDefault = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpUserfields = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpGSUserfields = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpbGSUserFieldsSkillCheck = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpSkills = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpSkills = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnAddCategory = New DevComponents.DotNetBar.ButtonX()
        Me.btnAddSkill = New DevComponents.DotNetBar.ButtonX()
        Me.btnRemoveSkill = New DevComponents.DotNetBar.ButtonX()
        Me.tvSkillCheck = New DevComponents.AdvTree.AdvTree()
        Me.colSkillName = New DevComponents.AdvTree.ColumnHeader()
        Me.colActive = New DevComponents.AdvTree.ColumnHeader()
        Me.colAvailability = New DevComponents.AdvTree.ColumnHeader()
        Me.colCurrent = New DevComponents.AdvTree.ColumnHeader()
        Me.imglSkillCheck = New System.Windows.Forms.ImageList(Me.components)
        Me.nNoCategory = New DevComponents.AdvTree.Node()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.tlpAttributes = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpbGSUserFieldsInformations = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tvGSUserFieldsInformations = New DevComponents.AdvTree.AdvTree()
        Me.chCaption = New DevComponents.AdvTree.ColumnHeader()
        Me.chDatatyp = New DevComponents.AdvTree.ColumnHeader()
        Me.chVisibility = New DevComponents.AdvTree.ColumnHeader()
        Me.imglUserFields = New System.Windows.Forms.ImageList(Me.components)
        Me.nInternal = New DevComponents.AdvTree.Node()
        Me.nCustom = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.flpAttributes = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnAddAttribute = New DevComponents.DotNetBar.ButtonX()
        Me.btnRemoveAttribute = New DevComponents.DotNetBar.ButtonX()
        Me.Userfields = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.SwitchButtonItem1 = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.flpGlobalSettingsDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
        Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.tlpGlobalSettings = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.imglWarnError = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.tabControlGlobalSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControlGlobalSettings.SuspendLayout()
        Me.tcpExtended.SuspendLayout()
        Me.pnlExtendedBackdrop.SuspendLayout()
        Me.tlpGlobalSettingsExtended.SuspendLayout()
        Me.grpRemoveLockForYear.SuspendLayout()
        Me.tlpGSExtendedRemovYearLock.SuspendLayout()
        Me.grpLockYear.SuspendLayout()
        Me.tlpGSExtendedLockYear.SuspendLayout()
        Me.grpOrganisationName.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.grpAutoUpdate.SuspendLayout()
        Me.tlpGSAutoUpdate.SuspendLayout()
        Me.grpNotifications.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel2.SuspendLayout()
        Me.grpCalculation.SuspendLayout()
        Me.tlpGSExtendedCalculation.SuspendLayout()
        Me.grpView.SuspendLayout()
        Me.tlpGSExtendedView.SuspendLayout()
        Me.grpUserRights.SuspendLayout()
        Me.tlpGlobalSettingsUserRights.SuspendLayout()
        Me.grpbModules.SuspendLayout()
        Me.tlpGSExtendedModules.SuspendLayout()
        Me.grpPicture.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel3.SuspendLayout()
        Me.tcpGlobalSettingsDefault.SuspendLayout()
        Me.pnlDefaultBackdrop.SuspendLayout()
        Me.tlpGlobalSettingsDefaults.SuspendLayout()
        CType(Me.numEntireDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOverTimeDeductionHalfDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpExpirationDate.SuspendLayout()
        CType(Me.numAnnualLeave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaxOvertimeOvercharge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcpUserfields.SuspendLayout()
        Me.tlpGSUserfields.SuspendLayout()
        Me.grpbGSUserFieldsSkillCheck.SuspendLayout()
        Me.tlpSkills.SuspendLayout()
        Me.flpSkills.SuspendLayout()
        CType(Me.tvSkillCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpAttributes.SuspendLayout()
        Me.grpbGSUserFieldsInformations.SuspendLayout()
        CType(Me.tvGSUserFieldsInformations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpAttributes.SuspendLayout()
        Me.flpGlobalSettingsDefaultButtons.SuspendLayout()
        Me.tlpGlobalSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControlGlobalSettings
        '
        Me.tabControlGlobalSettings.BackColor = System.Drawing.Color.Transparent
        Me.tabControlGlobalSettings.CanReorderTabs = False
        Me.tabControlGlobalSettings.Controls.Add(Me.tcpGlobalSettingsDefault)
        Me.tabControlGlobalSettings.Controls.Add(Me.tcpExtended)
        Me.tabControlGlobalSettings.Controls.Add(Me.tcpUserfields)
        resources.ApplyResources(Me.tabControlGlobalSettings, "tabControlGlobalSettings")
        Me.tabControlGlobalSettings.Name = "tabControlGlobalSettings"
        Me.tabControlGlobalSettings.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabControlGlobalSettings.SelectedTabIndex = 0
        Me.tabControlGlobalSettings.Style = DevComponents.DotNetBar.eTabStripStyle.SimulatedTheme
        Me.tabControlGlobalSettings.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tabControlGlobalSettings.Tabs.Add(Me.tiDefault)
        Me.tabControlGlobalSettings.Tabs.Add(Me.tiExtended)
        Me.tabControlGlobalSettings.Tabs.Add(Me.Userfields)
        '
        'tcpExtended
        '
        Me.tcpExtended.Controls.Add(Me.pnlExtendedBackdrop)
        resources.ApplyResources(Me.tcpExtended, "tcpExtended")
        Me.tcpExtended.Name = "tcpExtended"
        Me.tcpExtended.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tcpExtended.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpExtended.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpExtended.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tcpExtended.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpExtended.Style.GradientAngle = 90
        Me.tcpExtended.TabItem = Me.tiExtended
        '
        'pnlExtendedBackdrop
        '
        Me.pnlExtendedBackdrop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlExtendedBackdrop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlExtendedBackdrop.Controls.Add(Me.tlpGlobalSettingsExtended)
        resources.ApplyResources(Me.pnlExtendedBackdrop, "pnlExtendedBackdrop")
        Me.pnlExtendedBackdrop.Name = "pnlExtendedBackdrop"
        Me.pnlExtendedBackdrop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlExtendedBackdrop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlExtendedBackdrop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlExtendedBackdrop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlExtendedBackdrop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlExtendedBackdrop.Style.GradientAngle = 90
        '
        'tlpGlobalSettingsExtended
        '
        Me.tlpGlobalSettingsExtended.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGlobalSettingsExtended, "tlpGlobalSettingsExtended")
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpRemoveLockForYear, 0, 2)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpLockYear, 0, 1)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpOrganisationName, 0, 0)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpAutoUpdate, 0, 3)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpNotifications, 1, 0)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpCalculation, 1, 1)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpView, 1, 2)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpUserRights, 2, 0)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpbModules, 2, 3)
        Me.tlpGlobalSettingsExtended.Controls.Add(Me.grpPicture, 1, 3)
        Me.tlpGlobalSettingsExtended.Name = "tlpGlobalSettingsExtended"
        '
        'grpRemoveLockForYear
        '
        Me.grpRemoveLockForYear.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpRemoveLockForYear.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpRemoveLockForYear.Controls.Add(Me.tlpGSExtendedRemovYearLock)
        resources.ApplyResources(Me.grpRemoveLockForYear, "grpRemoveLockForYear")
        Me.grpRemoveLockForYear.Name = "grpRemoveLockForYear"
        '
        '
        '
        Me.grpRemoveLockForYear.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpRemoveLockForYear.Style.BackColorGradientAngle = 90
        Me.grpRemoveLockForYear.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpRemoveLockForYear.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpRemoveLockForYear.Style.BorderBottomWidth = 1
        Me.grpRemoveLockForYear.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpRemoveLockForYear.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpRemoveLockForYear.Style.BorderLeftWidth = 1
        Me.grpRemoveLockForYear.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpRemoveLockForYear.Style.BorderRightWidth = 1
        Me.grpRemoveLockForYear.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpRemoveLockForYear.Style.BorderTopWidth = 1
        Me.grpRemoveLockForYear.Style.CornerDiameter = 4
        Me.grpRemoveLockForYear.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpRemoveLockForYear.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpRemoveLockForYear.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpRemoveLockForYear.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpRemoveLockForYear.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpRemoveLockForYear.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpGSExtendedRemovYearLock
        '
        Me.tlpGSExtendedRemovYearLock.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSExtendedRemovYearLock, "tlpGSExtendedRemovYearLock")
        Me.tlpGSExtendedRemovYearLock.Controls.Add(Me.btnGSRemoveLockYear, 2, 1)
        Me.tlpGSExtendedRemovYearLock.Controls.Add(Me.lblGSRemoveLockYear, 0, 1)
        Me.tlpGSExtendedRemovYearLock.Controls.Add(Me.cboGSRemoveLockYear, 1, 1)
        Me.tlpGSExtendedRemovYearLock.Name = "tlpGSExtendedRemovYearLock"
        '
        'btnGSRemoveLockYear
        '
        Me.btnGSRemoveLockYear.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnGSRemoveLockYear, "btnGSRemoveLockYear")
        Me.btnGSRemoveLockYear.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnGSRemoveLockYear.Name = "btnGSRemoveLockYear"
        Me.btnGSRemoveLockYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSRemoveLockYear
        '
        resources.ApplyResources(Me.lblGSRemoveLockYear, "lblGSRemoveLockYear")
        Me.lblGSRemoveLockYear.BackColor = System.Drawing.Color.Transparent
        Me.lblGSRemoveLockYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSRemoveLockYear.Name = "lblGSRemoveLockYear"
        '
        'cboGSRemoveLockYear
        '
        resources.ApplyResources(Me.cboGSRemoveLockYear, "cboGSRemoveLockYear")
        Me.cboGSRemoveLockYear.DisplayMember = "Text"
        Me.cboGSRemoveLockYear.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboGSRemoveLockYear.FormattingEnabled = True
        Me.cboGSRemoveLockYear.Name = "cboGSRemoveLockYear"
        Me.cboGSRemoveLockYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpLockYear
        '
        Me.grpLockYear.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpLockYear.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpLockYear.Controls.Add(Me.tlpGSExtendedLockYear)
        resources.ApplyResources(Me.grpLockYear, "grpLockYear")
        Me.grpLockYear.Name = "grpLockYear"
        '
        '
        '
        Me.grpLockYear.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpLockYear.Style.BackColorGradientAngle = 90
        Me.grpLockYear.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpLockYear.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLockYear.Style.BorderBottomWidth = 1
        Me.grpLockYear.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpLockYear.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLockYear.Style.BorderLeftWidth = 1
        Me.grpLockYear.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLockYear.Style.BorderRightWidth = 1
        Me.grpLockYear.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLockYear.Style.BorderTopWidth = 1
        Me.grpLockYear.Style.CornerDiameter = 4
        Me.grpLockYear.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpLockYear.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpLockYear.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpLockYear.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpLockYear.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpLockYear.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpGSExtendedLockYear
        '
        Me.tlpGSExtendedLockYear.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSExtendedLockYear, "tlpGSExtendedLockYear")
        Me.tlpGSExtendedLockYear.Controls.Add(Me.lblGSLockYear, 0, 1)
        Me.tlpGSExtendedLockYear.Controls.Add(Me.cboGSLockYear, 1, 1)
        Me.tlpGSExtendedLockYear.Controls.Add(Me.btnGSLockYear, 2, 1)
        Me.tlpGSExtendedLockYear.Name = "tlpGSExtendedLockYear"
        '
        'lblGSLockYear
        '
        resources.ApplyResources(Me.lblGSLockYear, "lblGSLockYear")
        Me.lblGSLockYear.BackColor = System.Drawing.Color.Transparent
        Me.lblGSLockYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSLockYear.Name = "lblGSLockYear"
        '
        'cboGSLockYear
        '
        resources.ApplyResources(Me.cboGSLockYear, "cboGSLockYear")
        Me.cboGSLockYear.DisplayMember = "Text"
        Me.cboGSLockYear.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboGSLockYear.FormattingEnabled = True
        Me.cboGSLockYear.Name = "cboGSLockYear"
        Me.cboGSLockYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnGSLockYear
        '
        Me.btnGSLockYear.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnGSLockYear, "btnGSLockYear")
        Me.btnGSLockYear.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnGSLockYear.Name = "btnGSLockYear"
        Me.btnGSLockYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpOrganisationName
        '
        Me.grpOrganisationName.BackColor = System.Drawing.Color.Transparent
        Me.grpOrganisationName.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpOrganisationName.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpOrganisationName.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        resources.ApplyResources(Me.grpOrganisationName, "grpOrganisationName")
        Me.grpOrganisationName.Name = "grpOrganisationName"
        '
        '
        '
        Me.grpOrganisationName.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpOrganisationName.Style.BackColorGradientAngle = 90
        Me.grpOrganisationName.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpOrganisationName.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOrganisationName.Style.BorderBottomWidth = 1
        Me.grpOrganisationName.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpOrganisationName.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOrganisationName.Style.BorderLeftWidth = 1
        Me.grpOrganisationName.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOrganisationName.Style.BorderRightWidth = 1
        Me.grpOrganisationName.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOrganisationName.Style.BorderTopWidth = 1
        Me.grpOrganisationName.Style.CornerDiameter = 4
        Me.grpOrganisationName.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpOrganisationName.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpOrganisationName.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpOrganisationName.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpOrganisationName.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpOrganisationName.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.lblOrgName, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.txtOrgName, 1, 1)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'lblOrgName
        '
        resources.ApplyResources(Me.lblOrgName, "lblOrgName")
        Me.lblOrgName.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOrgName.Name = "lblOrgName"
        '
        'txtOrgName
        '
        Me.txtOrgName.Border.Class = "TextBoxBorder"
        Me.txtOrgName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtOrgName, "txtOrgName")
        Me.txtOrgName.Name = "txtOrgName"
        '
        'grpAutoUpdate
        '
        Me.grpAutoUpdate.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAutoUpdate.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAutoUpdate.Controls.Add(Me.tlpGSAutoUpdate)
        resources.ApplyResources(Me.grpAutoUpdate, "grpAutoUpdate")
        Me.grpAutoUpdate.Name = "grpAutoUpdate"
        '
        '
        '
        Me.grpAutoUpdate.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAutoUpdate.Style.BackColorGradientAngle = 90
        Me.grpAutoUpdate.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAutoUpdate.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderBottomWidth = 1
        Me.grpAutoUpdate.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAutoUpdate.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderLeftWidth = 1
        Me.grpAutoUpdate.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderRightWidth = 1
        Me.grpAutoUpdate.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderTopWidth = 1
        Me.grpAutoUpdate.Style.CornerDiameter = 4
        Me.grpAutoUpdate.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAutoUpdate.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpAutoUpdate.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpAutoUpdate.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpAutoUpdate.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAutoUpdate.TitleImagePosition = DevComponents.DotNetBar.eTitleImagePosition.Right
        '
        'tlpGSAutoUpdate
        '
        Me.tlpGSAutoUpdate.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSAutoUpdate, "tlpGSAutoUpdate")
        Me.tlpGSAutoUpdate.Controls.Add(Me.labelVersionReleased, 0, 5)
        Me.tlpGSAutoUpdate.Controls.Add(Me.lblAutoUpdate, 0, 1)
        Me.tlpGSAutoUpdate.Controls.Add(Me.sbtnAutoUpdate, 1, 1)
        Me.tlpGSAutoUpdate.Controls.Add(Me.labelNetworkUpdate, 0, 2)
        Me.tlpGSAutoUpdate.Controls.Add(Me.sbtnNetworkUpdate, 1, 2)
        Me.tlpGSAutoUpdate.Controls.Add(Me.txtNetworkPath, 0, 4)
        Me.tlpGSAutoUpdate.Controls.Add(Me.labelNetworkPath, 0, 3)
        Me.tlpGSAutoUpdate.Controls.Add(Me.txtSetupParameter, 1, 4)
        Me.tlpGSAutoUpdate.Controls.Add(Me.labelSetupParams, 1, 3)
        Me.tlpGSAutoUpdate.Controls.Add(Me.sbtnVersionReleased, 1, 5)
        Me.tlpGSAutoUpdate.Name = "tlpGSAutoUpdate"
        '
        'labelVersionReleased
        '
        resources.ApplyResources(Me.labelVersionReleased, "labelVersionReleased")
        Me.labelVersionReleased.BackColor = System.Drawing.Color.Transparent
        Me.labelVersionReleased.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelVersionReleased.Name = "labelVersionReleased"
        '
        'lblAutoUpdate
        '
        resources.ApplyResources(Me.lblAutoUpdate, "lblAutoUpdate")
        Me.lblAutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblAutoUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAutoUpdate.Name = "lblAutoUpdate"
        '
        'sbtnAutoUpdate
        '
        Me.sbtnAutoUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnAutoUpdate, "sbtnAutoUpdate")
        Me.sbtnAutoUpdate.Name = "sbtnAutoUpdate"
        Me.sbtnAutoUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'labelNetworkUpdate
        '
        resources.ApplyResources(Me.labelNetworkUpdate, "labelNetworkUpdate")
        Me.labelNetworkUpdate.BackColor = System.Drawing.Color.Transparent
        Me.labelNetworkUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelNetworkUpdate.Name = "labelNetworkUpdate"
        '
        'sbtnNetworkUpdate
        '
        Me.sbtnNetworkUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnNetworkUpdate, "sbtnNetworkUpdate")
        Me.sbtnNetworkUpdate.Name = "sbtnNetworkUpdate"
        Me.sbtnNetworkUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtNetworkPath
        '
        resources.ApplyResources(Me.txtNetworkPath, "txtNetworkPath")
        Me.txtNetworkPath.Border.Class = "TextBoxBorder"
        Me.txtNetworkPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNetworkPath.Name = "txtNetworkPath"
        '
        'labelNetworkPath
        '
        resources.ApplyResources(Me.labelNetworkPath, "labelNetworkPath")
        Me.labelNetworkPath.BackColor = System.Drawing.Color.Transparent
        Me.labelNetworkPath.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelNetworkPath.Name = "labelNetworkPath"
        '
        'txtSetupParameter
        '
        Me.txtSetupParameter.Border.Class = "TextBoxBorder"
        Me.txtSetupParameter.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtSetupParameter, "txtSetupParameter")
        Me.txtSetupParameter.Name = "txtSetupParameter"
        '
        'labelSetupParams
        '
        resources.ApplyResources(Me.labelSetupParams, "labelSetupParams")
        Me.labelSetupParams.BackColor = System.Drawing.Color.Transparent
        Me.labelSetupParams.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelSetupParams.Name = "labelSetupParams"
        '
        'sbtnVersionReleased
        '
        resources.ApplyResources(Me.sbtnVersionReleased, "sbtnVersionReleased")
        Me.sbtnVersionReleased.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnVersionReleased.Name = "sbtnVersionReleased"
        Me.sbtnVersionReleased.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpNotifications
        '
        resources.ApplyResources(Me.grpNotifications, "grpNotifications")
        Me.grpNotifications.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpNotifications.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpNotifications.Controls.Add(Me.DoubleBufferedTableLayoutPanel2)
        Me.grpNotifications.Name = "grpNotifications"
        '
        '
        '
        Me.grpNotifications.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpNotifications.Style.BackColorGradientAngle = 90
        Me.grpNotifications.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpNotifications.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNotifications.Style.BorderBottomWidth = 1
        Me.grpNotifications.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpNotifications.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNotifications.Style.BorderLeftWidth = 1
        Me.grpNotifications.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNotifications.Style.BorderRightWidth = 1
        Me.grpNotifications.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNotifications.Style.BorderTopWidth = 1
        Me.grpNotifications.Style.CornerDiameter = 4
        Me.grpNotifications.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpNotifications.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpNotifications.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpNotifications.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpNotifications.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpNotifications.TitleImagePosition = DevComponents.DotNetBar.eTitleImagePosition.Right
        '
        'DoubleBufferedTableLayoutPanel2
        '
        Me.DoubleBufferedTableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel2, "DoubleBufferedTableLayoutPanel2")
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.sbtnSync, 1, 4)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lblSync, 0, 4)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lblNotifyAllALs, 0, 1)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lblEntryRequestConfirmations, 0, 3)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.sbtnEntryRequestConfirmations, 1, 3)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.sbtnNotifyAllALs, 1, 1)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lblRequireAbsentApproval, 0, 2)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.sbtnRequireAbsentApproval, 1, 2)
        Me.DoubleBufferedTableLayoutPanel2.Name = "DoubleBufferedTableLayoutPanel2"
        '
        'sbtnSync
        '
        resources.ApplyResources(Me.sbtnSync, "sbtnSync")
        Me.sbtnSync.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnSync.Name = "sbtnSync"
        Me.sbtnSync.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.sbtnSync.ValueFalse = "0"
        Me.sbtnSync.ValueTrue = "1"
        '
        'lblSync
        '
        resources.ApplyResources(Me.lblSync, "lblSync")
        Me.lblSync.BackColor = System.Drawing.Color.Transparent
        Me.lblSync.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSync.Name = "lblSync"
        '
        'lblNotifyAllALs
        '
        resources.ApplyResources(Me.lblNotifyAllALs, "lblNotifyAllALs")
        Me.lblNotifyAllALs.BackColor = System.Drawing.Color.Transparent
        Me.lblNotifyAllALs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNotifyAllALs.Name = "lblNotifyAllALs"
        Me.lblNotifyAllALs.WordWrap = True
        '
        'lblEntryRequestConfirmations
        '
        resources.ApplyResources(Me.lblEntryRequestConfirmations, "lblEntryRequestConfirmations")
        Me.lblEntryRequestConfirmations.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryRequestConfirmations.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEntryRequestConfirmations.Name = "lblEntryRequestConfirmations"
        Me.lblEntryRequestConfirmations.WordWrap = True
        '
        'sbtnEntryRequestConfirmations
        '
        Me.sbtnEntryRequestConfirmations.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnEntryRequestConfirmations, "sbtnEntryRequestConfirmations")
        Me.sbtnEntryRequestConfirmations.Name = "sbtnEntryRequestConfirmations"
        Me.sbtnEntryRequestConfirmations.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnNotifyAllALs
        '
        Me.sbtnNotifyAllALs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnNotifyAllALs, "sbtnNotifyAllALs")
        Me.sbtnNotifyAllALs.Name = "sbtnNotifyAllALs"
        Me.sbtnNotifyAllALs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblRequireAbsentApproval
        '
        resources.ApplyResources(Me.lblRequireAbsentApproval, "lblRequireAbsentApproval")
        Me.lblRequireAbsentApproval.BackColor = System.Drawing.Color.Transparent
        Me.lblRequireAbsentApproval.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRequireAbsentApproval.Name = "lblRequireAbsentApproval"
        Me.lblRequireAbsentApproval.WordWrap = True
        '
        'sbtnRequireAbsentApproval
        '
        Me.sbtnRequireAbsentApproval.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnRequireAbsentApproval, "sbtnRequireAbsentApproval")
        Me.sbtnRequireAbsentApproval.Name = "sbtnRequireAbsentApproval"
        Me.sbtnRequireAbsentApproval.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpCalculation
        '
        Me.grpCalculation.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpCalculation.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpCalculation.Controls.Add(Me.tlpGSExtendedCalculation)
        resources.ApplyResources(Me.grpCalculation, "grpCalculation")
        Me.grpCalculation.Name = "grpCalculation"
        '
        '
        '
        Me.grpCalculation.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpCalculation.Style.BackColorGradientAngle = 90
        Me.grpCalculation.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpCalculation.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpCalculation.Style.BorderBottomWidth = 1
        Me.grpCalculation.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpCalculation.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpCalculation.Style.BorderLeftWidth = 1
        Me.grpCalculation.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpCalculation.Style.BorderRightWidth = 1
        Me.grpCalculation.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpCalculation.Style.BorderTopWidth = 1
        Me.grpCalculation.Style.CornerDiameter = 4
        Me.grpCalculation.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpCalculation.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpCalculation.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpCalculation.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpCalculation.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpCalculation.TitleImagePosition = DevComponents.DotNetBar.eTitleImagePosition.Right
        '
        'tlpGSExtendedCalculation
        '
        Me.tlpGSExtendedCalculation.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSExtendedCalculation, "tlpGSExtendedCalculation")
        Me.tlpGSExtendedCalculation.Controls.Add(Me.sbtnRoundAnnualLeave, 1, 2)
        Me.tlpGSExtendedCalculation.Controls.Add(Me.sbtnCalculateLeaveRequests, 1, 1)
        Me.tlpGSExtendedCalculation.Controls.Add(Me.lblGSCalculateLeaveRequests, 0, 1)
        Me.tlpGSExtendedCalculation.Controls.Add(Me.lblGSRoundAnnualLeave, 0, 2)
        Me.tlpGSExtendedCalculation.Name = "tlpGSExtendedCalculation"
        '
        'sbtnRoundAnnualLeave
        '
        resources.ApplyResources(Me.sbtnRoundAnnualLeave, "sbtnRoundAnnualLeave")
        Me.sbtnRoundAnnualLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnRoundAnnualLeave.Name = "sbtnRoundAnnualLeave"
        Me.sbtnRoundAnnualLeave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnCalculateLeaveRequests
        '
        resources.ApplyResources(Me.sbtnCalculateLeaveRequests, "sbtnCalculateLeaveRequests")
        Me.sbtnCalculateLeaveRequests.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnCalculateLeaveRequests.Name = "sbtnCalculateLeaveRequests"
        Me.sbtnCalculateLeaveRequests.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSCalculateLeaveRequests
        '
        resources.ApplyResources(Me.lblGSCalculateLeaveRequests, "lblGSCalculateLeaveRequests")
        Me.lblGSCalculateLeaveRequests.BackColor = System.Drawing.Color.Transparent
        Me.lblGSCalculateLeaveRequests.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSCalculateLeaveRequests.Name = "lblGSCalculateLeaveRequests"
        '
        'lblGSRoundAnnualLeave
        '
        resources.ApplyResources(Me.lblGSRoundAnnualLeave, "lblGSRoundAnnualLeave")
        Me.lblGSRoundAnnualLeave.BackColor = System.Drawing.Color.Transparent
        Me.lblGSRoundAnnualLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSRoundAnnualLeave.Name = "lblGSRoundAnnualLeave"
        '
        'grpView
        '
        Me.grpView.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpView.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpView.Controls.Add(Me.tlpGSExtendedView)
        resources.ApplyResources(Me.grpView, "grpView")
        Me.grpView.Name = "grpView"
        '
        '
        '
        Me.grpView.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpView.Style.BackColorGradientAngle = 90
        Me.grpView.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpView.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpView.Style.BorderBottomWidth = 1
        Me.grpView.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpView.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpView.Style.BorderLeftWidth = 1
        Me.grpView.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpView.Style.BorderRightWidth = 1
        Me.grpView.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpView.Style.BorderTopWidth = 1
        Me.grpView.Style.CornerDiameter = 4
        Me.grpView.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpView.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpView.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpView.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpView.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpView.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpGSExtendedView
        '
        Me.tlpGSExtendedView.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSExtendedView, "tlpGSExtendedView")
        Me.tlpGSExtendedView.Controls.Add(Me.sbtnDisplayAddMonthInWeb, 1, 3)
        Me.tlpGSExtendedView.Controls.Add(Me.lblAddMonthInWeb, 0, 3)
        Me.tlpGSExtendedView.Controls.Add(Me.lblGSShowBirthday, 0, 1)
        Me.tlpGSExtendedView.Controls.Add(Me.sbtnDisplayBirthdays, 1, 1)
        Me.tlpGSExtendedView.Controls.Add(Me.sbtnDisplayAnniversaries, 1, 2)
        Me.tlpGSExtendedView.Controls.Add(Me.lblAnniversaryMarkers, 0, 2)
        Me.tlpGSExtendedView.Name = "tlpGSExtendedView"
        '
        'sbtnDisplayAddMonthInWeb
        '
        resources.ApplyResources(Me.sbtnDisplayAddMonthInWeb, "sbtnDisplayAddMonthInWeb")
        Me.sbtnDisplayAddMonthInWeb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnDisplayAddMonthInWeb.Name = "sbtnDisplayAddMonthInWeb"
        Me.sbtnDisplayAddMonthInWeb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblAddMonthInWeb
        '
        resources.ApplyResources(Me.lblAddMonthInWeb, "lblAddMonthInWeb")
        Me.lblAddMonthInWeb.BackColor = System.Drawing.Color.Transparent
        Me.lblAddMonthInWeb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAddMonthInWeb.Name = "lblAddMonthInWeb"
        '
        'lblGSShowBirthday
        '
        resources.ApplyResources(Me.lblGSShowBirthday, "lblGSShowBirthday")
        Me.lblGSShowBirthday.BackColor = System.Drawing.Color.Transparent
        Me.lblGSShowBirthday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSShowBirthday.Name = "lblGSShowBirthday"
        '
        'sbtnDisplayBirthdays
        '
        resources.ApplyResources(Me.sbtnDisplayBirthdays, "sbtnDisplayBirthdays")
        Me.sbtnDisplayBirthdays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnDisplayBirthdays.Name = "sbtnDisplayBirthdays"
        Me.sbtnDisplayBirthdays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnDisplayAnniversaries
        '
        resources.ApplyResources(Me.sbtnDisplayAnniversaries, "sbtnDisplayAnniversaries")
        Me.sbtnDisplayAnniversaries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnDisplayAnniversaries.Name = "sbtnDisplayAnniversaries"
        Me.sbtnDisplayAnniversaries.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblAnniversaryMarkers
        '
        resources.ApplyResources(Me.lblAnniversaryMarkers, "lblAnniversaryMarkers")
        Me.lblAnniversaryMarkers.BackColor = System.Drawing.Color.Transparent
        Me.lblAnniversaryMarkers.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAnniversaryMarkers.Name = "lblAnniversaryMarkers"
        '
        'grpUserRights
        '
        Me.grpUserRights.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUserRights.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUserRights.Controls.Add(Me.tlpGlobalSettingsUserRights)
        resources.ApplyResources(Me.grpUserRights, "grpUserRights")
        Me.grpUserRights.Name = "grpUserRights"
        Me.tlpGlobalSettingsExtended.SetRowSpan(Me.grpUserRights, 3)
        '
        '
        '
        Me.grpUserRights.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpUserRights.Style.BackColorGradientAngle = 90
        Me.grpUserRights.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpUserRights.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRights.Style.BorderBottomWidth = 1
        Me.grpUserRights.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpUserRights.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRights.Style.BorderLeftWidth = 1
        Me.grpUserRights.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRights.Style.BorderRightWidth = 1
        Me.grpUserRights.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRights.Style.BorderTopWidth = 1
        Me.grpUserRights.Style.CornerDiameter = 4
        Me.grpUserRights.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUserRights.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpUserRights.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpUserRights.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpUserRights.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpGlobalSettingsUserRights
        '
        resources.ApplyResources(Me.tlpGlobalSettingsUserRights, "tlpGlobalSettingsUserRights")
        Me.tlpGlobalSettingsUserRights.BackColor = System.Drawing.Color.Transparent
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSOverrunReaningLeave, 0, 9)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnOverrunReaningLeave, 1, 9)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSPermissionsInheritEmail, 0, 8)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnPermissionsInheritEmail, 1, 8)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSPermissionsInheritance, 0, 7)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnPermissionsInheritance, 1, 7)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSInheritUserRights, 0, 5)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnSubstituteInheritUserRights, 1, 5)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSEditEmployeeProperties, 0, 4)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnManagerCanEditEmployeeProperties, 1, 4)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSEditOrgUnitProperties, 0, 3)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnManagerCanEditOrgUnitProperties, 1, 3)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblGSApproveOwnEntries, 0, 2)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnManagerCanApproveOwnEntries, 1, 2)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblManagerEditOwnProperties, 0, 1)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnManagerEditOwnProperties, 1, 1)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblTACanEditEmployeeProperties, 0, 6)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnTACannEditEmployeeProperties, 1, 6)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblDeputyMustApprove, 0, 10)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnDeputyMustApprove, 1, 10)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblExceedingRemainingLeaveAction, 0, 11)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblCollidesWithDeputyEntryAction, 0, 12)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnCollidesWithDeputyEntryAction, 1, 12)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnExceedingRemainingLeaveAction, 1, 11)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblAbsenceExclusions, 0, 13)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnAbsenceExclusions, 1, 13)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnOutsideOfEmploymentDates, 1, 14)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblOutsideOfEmploymentDates, 0, 14)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.sbtnMaxOvertimeAction, 1, 15)
        Me.tlpGlobalSettingsUserRights.Controls.Add(Me.lblMaxOvertimeAction, 0, 15)
        Me.tlpGlobalSettingsUserRights.Name = "tlpGlobalSettingsUserRights"
        '
        'lblGSOverrunReaningLeave
        '
        resources.ApplyResources(Me.lblGSOverrunReaningLeave, "lblGSOverrunReaningLeave")
        Me.lblGSOverrunReaningLeave.BackColor = System.Drawing.Color.Transparent
        Me.lblGSOverrunReaningLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSOverrunReaningLeave.Name = "lblGSOverrunReaningLeave"
        '
        'sbtnOverrunReaningLeave
        '
        Me.sbtnOverrunReaningLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnOverrunReaningLeave, "sbtnOverrunReaningLeave")
        Me.sbtnOverrunReaningLeave.Name = "sbtnOverrunReaningLeave"
        Me.sbtnOverrunReaningLeave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSPermissionsInheritEmail
        '
        resources.ApplyResources(Me.lblGSPermissionsInheritEmail, "lblGSPermissionsInheritEmail")
        Me.lblGSPermissionsInheritEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblGSPermissionsInheritEmail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSPermissionsInheritEmail.Name = "lblGSPermissionsInheritEmail"
        '
        'sbtnPermissionsInheritEmail
        '
        Me.sbtnPermissionsInheritEmail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnPermissionsInheritEmail, "sbtnPermissionsInheritEmail")
        Me.sbtnPermissionsInheritEmail.Name = "sbtnPermissionsInheritEmail"
        Me.sbtnPermissionsInheritEmail.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSPermissionsInheritance
        '
        resources.ApplyResources(Me.lblGSPermissionsInheritance, "lblGSPermissionsInheritance")
        Me.lblGSPermissionsInheritance.BackColor = System.Drawing.Color.Transparent
        Me.lblGSPermissionsInheritance.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSPermissionsInheritance.Name = "lblGSPermissionsInheritance"
        '
        'sbtnPermissionsInheritance
        '
        Me.sbtnPermissionsInheritance.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnPermissionsInheritance, "sbtnPermissionsInheritance")
        Me.sbtnPermissionsInheritance.Name = "sbtnPermissionsInheritance"
        Me.sbtnPermissionsInheritance.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSInheritUserRights
        '
        resources.ApplyResources(Me.lblGSInheritUserRights, "lblGSInheritUserRights")
        Me.lblGSInheritUserRights.BackColor = System.Drawing.Color.Transparent
        Me.lblGSInheritUserRights.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSInheritUserRights.Name = "lblGSInheritUserRights"
        '
        'sbtnSubstituteInheritUserRights
        '
        Me.sbtnSubstituteInheritUserRights.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnSubstituteInheritUserRights, "sbtnSubstituteInheritUserRights")
        Me.sbtnSubstituteInheritUserRights.Name = "sbtnSubstituteInheritUserRights"
        Me.sbtnSubstituteInheritUserRights.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSEditEmployeeProperties
        '
        resources.ApplyResources(Me.lblGSEditEmployeeProperties, "lblGSEditEmployeeProperties")
        Me.lblGSEditEmployeeProperties.BackColor = System.Drawing.Color.Transparent
        Me.lblGSEditEmployeeProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSEditEmployeeProperties.Name = "lblGSEditEmployeeProperties"
        '
        'sbtnManagerCanEditEmployeeProperties
        '
        Me.sbtnManagerCanEditEmployeeProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnManagerCanEditEmployeeProperties, "sbtnManagerCanEditEmployeeProperties")
        Me.sbtnManagerCanEditEmployeeProperties.Name = "sbtnManagerCanEditEmployeeProperties"
        Me.sbtnManagerCanEditEmployeeProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSEditOrgUnitProperties
        '
        resources.ApplyResources(Me.lblGSEditOrgUnitProperties, "lblGSEditOrgUnitProperties")
        Me.lblGSEditOrgUnitProperties.BackColor = System.Drawing.Color.Transparent
        Me.lblGSEditOrgUnitProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSEditOrgUnitProperties.Name = "lblGSEditOrgUnitProperties"
        '
        'sbtnManagerCanEditOrgUnitProperties
        '
        Me.sbtnManagerCanEditOrgUnitProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnManagerCanEditOrgUnitProperties, "sbtnManagerCanEditOrgUnitProperties")
        Me.sbtnManagerCanEditOrgUnitProperties.Name = "sbtnManagerCanEditOrgUnitProperties"
        Me.sbtnManagerCanEditOrgUnitProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGSApproveOwnEntries
        '
        resources.ApplyResources(Me.lblGSApproveOwnEntries, "lblGSApproveOwnEntries")
        Me.lblGSApproveOwnEntries.BackColor = System.Drawing.Color.Transparent
        Me.lblGSApproveOwnEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSApproveOwnEntries.Name = "lblGSApproveOwnEntries"
        '
        'sbtnManagerCanApproveOwnEntries
        '
        Me.sbtnManagerCanApproveOwnEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnManagerCanApproveOwnEntries, "sbtnManagerCanApproveOwnEntries")
        Me.sbtnManagerCanApproveOwnEntries.Name = "sbtnManagerCanApproveOwnEntries"
        Me.sbtnManagerCanApproveOwnEntries.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblManagerEditOwnProperties
        '
        resources.ApplyResources(Me.lblManagerEditOwnProperties, "lblManagerEditOwnProperties")
        Me.lblManagerEditOwnProperties.BackColor = System.Drawing.Color.Transparent
        Me.lblManagerEditOwnProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblManagerEditOwnProperties.Name = "lblManagerEditOwnProperties"
        '
        'sbtnManagerEditOwnProperties
        '
        Me.sbtnManagerEditOwnProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnManagerEditOwnProperties, "sbtnManagerEditOwnProperties")
        Me.sbtnManagerEditOwnProperties.Name = "sbtnManagerEditOwnProperties"
        Me.sbtnManagerEditOwnProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTACanEditEmployeeProperties
        '
        resources.ApplyResources(Me.lblTACanEditEmployeeProperties, "lblTACanEditEmployeeProperties")
        Me.lblTACanEditEmployeeProperties.BackColor = System.Drawing.Color.Transparent
        Me.lblTACanEditEmployeeProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTACanEditEmployeeProperties.Name = "lblTACanEditEmployeeProperties"
        '
        'sbtnTACannEditEmployeeProperties
        '
        Me.sbtnTACannEditEmployeeProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnTACannEditEmployeeProperties, "sbtnTACannEditEmployeeProperties")
        Me.sbtnTACannEditEmployeeProperties.Name = "sbtnTACannEditEmployeeProperties"
        Me.sbtnTACannEditEmployeeProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblDeputyMustApprove
        '
        resources.ApplyResources(Me.lblDeputyMustApprove, "lblDeputyMustApprove")
        Me.lblDeputyMustApprove.BackColor = System.Drawing.Color.Transparent
        Me.lblDeputyMustApprove.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDeputyMustApprove.Name = "lblDeputyMustApprove"
        '
        'sbtnDeputyMustApprove
        '
        Me.sbtnDeputyMustApprove.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnDeputyMustApprove, "sbtnDeputyMustApprove")
        Me.sbtnDeputyMustApprove.Name = "sbtnDeputyMustApprove"
        Me.sbtnDeputyMustApprove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblExceedingRemainingLeaveAction
        '
        resources.ApplyResources(Me.lblExceedingRemainingLeaveAction, "lblExceedingRemainingLeaveAction")
        Me.lblExceedingRemainingLeaveAction.BackColor = System.Drawing.Color.Transparent
        Me.lblExceedingRemainingLeaveAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExceedingRemainingLeaveAction.Name = "lblExceedingRemainingLeaveAction"
        '
        'lblCollidesWithDeputyEntryAction
        '
        resources.ApplyResources(Me.lblCollidesWithDeputyEntryAction, "lblCollidesWithDeputyEntryAction")
        Me.lblCollidesWithDeputyEntryAction.BackColor = System.Drawing.Color.Transparent
        Me.lblCollidesWithDeputyEntryAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCollidesWithDeputyEntryAction.Name = "lblCollidesWithDeputyEntryAction"
        '
        'sbtnCollidesWithDeputyEntryAction
        '
        Me.sbtnCollidesWithDeputyEntryAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnCollidesWithDeputyEntryAction, "sbtnCollidesWithDeputyEntryAction")
        Me.sbtnCollidesWithDeputyEntryAction.Name = "sbtnCollidesWithDeputyEntryAction"
        Me.sbtnCollidesWithDeputyEntryAction.OffBackColor = System.Drawing.Color.Yellow
        Me.sbtnCollidesWithDeputyEntryAction.OnBackColor = System.Drawing.Color.Tomato
        Me.sbtnCollidesWithDeputyEntryAction.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnExceedingRemainingLeaveAction
        '
        Me.sbtnExceedingRemainingLeaveAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnExceedingRemainingLeaveAction, "sbtnExceedingRemainingLeaveAction")
        Me.sbtnExceedingRemainingLeaveAction.Name = "sbtnExceedingRemainingLeaveAction"
        Me.sbtnExceedingRemainingLeaveAction.OffBackColor = System.Drawing.Color.Yellow
        Me.sbtnExceedingRemainingLeaveAction.OnBackColor = System.Drawing.Color.Tomato
        Me.sbtnExceedingRemainingLeaveAction.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblAbsenceExclusions
        '
        resources.ApplyResources(Me.lblAbsenceExclusions, "lblAbsenceExclusions")
        Me.lblAbsenceExclusions.BackColor = System.Drawing.Color.Transparent
        Me.lblAbsenceExclusions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAbsenceExclusions.Name = "lblAbsenceExclusions"
        '
        'sbtnAbsenceExclusions
        '
        Me.sbtnAbsenceExclusions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnAbsenceExclusions, "sbtnAbsenceExclusions")
        Me.sbtnAbsenceExclusions.Name = "sbtnAbsenceExclusions"
        Me.sbtnAbsenceExclusions.OffBackColor = System.Drawing.Color.Yellow
        Me.sbtnAbsenceExclusions.OnBackColor = System.Drawing.Color.Tomato
        Me.sbtnAbsenceExclusions.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnOutsideOfEmploymentDates
        '
        Me.sbtnOutsideOfEmploymentDates.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnOutsideOfEmploymentDates, "sbtnOutsideOfEmploymentDates")
        Me.sbtnOutsideOfEmploymentDates.Name = "sbtnOutsideOfEmploymentDates"
        Me.sbtnOutsideOfEmploymentDates.OffBackColor = System.Drawing.Color.Yellow
        Me.sbtnOutsideOfEmploymentDates.OnBackColor = System.Drawing.Color.Tomato
        Me.sbtnOutsideOfEmploymentDates.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblOutsideOfEmploymentDates
        '
        resources.ApplyResources(Me.lblOutsideOfEmploymentDates, "lblOutsideOfEmploymentDates")
        Me.lblOutsideOfEmploymentDates.BackColor = System.Drawing.Color.Transparent
        Me.lblOutsideOfEmploymentDates.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOutsideOfEmploymentDates.Name = "lblOutsideOfEmploymentDates"
        Me.lblOutsideOfEmploymentDates.WordWrap = True
        '
        'sbtnMaxOvertimeAction
        '
        Me.sbtnMaxOvertimeAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnMaxOvertimeAction, "sbtnMaxOvertimeAction")
        Me.sbtnMaxOvertimeAction.Name = "sbtnMaxOvertimeAction"
        Me.sbtnMaxOvertimeAction.OffBackColor = System.Drawing.Color.Yellow
        Me.sbtnMaxOvertimeAction.OnBackColor = System.Drawing.Color.Tomato
        Me.sbtnMaxOvertimeAction.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblMaxOvertimeAction
        '
        resources.ApplyResources(Me.lblMaxOvertimeAction, "lblMaxOvertimeAction")
        Me.lblMaxOvertimeAction.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxOvertimeAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMaxOvertimeAction.Name = "lblMaxOvertimeAction"
        Me.lblMaxOvertimeAction.WordWrap = True
        '
        'grpbModules
        '
        resources.ApplyResources(Me.grpbModules, "grpbModules")
        Me.grpbModules.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpbModules.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpbModules.Controls.Add(Me.tlpGSExtendedModules)
        Me.grpbModules.Name = "grpbModules"
        '
        '
        '
        Me.grpbModules.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpbModules.Style.BackColorGradientAngle = 90
        Me.grpbModules.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpbModules.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbModules.Style.BorderBottomWidth = 1
        Me.grpbModules.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpbModules.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbModules.Style.BorderLeftWidth = 1
        Me.grpbModules.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbModules.Style.BorderRightWidth = 1
        Me.grpbModules.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbModules.Style.BorderTopWidth = 1
        Me.grpbModules.Style.CornerDiameter = 4
        Me.grpbModules.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpbModules.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpbModules.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpbModules.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpbModules.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpbModules.TitleImagePosition = DevComponents.DotNetBar.eTitleImagePosition.Right
        '
        'tlpGSExtendedModules
        '
        Me.tlpGSExtendedModules.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSExtendedModules, "tlpGSExtendedModules")
        Me.tlpGSExtendedModules.Controls.Add(Me.sbtnShiftModule, 1, 5)
        Me.tlpGSExtendedModules.Controls.Add(Me.lblGSShiftModule, 0, 4)
        Me.tlpGSExtendedModules.Controls.Add(Me.lblGSOvertimeModule, 0, 0)
        Me.tlpGSExtendedModules.Controls.Add(Me.sbtnOvertimeModule, 1, 2)
        Me.tlpGSExtendedModules.Name = "tlpGSExtendedModules"
        '
        'sbtnShiftModule
        '
        Me.sbtnShiftModule.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnShiftModule, "sbtnShiftModule")
        Me.sbtnShiftModule.Name = "sbtnShiftModule"
        Me.sbtnShiftModule.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.sbtnShiftModule.Value = True
        Me.sbtnShiftModule.ValueObject = "Y"
        '
        'lblGSShiftModule
        '
        resources.ApplyResources(Me.lblGSShiftModule, "lblGSShiftModule")
        Me.lblGSShiftModule.BackColor = System.Drawing.Color.Transparent
        Me.lblGSShiftModule.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSShiftModule.Name = "lblGSShiftModule"
        Me.lblGSShiftModule.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblGSOvertimeModule
        '
        resources.ApplyResources(Me.lblGSOvertimeModule, "lblGSOvertimeModule")
        Me.lblGSOvertimeModule.BackColor = System.Drawing.Color.Transparent
        Me.lblGSOvertimeModule.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGSOvertimeModule.Name = "lblGSOvertimeModule"
        Me.tlpGSExtendedModules.SetRowSpan(Me.lblGSOvertimeModule, 2)
        Me.lblGSOvertimeModule.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'sbtnOvertimeModule
        '
        Me.sbtnOvertimeModule.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnOvertimeModule, "sbtnOvertimeModule")
        Me.sbtnOvertimeModule.Name = "sbtnOvertimeModule"
        Me.tlpGSExtendedModules.SetRowSpan(Me.sbtnOvertimeModule, 2)
        Me.sbtnOvertimeModule.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpPicture
        '
        resources.ApplyResources(Me.grpPicture, "grpPicture")
        Me.grpPicture.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpPicture.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpPicture.Controls.Add(Me.DoubleBufferedTableLayoutPanel3)
        Me.grpPicture.Name = "grpPicture"
        '
        '
        '
        Me.grpPicture.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpPicture.Style.BackColorGradientAngle = 90
        Me.grpPicture.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpPicture.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPicture.Style.BorderBottomWidth = 1
        Me.grpPicture.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpPicture.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPicture.Style.BorderLeftWidth = 1
        Me.grpPicture.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPicture.Style.BorderRightWidth = 1
        Me.grpPicture.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPicture.Style.BorderTopWidth = 1
        Me.grpPicture.Style.CornerDiameter = 4
        Me.grpPicture.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpPicture.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpPicture.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpPicture.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpPicture.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpPicture.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'DoubleBufferedTableLayoutPanel3
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel3, "DoubleBufferedTableLayoutPanel3")
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.rcbGSNoPicture, 0, 1)
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.rcbGSUserPicture, 0, 2)
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.rcbGSCommonPicture, 0, 3)
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.btnGSSelectPicture, 1, 3)
        Me.DoubleBufferedTableLayoutPanel3.Name = "DoubleBufferedTableLayoutPanel3"
        '
        'rcbGSNoPicture
        '
        resources.ApplyResources(Me.rcbGSNoPicture, "rcbGSNoPicture")
        Me.rcbGSNoPicture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rcbGSNoPicture.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rcbGSNoPicture.Name = "rcbGSNoPicture"
        Me.rcbGSNoPicture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'rcbGSUserPicture
        '
        resources.ApplyResources(Me.rcbGSUserPicture, "rcbGSUserPicture")
        Me.rcbGSUserPicture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rcbGSUserPicture.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rcbGSUserPicture.Checked = True
        Me.rcbGSUserPicture.CheckState = System.Windows.Forms.CheckState.Checked
        Me.rcbGSUserPicture.CheckValue = "Y"
        Me.DoubleBufferedTableLayoutPanel3.SetColumnSpan(Me.rcbGSUserPicture, 2)
        Me.rcbGSUserPicture.Name = "rcbGSUserPicture"
        Me.rcbGSUserPicture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'rcbGSCommonPicture
        '
        resources.ApplyResources(Me.rcbGSCommonPicture, "rcbGSCommonPicture")
        Me.rcbGSCommonPicture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rcbGSCommonPicture.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rcbGSCommonPicture.Name = "rcbGSCommonPicture"
        Me.rcbGSCommonPicture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnGSSelectPicture
        '
        Me.btnGSSelectPicture.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGSSelectPicture.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnGSSelectPicture, "btnGSSelectPicture")
        Me.btnGSSelectPicture.Name = "btnGSSelectPicture"
        Me.btnGSSelectPicture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiExtended
        '
        Me.tiExtended.AttachedControl = Me.tcpExtended
        Me.tiExtended.BackColor = System.Drawing.Color.Transparent
        Me.tiExtended.Image = CType(resources.GetObject("tiExtended.Image"), System.Drawing.Image)
        Me.tiExtended.Name = "tiExtended"
        resources.ApplyResources(Me.tiExtended, "tiExtended")
        '
        'tcpGlobalSettingsDefault
        '
        Me.tcpGlobalSettingsDefault.Controls.Add(Me.pnlDefaultBackdrop)
        resources.ApplyResources(Me.tcpGlobalSettingsDefault, "tcpGlobalSettingsDefault")
        Me.tcpGlobalSettingsDefault.Name = "tcpGlobalSettingsDefault"
        Me.tcpGlobalSettingsDefault.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tcpGlobalSettingsDefault.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpGlobalSettingsDefault.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpGlobalSettingsDefault.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tcpGlobalSettingsDefault.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpGlobalSettingsDefault.Style.GradientAngle = 90
        Me.tcpGlobalSettingsDefault.TabItem = Me.tiDefault
        '
        'pnlDefaultBackdrop
        '
        Me.pnlDefaultBackdrop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlDefaultBackdrop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlDefaultBackdrop.Controls.Add(Me.tlpGlobalSettingsDefaults)
        resources.ApplyResources(Me.pnlDefaultBackdrop, "pnlDefaultBackdrop")
        Me.pnlDefaultBackdrop.Name = "pnlDefaultBackdrop"
        Me.pnlDefaultBackdrop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlDefaultBackdrop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlDefaultBackdrop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlDefaultBackdrop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlDefaultBackdrop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlDefaultBackdrop.Style.GradientAngle = 90
        '
        'tlpGlobalSettingsDefaults
        '
        Me.tlpGlobalSettingsDefaults.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGlobalSettingsDefaults, "tlpGlobalSettingsDefaults")
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblStartOfBusinessYear, 0, 0)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.cboStartOfBusinessYear, 1, 0)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblHalfDaysEntries, 0, 1)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.sbtnAllowHalfDays, 1, 1)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblOvertimeDeductionForEntireDay, 0, 2)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.numEntireDay, 1, 2)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblOvertiteDeductionHalfDay, 0, 3)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.numOverTimeDeductionHalfDay, 1, 3)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblRegion, 0, 4)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblExpirationDate, 0, 5)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.flpExpirationDate, 1, 5)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblAnnualLeave, 0, 6)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.numAnnualLeave, 1, 6)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.PeriodicWorkingDay1, 0, 7)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.cboHolidayList, 1, 4)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.lblMaxOvertimeOvercharge, 2, 0)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.numMaxOvertimeOvercharge, 3, 0)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.btnApplyDefaultsToUsers, 2, 6)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.btnExchangeLogin, 2, 3)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.btnRecalculateCalculations, 2, 2)
        Me.tlpGlobalSettingsDefaults.Controls.Add(Me.btnOverwriteExpiryDates, 2, 5)
        Me.tlpGlobalSettingsDefaults.Name = "tlpGlobalSettingsDefaults"
        '
        'lblStartOfBusinessYear
        '
        resources.ApplyResources(Me.lblStartOfBusinessYear, "lblStartOfBusinessYear")
        Me.lblStartOfBusinessYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblStartOfBusinessYear.Name = "lblStartOfBusinessYear"
        '
        'cboStartOfBusinessYear
        '
        resources.ApplyResources(Me.cboStartOfBusinessYear, "cboStartOfBusinessYear")
        Me.cboStartOfBusinessYear.DisplayMember = "Text"
        Me.cboStartOfBusinessYear.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboStartOfBusinessYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartOfBusinessYear.FormattingEnabled = True
        Me.cboStartOfBusinessYear.Name = "cboStartOfBusinessYear"
        Me.cboStartOfBusinessYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblHalfDaysEntries
        '
        resources.ApplyResources(Me.lblHalfDaysEntries, "lblHalfDaysEntries")
        Me.lblHalfDaysEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHalfDaysEntries.Name = "lblHalfDaysEntries"
        '
        'sbtnAllowHalfDays
        '
        resources.ApplyResources(Me.sbtnAllowHalfDays, "sbtnAllowHalfDays")
        Me.sbtnAllowHalfDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.sbtnAllowHalfDays.Name = "sbtnAllowHalfDays"
        Me.sbtnAllowHalfDays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblOvertimeDeductionForEntireDay
        '
        resources.ApplyResources(Me.lblOvertimeDeductionForEntireDay, "lblOvertimeDeductionForEntireDay")
        Me.lblOvertimeDeductionForEntireDay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOvertimeDeductionForEntireDay.Name = "lblOvertimeDeductionForEntireDay"
        '
        'numEntireDay
        '
        resources.ApplyResources(Me.numEntireDay, "numEntireDay")
        Me.numEntireDay.DecimalPlaces = 2
        Me.numEntireDay.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.numEntireDay.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numEntireDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numEntireDay.Name = "numEntireDay"
        Me.numEntireDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblOvertiteDeductionHalfDay
        '
        resources.ApplyResources(Me.lblOvertiteDeductionHalfDay, "lblOvertiteDeductionHalfDay")
        Me.lblOvertiteDeductionHalfDay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOvertiteDeductionHalfDay.Name = "lblOvertiteDeductionHalfDay"
        '
        'numOverTimeDeductionHalfDay
        '
        resources.ApplyResources(Me.numOverTimeDeductionHalfDay, "numOverTimeDeductionHalfDay")
        Me.numOverTimeDeductionHalfDay.DecimalPlaces = 2
        Me.numOverTimeDeductionHalfDay.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.numOverTimeDeductionHalfDay.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numOverTimeDeductionHalfDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numOverTimeDeductionHalfDay.Name = "numOverTimeDeductionHalfDay"
        Me.numOverTimeDeductionHalfDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblRegion
        '
        resources.ApplyResources(Me.lblRegion, "lblRegion")
        Me.lblRegion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRegion.Name = "lblRegion"
        '
        'lblExpirationDate
        '
        resources.ApplyResources(Me.lblExpirationDate, "lblExpirationDate")
        Me.lblExpirationDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExpirationDate.Name = "lblExpirationDate"
        '
        'flpExpirationDate
        '
        resources.ApplyResources(Me.flpExpirationDate, "flpExpirationDate")
        Me.flpExpirationDate.Controls.Add(Me.cboExpirationMonth)
        Me.flpExpirationDate.Controls.Add(Me.cboExpirationDay)
        Me.flpExpirationDate.Controls.Add(Me.btnClearExpiration)
        Me.flpExpirationDate.Name = "flpExpirationDate"
        '
        'cboExpirationMonth
        '
        Me.cboExpirationMonth.DisplayMember = "Text"
        Me.cboExpirationMonth.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboExpirationMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExpirationMonth.FormattingEnabled = True
        resources.ApplyResources(Me.cboExpirationMonth, "cboExpirationMonth")
        Me.cboExpirationMonth.Name = "cboExpirationMonth"
        Me.cboExpirationMonth.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cboExpirationDay
        '
        Me.cboExpirationDay.DisplayMember = "Text"
        Me.cboExpirationDay.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboExpirationDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExpirationDay.FormattingEnabled = True
        resources.ApplyResources(Me.cboExpirationDay, "cboExpirationDay")
        Me.cboExpirationDay.Name = "cboExpirationDay"
        Me.cboExpirationDay.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnClearExpiration
        '
        Me.btnClearExpiration.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClearExpiration.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnClearExpiration, "btnClearExpiration")
        Me.btnClearExpiration.Name = "btnClearExpiration"
        Me.btnClearExpiration.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblAnnualLeave
        '
        resources.ApplyResources(Me.lblAnnualLeave, "lblAnnualLeave")
        Me.lblAnnualLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAnnualLeave.Name = "lblAnnualLeave"
        '
        'numAnnualLeave
        '
        resources.ApplyResources(Me.numAnnualLeave, "numAnnualLeave")
        Me.numAnnualLeave.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numAnnualLeave.Name = "numAnnualLeave"
        Me.numAnnualLeave.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PeriodicWorkingDay1
        '
        Me.PeriodicWorkingDay1.BackColor = System.Drawing.Color.Transparent
        Me.tlpGlobalSettingsDefaults.SetColumnSpan(Me.PeriodicWorkingDay1, 4)
        resources.ApplyResources(Me.PeriodicWorkingDay1, "PeriodicWorkingDay1")
        Me.PeriodicWorkingDay1.Name = "PeriodicWorkingDay1"
        Me.PeriodicWorkingDay1.WorkDays = CType(resources.GetObject("PeriodicWorkingDay1.WorkDays"), EvroLor.Utils.WorkDayList)
        '
        'cboHolidayList
        '
        resources.ApplyResources(Me.cboHolidayList, "cboHolidayList")
        Me.cboHolidayList.DisplayMember = "Text"
        Me.cboHolidayList.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboHolidayList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHolidayList.FormattingEnabled = True
        Me.cboHolidayList.Name = "cboHolidayList"
        Me.cboHolidayList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblMaxOvertimeOvercharge
        '
        resources.ApplyResources(Me.lblMaxOvertimeOvercharge, "lblMaxOvertimeOvercharge")
        Me.lblMaxOvertimeOvercharge.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMaxOvertimeOvercharge.Name = "lblMaxOvertimeOvercharge"
        '
        'numMaxOvertimeOvercharge
        '
        Me.numMaxOvertimeOvercharge.DecimalPlaces = 2
        Me.numMaxOvertimeOvercharge.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        resources.ApplyResources(Me.numMaxOvertimeOvercharge, "numMaxOvertimeOvercharge")
        Me.numMaxOvertimeOvercharge.Name = "numMaxOvertimeOvercharge"
        '
        'btnApplyDefaultsToUsers
        '
        Me.btnApplyDefaultsToUsers.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyDefaultsToUsers, "btnApplyDefaultsToUsers")
        Me.btnApplyDefaultsToUsers.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnApplyDefaultsToUsers.Name = "btnApplyDefaultsToUsers"
        Me.btnApplyDefaultsToUsers.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnExchangeLogin
        '
        Me.btnExchangeLogin.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExchangeLogin.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnExchangeLogin, "btnExchangeLogin")
        Me.btnExchangeLogin.Name = "btnExchangeLogin"
        Me.btnExchangeLogin.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRecalculateCalculations
        '
        Me.btnRecalculateCalculations.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecalculateCalculations.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnRecalculateCalculations, "btnRecalculateCalculations")
        Me.btnRecalculateCalculations.Name = "btnRecalculateCalculations"
        Me.btnRecalculateCalculations.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOverwriteExpiryDates
        '
        Me.btnOverwriteExpiryDates.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverwriteExpiryDates.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnOverwriteExpiryDates, "btnOverwriteExpiryDates")
        Me.btnOverwriteExpiryDates.Name = "btnOverwriteExpiryDates"
        Me.btnOverwriteExpiryDates.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiDefault
        '
        Me.tiDefault.AttachedControl = Me.tcpGlobalSettingsDefault
        Me.tiDefault.BackColor = System.Drawing.Color.Transparent
        Me.tiDefault.Image = CType(resources.GetObject("tiDefault.Image"), System.Drawing.Image)
        Me.tiDefault.Name = "tiDefault"
        resources.ApplyResources(Me.tiDefault, "tiDefault")
        '
        'tcpUserfields
        '
        Me.tcpUserfields.Controls.Add(Me.tlpGSUserfields)
        resources.ApplyResources(Me.tcpUserfields, "tcpUserfields")
        Me.tcpUserfields.Name = "tcpUserfields"
        Me.tcpUserfields.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpUserfields.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpUserfields.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpUserfields.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpUserfields.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpUserfields.Style.GradientAngle = 90
        Me.tcpUserfields.TabItem = Me.Userfields
        '
        'tlpGSUserfields
        '
        Me.tlpGSUserfields.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGSUserfields, "tlpGSUserfields")
        Me.tlpGSUserfields.Controls.Add(Me.grpbGSUserFieldsSkillCheck, 0, 1)
        Me.tlpGSUserfields.Controls.Add(Me.tlpAttributes, 0, 0)
        Me.tlpGSUserfields.Name = "tlpGSUserfields"
        '
        'grpbGSUserFieldsSkillCheck
        '
        Me.grpbGSUserFieldsSkillCheck.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpbGSUserFieldsSkillCheck.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpbGSUserFieldsSkillCheck.Controls.Add(Me.tlpSkills)
        resources.ApplyResources(Me.grpbGSUserFieldsSkillCheck, "grpbGSUserFieldsSkillCheck")
        Me.grpbGSUserFieldsSkillCheck.Name = "grpbGSUserFieldsSkillCheck"
        '
        '
        '
        Me.grpbGSUserFieldsSkillCheck.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpbGSUserFieldsSkillCheck.Style.BackColorGradientAngle = 90
        Me.grpbGSUserFieldsSkillCheck.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpbGSUserFieldsSkillCheck.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsSkillCheck.Style.BorderBottomWidth = 1
        Me.grpbGSUserFieldsSkillCheck.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpbGSUserFieldsSkillCheck.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsSkillCheck.Style.BorderLeftWidth = 1
        Me.grpbGSUserFieldsSkillCheck.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsSkillCheck.Style.BorderRightWidth = 1
        Me.grpbGSUserFieldsSkillCheck.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsSkillCheck.Style.BorderTopWidth = 1
        Me.grpbGSUserFieldsSkillCheck.Style.CornerDiameter = 4
        Me.grpbGSUserFieldsSkillCheck.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpbGSUserFieldsSkillCheck.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpbGSUserFieldsSkillCheck.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpbGSUserFieldsSkillCheck.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpbGSUserFieldsSkillCheck.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpbGSUserFieldsSkillCheck.TitleImage = CType(resources.GetObject("grpbGSUserFieldsSkillCheck.TitleImage"), System.Drawing.Image)
        '
        'tlpSkills
        '
        Me.tlpSkills.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpSkills, "tlpSkills")
        Me.tlpSkills.Controls.Add(Me.flpSkills, 0, 1)
        Me.tlpSkills.Controls.Add(Me.tvSkillCheck, 0, 0)
        Me.tlpSkills.Name = "tlpSkills"
        '
        'flpSkills
        '
        Me.flpSkills.Controls.Add(Me.btnAddCategory)
        Me.flpSkills.Controls.Add(Me.btnAddSkill)
        Me.flpSkills.Controls.Add(Me.btnRemoveSkill)
        resources.ApplyResources(Me.flpSkills, "flpSkills")
        Me.flpSkills.Name = "flpSkills"
        '
        'btnAddCategory
        '
        Me.btnAddCategory.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddCategory.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAddCategory.Image = CType(resources.GetObject("btnAddCategory.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddCategory, "btnAddCategory")
        Me.btnAddCategory.Name = "btnAddCategory"
        Me.btnAddCategory.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAddSkill
        '
        Me.btnAddSkill.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddSkill.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAddSkill.Image = CType(resources.GetObject("btnAddSkill.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddSkill, "btnAddSkill")
        Me.btnAddSkill.Name = "btnAddSkill"
        Me.btnAddSkill.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRemoveSkill
        '
        Me.btnRemoveSkill.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveSkill.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRemoveSkill.Image = CType(resources.GetObject("btnRemoveSkill.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRemoveSkill, "btnRemoveSkill")
        Me.btnRemoveSkill.Name = "btnRemoveSkill"
        Me.btnRemoveSkill.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tvSkillCheck
        '
        Me.tvSkillCheck.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tvSkillCheck.AllowDrop = True
        Me.tvSkillCheck.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tvSkillCheck.BackgroundStyle.Class = "TreeBorderKey"
        Me.tvSkillCheck.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tvSkillCheck.CellEdit = True
        Me.tvSkillCheck.Columns.Add(Me.colSkillName)
        Me.tvSkillCheck.Columns.Add(Me.colActive)
        Me.tvSkillCheck.Columns.Add(Me.colAvailability)
        Me.tvSkillCheck.Columns.Add(Me.colCurrent)
        resources.ApplyResources(Me.tvSkillCheck, "tvSkillCheck")
        Me.tvSkillCheck.DragDropNodeCopyEnabled = False
        Me.tvSkillCheck.ImageList = Me.imglSkillCheck
        Me.tvSkillCheck.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tvSkillCheck.MultiNodeDragDropAllowed = False
        Me.tvSkillCheck.Name = "tvSkillCheck"
        Me.tvSkillCheck.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.nNoCategory})
        Me.tvSkillCheck.NodesConnector = Me.NodeConnector2
        Me.tvSkillCheck.NodeStyle = Me.ElementStyle2
        Me.tvSkillCheck.PathSeparator = ";"
        Me.tvSkillCheck.Styles.Add(Me.ElementStyle2)
        '
        'colSkillName
        '
        Me.colSkillName.Name = "colSkillName"
        resources.ApplyResources(Me.colSkillName, "colSkillName")
        Me.colSkillName.Width.Absolute = 200
        '
        'colActive
        '
        Me.colActive.Name = "colActive"
        resources.ApplyResources(Me.colActive, "colActive")
        Me.colActive.Width.Absolute = 150
        '
        'colAvailability
        '
        Me.colAvailability.Name = "colAvailability"
        resources.ApplyResources(Me.colAvailability, "colAvailability")
        Me.colAvailability.Width.Absolute = 150
        '
        'colCurrent
        '
        Me.colCurrent.Editable = False
        Me.colCurrent.Name = "colCurrent"
        resources.ApplyResources(Me.colCurrent, "colCurrent")
        Me.colCurrent.Width.Absolute = 150
        '
        'imglSkillCheck
        '
        Me.imglSkillCheck.ImageStream = CType(resources.GetObject("imglSkillCheck.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglSkillCheck.TransparentColor = System.Drawing.Color.Transparent
        Me.imglSkillCheck.Images.SetKeyName(0, "Organisation.png")
        Me.imglSkillCheck.Images.SetKeyName(1, "Plan.png")
        '
        'nNoCategory
        '
        Me.nNoCategory.Expanded = True
        Me.nNoCategory.ImageIndex = 0
        Me.nNoCategory.Name = "nNoCategory"
        resources.ApplyResources(Me.nNoCategory, "nNoCategory")
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'tlpAttributes
        '
        Me.tlpAttributes.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAttributes, "tlpAttributes")
        Me.tlpAttributes.Controls.Add(Me.grpbGSUserFieldsInformations, 0, 0)
        Me.tlpAttributes.Controls.Add(Me.flpAttributes, 0, 1)
        Me.tlpAttributes.Name = "tlpAttributes"
        '
        'grpbGSUserFieldsInformations
        '
        Me.grpbGSUserFieldsInformations.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpbGSUserFieldsInformations.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpbGSUserFieldsInformations.Controls.Add(Me.tvGSUserFieldsInformations)
        resources.ApplyResources(Me.grpbGSUserFieldsInformations, "grpbGSUserFieldsInformations")
        Me.grpbGSUserFieldsInformations.Name = "grpbGSUserFieldsInformations"
        '
        '
        '
        Me.grpbGSUserFieldsInformations.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpbGSUserFieldsInformations.Style.BackColorGradientAngle = 90
        Me.grpbGSUserFieldsInformations.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpbGSUserFieldsInformations.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsInformations.Style.BorderBottomWidth = 1
        Me.grpbGSUserFieldsInformations.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpbGSUserFieldsInformations.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsInformations.Style.BorderLeftWidth = 1
        Me.grpbGSUserFieldsInformations.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsInformations.Style.BorderRightWidth = 1
        Me.grpbGSUserFieldsInformations.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpbGSUserFieldsInformations.Style.BorderTopWidth = 1
        Me.grpbGSUserFieldsInformations.Style.CornerDiameter = 4
        Me.grpbGSUserFieldsInformations.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpbGSUserFieldsInformations.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpbGSUserFieldsInformations.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpbGSUserFieldsInformations.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpbGSUserFieldsInformations.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpbGSUserFieldsInformations.TitleImage = CType(resources.GetObject("grpbGSUserFieldsInformations.TitleImage"), System.Drawing.Image)
        '
        'tvGSUserFieldsInformations
        '
        Me.tvGSUserFieldsInformations.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tvGSUserFieldsInformations.AllowDrop = True
        Me.tvGSUserFieldsInformations.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tvGSUserFieldsInformations.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tvGSUserFieldsInformations.Columns.Add(Me.chCaption)
        Me.tvGSUserFieldsInformations.Columns.Add(Me.chDatatyp)
        Me.tvGSUserFieldsInformations.Columns.Add(Me.chVisibility)
        resources.ApplyResources(Me.tvGSUserFieldsInformations, "tvGSUserFieldsInformations")
        Me.tvGSUserFieldsInformations.ImageList = Me.imglUserFields
        Me.tvGSUserFieldsInformations.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tvGSUserFieldsInformations.Name = "tvGSUserFieldsInformations"
        Me.tvGSUserFieldsInformations.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.nInternal, Me.nCustom})
        Me.tvGSUserFieldsInformations.NodesConnector = Me.NodeConnector1
        Me.tvGSUserFieldsInformations.NodeStyle = Me.ElementStyle1
        Me.tvGSUserFieldsInformations.PathSeparator = ";"
        Me.tvGSUserFieldsInformations.Styles.Add(Me.ElementStyle1)
        '
        'chCaption
        '
        Me.chCaption.Name = "chCaption"
        resources.ApplyResources(Me.chCaption, "chCaption")
        Me.chCaption.Width.Absolute = 200
        '
        'chDatatyp
        '
        Me.chDatatyp.Name = "chDatatyp"
        resources.ApplyResources(Me.chDatatyp, "chDatatyp")
        Me.chDatatyp.Visible = False
        Me.chDatatyp.Width.Absolute = 150
        '
        'chVisibility
        '
        Me.chVisibility.Name = "chVisibility"
        resources.ApplyResources(Me.chVisibility, "chVisibility")
        Me.chVisibility.Width.Absolute = 150
        '
        'imglUserFields
        '
        Me.imglUserFields.ImageStream = CType(resources.GetObject("imglUserFields.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglUserFields.TransparentColor = System.Drawing.Color.Transparent
        Me.imglUserFields.Images.SetKeyName(0, "Organisation.png")
        Me.imglUserFields.Images.SetKeyName(1, "Lock.png")
        Me.imglUserFields.Images.SetKeyName(2, "Properties.png")
        '
        'nInternal
        '
        Me.nInternal.Expanded = True
        Me.nInternal.ImageIndex = 1
        Me.nInternal.Name = "nInternal"
        resources.ApplyResources(Me.nInternal, "nInternal")
        '
        'nCustom
        '
        Me.nCustom.Expanded = True
        Me.nCustom.ImageIndex = 0
        Me.nCustom.Name = "nCustom"
        resources.ApplyResources(Me.nCustom, "nCustom")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'flpAttributes
        '
        Me.flpAttributes.Controls.Add(Me.btnAddAttribute)
        Me.flpAttributes.Controls.Add(Me.btnRemoveAttribute)
        resources.ApplyResources(Me.flpAttributes, "flpAttributes")
        Me.flpAttributes.Name = "flpAttributes"
        '
        'btnAddAttribute
        '
        Me.btnAddAttribute.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddAttribute.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAddAttribute.Image = CType(resources.GetObject("btnAddAttribute.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddAttribute, "btnAddAttribute")
        Me.btnAddAttribute.Name = "btnAddAttribute"
        Me.btnAddAttribute.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRemoveAttribute
        '
        Me.btnRemoveAttribute.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveAttribute.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRemoveAttribute.Image = CType(resources.GetObject("btnRemoveAttribute.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRemoveAttribute, "btnRemoveAttribute")
        Me.btnRemoveAttribute.Name = "btnRemoveAttribute"
        Me.btnRemoveAttribute.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Userfields
        '
        Me.Userfields.AttachedControl = Me.tcpUserfields
        Me.Userfields.Image = CType(resources.GetObject("Userfields.Image"), System.Drawing.Image)
        Me.Userfields.Name = "Userfields"
        resources.ApplyResources(Me.Userfields, "Userfields")
        '
        'SwitchButtonItem1
        '
        Me.SwitchButtonItem1.Name = "SwitchButtonItem1"
        resources.ApplyResources(Me.SwitchButtonItem1, "SwitchButtonItem1")
        '
        'flpGlobalSettingsDefaultButtons
        '
        resources.ApplyResources(Me.flpGlobalSettingsDefaultButtons, "flpGlobalSettingsDefaultButtons")
        Me.flpGlobalSettingsDefaultButtons.Controls.Add(Me.btnPopUpOut)
        Me.flpGlobalSettingsDefaultButtons.Controls.Add(Me.btnPopUpIn)
        Me.flpGlobalSettingsDefaultButtons.Controls.Add(Me.btnCancel)
        Me.flpGlobalSettingsDefaultButtons.Controls.Add(Me.btnSave)
        Me.flpGlobalSettingsDefaultButtons.Name = "flpGlobalSettingsDefaultButtons"
        '
        'btnPopUpOut
        '
        Me.btnPopUpOut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpOut.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPopUpOut.Image = CType(resources.GetObject("btnPopUpOut.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpOut, "btnPopUpOut")
        Me.btnPopUpOut.Name = "btnPopUpOut"
        Me.btnPopUpOut.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPopUpIn
        '
        Me.btnPopUpIn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpIn.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPopUpIn.Image = CType(resources.GetObject("btnPopUpIn.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpIn, "btnPopUpIn")
        Me.btnPopUpIn.Name = "btnPopUpIn"
        Me.btnPopUpIn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tlpGlobalSettings
        '
        Me.tlpGlobalSettings.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpGlobalSettings, "tlpGlobalSettings")
        Me.tlpGlobalSettings.Controls.Add(Me.tabControlGlobalSettings, 0, 0)
        Me.tlpGlobalSettings.Controls.Add(Me.flpGlobalSettingsDefaultButtons, 0, 1)
        Me.tlpGlobalSettings.Name = "tlpGlobalSettings"
        '
        'imglWarnError
        '
        Me.imglWarnError.ImageStream = CType(resources.GetObject("imglWarnError.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglWarnError.TransparentColor = System.Drawing.Color.Transparent
        Me.imglWarnError.Images.SetKeyName(0, "No.png")
        Me.imglWarnError.Images.SetKeyName(1, "Warning.png")
        '
        'PanelGlobalSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tlpGlobalSettings)
        Me.Name = "PanelGlobalSettings"
        CType(Me.tabControlGlobalSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControlGlobalSettings.ResumeLayout(False)
        Me.tcpExtended.ResumeLayout(False)
        Me.pnlExtendedBackdrop.ResumeLayout(False)
        Me.tlpGlobalSettingsExtended.ResumeLayout(False)
        Me.tlpGlobalSettingsExtended.PerformLayout()
        Me.grpRemoveLockForYear.ResumeLayout(False)
        Me.tlpGSExtendedRemovYearLock.ResumeLayout(False)
        Me.grpLockYear.ResumeLayout(False)
        Me.tlpGSExtendedLockYear.ResumeLayout(False)
        Me.grpOrganisationName.ResumeLayout(False)
        Me.grpOrganisationName.PerformLayout()
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.grpAutoUpdate.ResumeLayout(False)
        Me.tlpGSAutoUpdate.ResumeLayout(False)
        Me.tlpGSAutoUpdate.PerformLayout()
        Me.grpNotifications.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel2.ResumeLayout(False)
        Me.grpCalculation.ResumeLayout(False)
        Me.tlpGSExtendedCalculation.ResumeLayout(False)
        Me.tlpGSExtendedCalculation.PerformLayout()
        Me.grpView.ResumeLayout(False)
        Me.tlpGSExtendedView.ResumeLayout(False)
        Me.grpUserRights.ResumeLayout(False)
        Me.grpUserRights.PerformLayout()
        Me.tlpGlobalSettingsUserRights.ResumeLayout(False)
        Me.tlpGlobalSettingsUserRights.PerformLayout()
        Me.grpbModules.ResumeLayout(False)
        Me.tlpGSExtendedModules.ResumeLayout(False)
        Me.grpPicture.ResumeLayout(False)
        Me.grpPicture.PerformLayout()
        Me.DoubleBufferedTableLayoutPanel3.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel3.PerformLayout()
        Me.tcpGlobalSettingsDefault.ResumeLayout(False)
        Me.pnlDefaultBackdrop.ResumeLayout(False)
        Me.tlpGlobalSettingsDefaults.ResumeLayout(False)
        Me.tlpGlobalSettingsDefaults.PerformLayout()
        CType(Me.numEntireDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOverTimeDeductionHalfDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpExpirationDate.ResumeLayout(False)
        CType(Me.numAnnualLeave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaxOvertimeOvercharge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcpUserfields.ResumeLayout(False)
        Me.tlpGSUserfields.ResumeLayout(False)
        Me.grpbGSUserFieldsSkillCheck.ResumeLayout(False)
        Me.tlpSkills.ResumeLayout(False)
        Me.flpSkills.ResumeLayout(False)
        CType(Me.tvSkillCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpAttributes.ResumeLayout(False)
        Me.grpbGSUserFieldsInformations.ResumeLayout(False)
        CType(Me.tvGSUserFieldsInformations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpAttributes.ResumeLayout(False)
        Me.flpGlobalSettingsDefaultButtons.ResumeLayout(False)
        Me.tlpGlobalSettings.ResumeLayout(False)
        Me.tlpGlobalSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
