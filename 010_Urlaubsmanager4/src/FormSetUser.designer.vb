Partial Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

    'WICHTIG: Der folgende Prozeduraufruf ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit diesem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetUser))
        Me.tcpUserfields = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpUserfields = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.tvGSUserFieldsInformations = New DevComponents.AdvTree.AdvTree()
        Me.chProperty = New DevComponents.AdvTree.ColumnHeader()
        Me.chAssignedValue = New DevComponents.AdvTree.ColumnHeader()
        Me.nInternal = New DevComponents.AdvTree.Node()
        Me.nExternal = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.tlpUserFieldButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnUserFieldsReset = New DevComponents.DotNetBar.ButtonX()
        Me.btnEditUserFields = New DevComponents.DotNetBar.ButtonX()
        Me.tiUserfields = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tlpFormUserInformations = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.tabControlUserInformations = New DevComponents.DotNetBar.TabControl()
        Me.tcpUserInfo = New DevComponents.DotNetBar.TabControlPanel()
        Me.pnlInfoBackdrop = New DevComponents.DotNetBar.PanelEx()
        Me.tlpInfoTab = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.gpBaseData = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpBaseData = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblFirstName = New DevComponents.DotNetBar.LabelX()
        Me.txtFirstName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtEMail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblSurname = New DevComponents.DotNetBar.LabelX()
        Me.lblOrganisationalUnit = New DevComponents.DotNetBar.LabelX()
        Me.lblRegion = New DevComponents.DotNetBar.LabelX()
        Me.cboOrganisationalUnit = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.orgUnitsBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.cboHolidayList = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblEMail = New DevComponents.DotNetBar.LabelX()
        Me.txtSurname = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblPersonalNumber = New DevComponents.DotNetBar.LabelX()
        Me.txtPersonalNumber = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.dtiBirthday = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblBirthday = New DevComponents.DotNetBar.LabelX()
        Me.lblGender = New DevComponents.DotNetBar.LabelX()
        Me.cboGender = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cboGenderMale = New DevComponents.Editors.ComboItem()
        Me.cboGenderFemale = New DevComponents.Editors.ComboItem()
        Me.cboGenderUnknown = New DevComponents.Editors.ComboItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkTeamleaderFolder = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPublicFolder = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPersonalFolder = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.pnlWorktime = New System.Windows.Forms.Panel()
        Me.PeriodicWorkingDay1 = New Urlaubsmanager4.PanelPeriodicWorkingDay()
        Me.gpSubstitutions = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpUserInformations = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblSubstitution = New DevComponents.DotNetBar.LabelX()
        Me.lblSubstitutionRequestUponApplicationRequired = New DevComponents.DotNetBar.LabelX()
        Me.pnlDeputy = New System.Windows.Forms.Panel()
        Me.btnDeputyReset = New DevComponents.DotNetBar.ButtonX()
        Me.btnSelectDeputy = New DevComponents.DotNetBar.ButtonX()
        Me.txtDeputy = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.sbtnSubstitution = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblSubstitutionLimit = New DevComponents.DotNetBar.LabelX()
        Me.lblSubstitutionLimitAction = New DevComponents.DotNetBar.LabelX()
        Me.cboSubstitutionLimitAction = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cboSubstitutionLimitAction_ItemNone = New DevComponents.Editors.ComboItem()
        Me.cboSubstitutionLimitAction_ItemWarning = New DevComponents.Editors.ComboItem()
        Me.cboSubstitutionLimitAction_ItemFail = New DevComponents.Editors.ComboItem()
        Me.numSubstitutionLimit = New System.Windows.Forms.NumericUpDown()
        Me.flpImportButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDummy = New DevComponents.DotNetBar.ButtonX()
        Me.btnImportFromAD = New DevComponents.DotNetBar.ButtonX()
        Me.btnCopyFromUser = New DevComponents.DotNetBar.ButtonX()
        Me.grpUserAuthentification = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpUserAuthentification = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblWindowsUser = New DevComponents.DotNetBar.LabelX()
        Me.txtWindowsUser = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnWinUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnResetWinUser = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblExchange = New DevComponents.DotNetBar.LabelX()
        Me.txtExchange = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnExchangeUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnResetExchange = New DevComponents.DotNetBar.ButtonX()
        Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblPassword = New DevComponents.DotNetBar.LabelX()
        Me.lblWebModuleLoginName = New DevComponents.DotNetBar.LabelX()
        Me.txtWebModuleLoginName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tiInformation = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpRemainingLeave = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpRemainingLeave = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.gpDefaultValues = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpDefaults = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnApplyAnnualLeaveToAllYears = New DevComponents.DotNetBar.ButtonX()
        Me.lblDateOfEntry = New DevComponents.DotNetBar.LabelX()
        Me.lblDateOfExpiration = New DevComponents.DotNetBar.LabelX()
        Me.dtiDateOfEntry = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtiDateOfExpiration = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblAnnualLeave = New DevComponents.DotNetBar.LabelX()
        Me.numAnnualLeave = New System.Windows.Forms.NumericUpDown()
        Me.lblVacationExpiryDate = New DevComponents.DotNetBar.LabelX()
        Me.dtiVacationExpiryDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.btnApplyExpiryDateToAllYears = New DevComponents.DotNetBar.ButtonX()
        Me.gpYearData = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstRemainingLeave = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colDataYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRemLastYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colPaymentsBefore = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAnnualLeave = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSpecialLeave = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colModifiers = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colEntitlement = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colApproved = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRequested = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colExpired = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colPaymentsAfter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRemCurrent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpOvertime = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lblCarry = New DevComponents.DotNetBar.LabelX()
        Me.carryText = New DevComponents.DotNetBar.LabelX()
        Me.lblAvaliable = New DevComponents.DotNetBar.LabelX()
        Me.lblTaken = New DevComponents.DotNetBar.LabelX()
        Me.lblTotal = New DevComponents.DotNetBar.LabelX()
        Me.avaliableText = New DevComponents.DotNetBar.LabelX()
        Me.takenText = New DevComponents.DotNetBar.LabelX()
        Me.totalText = New DevComponents.DotNetBar.LabelX()
        Me.btnEditOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.tlpButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnNew = New DevComponents.DotNetBar.ButtonX()
        Me.btnEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnDelete = New DevComponents.DotNetBar.ButtonX()
        Me.btnEntryOverview = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnualCalendar = New DevComponents.DotNetBar.ButtonX()
        Me.btnRecalculateYear = New DevComponents.DotNetBar.ButtonX()
        Me.tiLeaveData = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpDependencies = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpDependencies = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpAbsencesSubjectToAuthorise = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpAbsencesSubjectToAuthorise = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.rbtnLikeDefault = New System.Windows.Forms.RadioButton()
        Me.rbtnUserDefined = New System.Windows.Forms.RadioButton()
        Me.lstvAbsencesAuthorise = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColAbsAuthName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpSkills = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpSkills = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.tvSkillCheck = New DevComponents.AdvTree.AdvTree()
        Me.colCategoryName = New DevComponents.AdvTree.ColumnHeader()
        Me.colCategoryValue = New DevComponents.AdvTree.ColumnHeader()
        Me.imglSkillCheck = New System.Windows.Forms.ImageList(Me.components)
        Me.nNoCategory = New DevComponents.AdvTree.Node()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.grpResponsibilitiesForOsgUnit = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpResponsibilitiesForOsgUnit = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpResponsibilitiesForOsgUnit = New System.Windows.Forms.FlowLayoutPanel()
        Me.numEntryApprovalCount = New System.Windows.Forms.NumericUpDown()
        Me.lblApprovalNeeded = New DevComponents.DotNetBar.LabelX()
        Me.lstvResponsibilitiesForOrganisationalUnit = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colLeaderPriority = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLeaderUID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLeaderFirstName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLeaderSurname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLeaderOrganisationalUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imglResponsibilities = New System.Windows.Forms.ImageList(Me.components)
        Me.grpExclusions = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOrganisationalUnit = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstvExclusionUser = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColEmployeeName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOrgUnitName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.flpExclusions = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnAddExclusion = New DevComponents.DotNetBar.ButtonX()
        Me.btnRemoveExclusion = New DevComponents.DotNetBar.ButtonX()
        Me.tiDependencies = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpAuthorisations = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpAuthorisations = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpUserVisibleState = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpUserVisibleState = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.rbtnHidden = New System.Windows.Forms.RadioButton()
        Me.rbtnUserVisible = New System.Windows.Forms.RadioButton()
        Me.tlpAuthorisationButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnFullAccess = New DevComponents.DotNetBar.ButtonX()
        Me.btnAdministration = New DevComponents.DotNetBar.ButtonX()
        Me.btnFromUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnRemoveAll = New DevComponents.DotNetBar.ButtonX()
        Me.lstvAuthorisations = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colAuthHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpOrgUnitAuths = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpAssignedAuthorisations = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstvAssignedAuthForOrgUnit = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColOuaOrganisationalUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOuaAssignment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpUserRanks = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstvUserRanks = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColUrOrganisationalUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColUrLevel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tiAuthorisations = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpMemo = New DevComponents.DotNetBar.TabControlPanel()
        Me.pnlMemoBackdrop = New DevComponents.DotNetBar.PanelEx()
        Me.tlpMemo = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.txtPublic = New System.Windows.Forms.TextBox()
        Me.txtPrivate = New System.Windows.Forms.TextBox()
        Me.lblPrivateInfo = New DevComponents.DotNetBar.LabelX()
        Me.lblPublicInfo = New DevComponents.DotNetBar.LabelX()
        Me.txtUrlExample = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tiMemo = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.lblActivePassive = New DevComponents.DotNetBar.LabelX()
        Me.Node2 = New DevComponents.AdvTree.Node()
        Me.ColUserAuthorisation = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.imglActivePassive = New System.Windows.Forms.ImageList(Me.components)
        Me.tcpUserfields.SuspendLayout()
        Me.tlpUserfields.SuspendLayout()
        CType(Me.tvGSUserFieldsInformations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpUserFieldButtons.SuspendLayout()
        Me.tlpFormUserInformations.SuspendLayout()
        CType(Me.tabControlUserInformations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControlUserInformations.SuspendLayout()
        Me.tcpUserInfo.SuspendLayout()
        Me.pnlInfoBackdrop.SuspendLayout()
        Me.tlpInfoTab.SuspendLayout()
        Me.gpBaseData.SuspendLayout()
        Me.tlpBaseData.SuspendLayout()
        CType(Me.orgUnitsBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiBirthday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlWorktime.SuspendLayout()
        Me.gpSubstitutions.SuspendLayout()
        Me.tlpUserInformations.SuspendLayout()
        Me.pnlDeputy.SuspendLayout()
        CType(Me.numSubstitutionLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpImportButtons.SuspendLayout()
        Me.grpUserAuthentification.SuspendLayout()
        Me.tlpUserAuthentification.SuspendLayout()
        Me.tcpRemainingLeave.SuspendLayout()
        Me.tlpRemainingLeave.SuspendLayout()
        Me.gpDefaultValues.SuspendLayout()
        Me.tlpDefaults.SuspendLayout()
        CType(Me.dtiDateOfEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiDateOfExpiration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAnnualLeave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiVacationExpiryDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpYearData.SuspendLayout()
        Me.grpOvertime.SuspendLayout()
        Me.tlpButtons.SuspendLayout()
        Me.tcpDependencies.SuspendLayout()
        Me.tlpDependencies.SuspendLayout()
        Me.grpAbsencesSubjectToAuthorise.SuspendLayout()
        Me.tlpAbsencesSubjectToAuthorise.SuspendLayout()
        Me.grpSkills.SuspendLayout()
        Me.tlpSkills.SuspendLayout()
        CType(Me.tvSkillCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpResponsibilitiesForOsgUnit.SuspendLayout()
        Me.tlpResponsibilitiesForOsgUnit.SuspendLayout()
        Me.flpResponsibilitiesForOsgUnit.SuspendLayout()
        CType(Me.numEntryApprovalCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExclusions.SuspendLayout()
        Me.tlpOrganisationalUnit.SuspendLayout()
        Me.flpExclusions.SuspendLayout()
        Me.tcpAuthorisations.SuspendLayout()
        Me.tlpAuthorisations.SuspendLayout()
        Me.grpUserVisibleState.SuspendLayout()
        Me.tlpUserVisibleState.SuspendLayout()
        Me.tlpAuthorisationButtons.SuspendLayout()
        Me.tlpOrgUnitAuths.SuspendLayout()
        Me.grpAssignedAuthorisations.SuspendLayout()
        Me.grpUserRanks.SuspendLayout()
        Me.tcpMemo.SuspendLayout()
        Me.pnlMemoBackdrop.SuspendLayout()
        Me.tlpMemo.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.flpUserInformationsButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcpUserfields
        '
        Me.tcpUserfields.Controls.Add(Me.tlpUserfields)
        resources.ApplyResources(Me.tcpUserfields, "tcpUserfields")
        Me.tcpUserfields.Name = "tcpUserfields"
        Me.tcpUserfields.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpUserfields.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpUserfields.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpUserfields.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpUserfields.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpUserfields.Style.GradientAngle = 90
        Me.tcpUserfields.TabItem = Me.tiUserfields
        '
        'tlpUserfields
        '
        Me.tlpUserfields.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUserfields, "tlpUserfields")
        Me.tlpUserfields.Controls.Add(Me.tvGSUserFieldsInformations, 0, 0)
        Me.tlpUserfields.Controls.Add(Me.tlpUserFieldButtons, 1, 0)
        Me.tlpUserfields.Name = "tlpUserfields"
        '
        'tvGSUserFieldsInformations
        '
        Me.tvGSUserFieldsInformations.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tvGSUserFieldsInformations.AllowDrop = True
        Me.tvGSUserFieldsInformations.BackColor = System.Drawing.SystemColors.Window
        Me.tvGSUserFieldsInformations.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tvGSUserFieldsInformations.Columns.Add(Me.chProperty)
        Me.tvGSUserFieldsInformations.Columns.Add(Me.chAssignedValue)
        resources.ApplyResources(Me.tvGSUserFieldsInformations, "tvGSUserFieldsInformations")
        Me.tvGSUserFieldsInformations.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tvGSUserFieldsInformations.Name = "tvGSUserFieldsInformations"
        Me.tvGSUserFieldsInformations.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.nInternal, Me.nExternal})
        Me.tvGSUserFieldsInformations.NodesConnector = Me.NodeConnector1
        Me.tvGSUserFieldsInformations.NodeStyle = Me.ElementStyle1
        Me.tvGSUserFieldsInformations.PathSeparator = ";"
        Me.tvGSUserFieldsInformations.Styles.Add(Me.ElementStyle1)
        '
        'chProperty
        '
        Me.chProperty.Name = "chProperty"
        resources.ApplyResources(Me.chProperty, "chProperty")
        Me.chProperty.Width.Absolute = 200
        '
        'chAssignedValue
        '
        Me.chAssignedValue.Name = "chAssignedValue"
        Me.chAssignedValue.StretchToFill = True
        resources.ApplyResources(Me.chAssignedValue, "chAssignedValue")
        Me.chAssignedValue.Width.Absolute = 150
        '
        'nInternal
        '
        Me.nInternal.Expanded = True
        Me.nInternal.ImageIndex = 0
        Me.nInternal.Name = "nInternal"
        resources.ApplyResources(Me.nInternal, "nInternal")
        '
        'nExternal
        '
        Me.nExternal.Expanded = True
        Me.nExternal.Name = "nExternal"
        resources.ApplyResources(Me.nExternal, "nExternal")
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
        'tlpUserFieldButtons
        '
        resources.ApplyResources(Me.tlpUserFieldButtons, "tlpUserFieldButtons")
        Me.tlpUserFieldButtons.BackColor = System.Drawing.Color.Transparent
        Me.tlpUserFieldButtons.Controls.Add(Me.btnUserFieldsReset, 0, 1)
        Me.tlpUserFieldButtons.Controls.Add(Me.btnEditUserFields, 0, 0)
        Me.tlpUserFieldButtons.Name = "tlpUserFieldButtons"
        '
        'btnUserFieldsReset
        '
        Me.btnUserFieldsReset.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnUserFieldsReset.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnUserFieldsReset, "btnUserFieldsReset")
        Me.btnUserFieldsReset.Name = "btnUserFieldsReset"
        Me.btnUserFieldsReset.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnEditUserFields
        '
        Me.btnEditUserFields.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditUserFields.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnEditUserFields, "btnEditUserFields")
        Me.btnEditUserFields.Name = "btnEditUserFields"
        Me.btnEditUserFields.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiUserfields
        '
        Me.tiUserfields.AttachedControl = Me.tcpUserfields
        Me.tiUserfields.Image = CType(resources.GetObject("tiUserfields.Image"), System.Drawing.Image)
        Me.tiUserfields.Name = "tiUserfields"
        resources.ApplyResources(Me.tiUserfields, "tiUserfields")
        '
        'tlpFormUserInformations
        '
        Me.tlpFormUserInformations.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpFormUserInformations, "tlpFormUserInformations")
        Me.tlpFormUserInformations.Controls.Add(Me.tabControlUserInformations, 0, 0)
        Me.tlpFormUserInformations.Controls.Add(Me.pnlFooter, 0, 1)
        Me.tlpFormUserInformations.Name = "tlpFormUserInformations"
        '
        'tabControlUserInformations
        '
        Me.tabControlUserInformations.BackColor = System.Drawing.Color.Transparent
        Me.tabControlUserInformations.CanReorderTabs = True
        Me.tabControlUserInformations.Controls.Add(Me.tcpUserInfo)
        Me.tabControlUserInformations.Controls.Add(Me.tcpRemainingLeave)
        Me.tabControlUserInformations.Controls.Add(Me.tcpDependencies)
        Me.tabControlUserInformations.Controls.Add(Me.tcpUserfields)
        Me.tabControlUserInformations.Controls.Add(Me.tcpAuthorisations)
        Me.tabControlUserInformations.Controls.Add(Me.tcpMemo)
        resources.ApplyResources(Me.tabControlUserInformations, "tabControlUserInformations")
        Me.tabControlUserInformations.ForeColor = System.Drawing.Color.Black
        Me.tabControlUserInformations.Name = "tabControlUserInformations"
        Me.tabControlUserInformations.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabControlUserInformations.SelectedTabIndex = 0
        Me.tabControlUserInformations.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005Dock
        Me.tabControlUserInformations.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tabControlUserInformations.Tabs.Add(Me.tiInformation)
        Me.tabControlUserInformations.Tabs.Add(Me.tiLeaveData)
        Me.tabControlUserInformations.Tabs.Add(Me.tiDependencies)
        Me.tabControlUserInformations.Tabs.Add(Me.tiAuthorisations)
        Me.tabControlUserInformations.Tabs.Add(Me.tiUserfields)
        Me.tabControlUserInformations.Tabs.Add(Me.tiMemo)
        '
        'tcpUserInfo
        '
        Me.tcpUserInfo.Controls.Add(Me.pnlInfoBackdrop)
        resources.ApplyResources(Me.tcpUserInfo, "tcpUserInfo")
        Me.tcpUserInfo.Name = "tcpUserInfo"
        Me.tcpUserInfo.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpUserInfo.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpUserInfo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpUserInfo.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpUserInfo.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpUserInfo.Style.GradientAngle = 90
        Me.tcpUserInfo.TabItem = Me.tiInformation
        '
        'pnlInfoBackdrop
        '
        Me.pnlInfoBackdrop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlInfoBackdrop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlInfoBackdrop.Controls.Add(Me.tlpInfoTab)
        resources.ApplyResources(Me.pnlInfoBackdrop, "pnlInfoBackdrop")
        Me.pnlInfoBackdrop.Name = "pnlInfoBackdrop"
        Me.pnlInfoBackdrop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlInfoBackdrop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlInfoBackdrop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlInfoBackdrop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlInfoBackdrop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlInfoBackdrop.Style.GradientAngle = 90
        '
        'tlpInfoTab
        '
        resources.ApplyResources(Me.tlpInfoTab, "tlpInfoTab")
        Me.tlpInfoTab.Controls.Add(Me.gpBaseData, 0, 1)
        Me.tlpInfoTab.Controls.Add(Me.pnlWorktime, 1, 1)
        Me.tlpInfoTab.Controls.Add(Me.gpSubstitutions, 2, 2)
        Me.tlpInfoTab.Controls.Add(Me.flpImportButtons, 0, 0)
        Me.tlpInfoTab.Controls.Add(Me.grpUserAuthentification, 0, 2)
        Me.tlpInfoTab.Name = "tlpInfoTab"
        '
        'gpBaseData
        '
        resources.ApplyResources(Me.gpBaseData, "gpBaseData")
        Me.gpBaseData.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpBaseData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpBaseData.Controls.Add(Me.tlpBaseData)
        Me.gpBaseData.Name = "gpBaseData"
        Me.gpBaseData.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpBaseData.Style.BackColorGradientAngle = 90
        Me.gpBaseData.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpBaseData.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBaseData.Style.BorderBottomWidth = 1
        Me.gpBaseData.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpBaseData.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBaseData.Style.BorderLeftWidth = 1
        Me.gpBaseData.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBaseData.Style.BorderRightWidth = 1
        Me.gpBaseData.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBaseData.Style.BorderTopWidth = 1
        Me.gpBaseData.Style.CornerDiameter = 4
        Me.gpBaseData.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpBaseData.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpBaseData.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpBaseData.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.gpBaseData.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpBaseData.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpBaseData
        '
        resources.ApplyResources(Me.tlpBaseData, "tlpBaseData")
        Me.tlpBaseData.Controls.Add(Me.lblFirstName, 1, 1)
        Me.tlpBaseData.Controls.Add(Me.txtFirstName, 2, 1)
        Me.tlpBaseData.Controls.Add(Me.txtEMail, 2, 6)
        Me.tlpBaseData.Controls.Add(Me.lblSurname, 1, 2)
        Me.tlpBaseData.Controls.Add(Me.lblOrganisationalUnit, 1, 3)
        Me.tlpBaseData.Controls.Add(Me.lblRegion, 1, 5)
        Me.tlpBaseData.Controls.Add(Me.cboOrganisationalUnit, 2, 3)
        Me.tlpBaseData.Controls.Add(Me.cboHolidayList, 2, 5)
        Me.tlpBaseData.Controls.Add(Me.lblEMail, 1, 6)
        Me.tlpBaseData.Controls.Add(Me.txtSurname, 2, 2)
        Me.tlpBaseData.Controls.Add(Me.lblPersonalNumber, 1, 4)
        Me.tlpBaseData.Controls.Add(Me.txtPersonalNumber, 2, 4)
        Me.tlpBaseData.Controls.Add(Me.dtiBirthday, 2, 8)
        Me.tlpBaseData.Controls.Add(Me.lblBirthday, 1, 8)
        Me.tlpBaseData.Controls.Add(Me.lblGender, 1, 7)
        Me.tlpBaseData.Controls.Add(Me.cboGender, 2, 7)
        Me.tlpBaseData.Controls.Add(Me.Panel1, 2, 9)
        Me.tlpBaseData.Controls.Add(Me.LabelX3, 1, 9)
        Me.tlpBaseData.Name = "tlpBaseData"
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFirstName.Name = "lblFirstName"
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtFirstName.Border.Class = "TextBoxBorder"
        Me.txtFirstName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFirstName.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFirstName.ForeColor = System.Drawing.Color.Black
        Me.txtFirstName.Name = "txtFirstName"
        '
        'txtEMail
        '
        resources.ApplyResources(Me.txtEMail, "txtEMail")
        Me.txtEMail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtEMail.Border.Class = "TextBoxBorder"
        Me.txtEMail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEMail.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEMail.ForeColor = System.Drawing.Color.Black
        Me.txtEMail.Name = "txtEMail"
        '
        'lblSurname
        '
        resources.ApplyResources(Me.lblSurname, "lblSurname")
        Me.lblSurname.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSurname.Name = "lblSurname"
        '
        'lblOrganisationalUnit
        '
        resources.ApplyResources(Me.lblOrganisationalUnit, "lblOrganisationalUnit")
        Me.lblOrganisationalUnit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOrganisationalUnit.Name = "lblOrganisationalUnit"
        '
        'lblRegion
        '
        resources.ApplyResources(Me.lblRegion, "lblRegion")
        Me.lblRegion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRegion.Name = "lblRegion"
        '
        'cboOrganisationalUnit
        '
        resources.ApplyResources(Me.cboOrganisationalUnit, "cboOrganisationalUnit")
        Me.cboOrganisationalUnit.DataSource = Me.orgUnitsBS
        Me.cboOrganisationalUnit.DisplayMember = "Name"
        Me.cboOrganisationalUnit.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboOrganisationalUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrganisationalUnit.FormattingEnabled = True
        Me.cboOrganisationalUnit.Name = "cboOrganisationalUnit"
        Me.cboOrganisationalUnit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'orgUnitsBS
        '
        Me.orgUnitsBS.DataSource = GetType(EvroLor.UserManagement.OrganisationalUnit)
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
        'lblEMail
        '
        resources.ApplyResources(Me.lblEMail, "lblEMail")
        Me.lblEMail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEMail.Name = "lblEMail"
        '
        'txtSurname
        '
        resources.ApplyResources(Me.txtSurname, "txtSurname")
        Me.txtSurname.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtSurname.Border.Class = "TextBoxBorder"
        Me.txtSurname.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSurname.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSurname.ForeColor = System.Drawing.Color.Black
        Me.txtSurname.Name = "txtSurname"
        '
        'lblPersonalNumber
        '
        resources.ApplyResources(Me.lblPersonalNumber, "lblPersonalNumber")
        Me.lblPersonalNumber.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPersonalNumber.Name = "lblPersonalNumber"
        '
        'txtPersonalNumber
        '
        resources.ApplyResources(Me.txtPersonalNumber, "txtPersonalNumber")
        Me.txtPersonalNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtPersonalNumber.Border.Class = "TextBoxBorder"
        Me.txtPersonalNumber.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPersonalNumber.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPersonalNumber.ForeColor = System.Drawing.Color.Black
        Me.txtPersonalNumber.Name = "txtPersonalNumber"
        '
        'dtiBirthday
        '
        '
        '
        '
        Me.dtiBirthday.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dtiBirthday.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiBirthday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiBirthday.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiBirthday.ButtonDropDown.Visible = True
        Me.dtiBirthday.IsPopupCalendarOpen = False
        resources.ApplyResources(Me.dtiBirthday, "dtiBirthday")
        Me.dtiBirthday.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtiBirthday.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiBirthday.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiBirthday.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiBirthday.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiBirthday.MonthCalendar.ClearButtonVisible = True
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiBirthday.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiBirthday.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiBirthday.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiBirthday.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiBirthday.MonthCalendar.MarkedDates"), Date())
        Me.dtiBirthday.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiBirthday.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiBirthday.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiBirthday.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiBirthday.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiBirthday.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiBirthday.MonthCalendar.TodayButtonVisible = True
        Me.dtiBirthday.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiBirthday.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiBirthday.Name = "dtiBirthday"
        Me.dtiBirthday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblBirthday
        '
        resources.ApplyResources(Me.lblBirthday, "lblBirthday")
        Me.lblBirthday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBirthday.Name = "lblBirthday"
        '
        'lblGender
        '
        resources.ApplyResources(Me.lblGender, "lblGender")
        Me.lblGender.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblGender.Name = "lblGender"
        '
        'cboGender
        '
        resources.ApplyResources(Me.cboGender, "cboGender")
        Me.cboGender.DisplayMember = "Text"
        Me.cboGender.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGender.FormattingEnabled = True
        Me.cboGender.Items.AddRange(New Object() {Me.cboGenderMale, Me.cboGenderFemale, Me.cboGenderUnknown})
        Me.cboGender.Name = "cboGender"
        Me.cboGender.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cboGenderMale
        '
        resources.ApplyResources(Me.cboGenderMale, "cboGenderMale")
        '
        'cboGenderFemale
        '
        resources.ApplyResources(Me.cboGenderFemale, "cboGenderFemale")
        '
        'cboGenderUnknown
        '
        resources.ApplyResources(Me.cboGenderUnknown, "cboGenderUnknown")
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.chkTeamleaderFolder)
        Me.Panel1.Controls.Add(Me.chkPublicFolder)
        Me.Panel1.Controls.Add(Me.chkPersonalFolder)
        Me.Panel1.Name = "Panel1"
        '
        'chkTeamleaderFolder
        '
        resources.ApplyResources(Me.chkTeamleaderFolder, "chkTeamleaderFolder")
        '
        '
        '
        Me.chkTeamleaderFolder.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTeamleaderFolder.Name = "chkTeamleaderFolder"
        Me.chkTeamleaderFolder.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPublicFolder
        '
        resources.ApplyResources(Me.chkPublicFolder, "chkPublicFolder")
        '
        '
        '
        Me.chkPublicFolder.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPublicFolder.Name = "chkPublicFolder"
        Me.chkPublicFolder.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPersonalFolder
        '
        resources.ApplyResources(Me.chkPersonalFolder, "chkPersonalFolder")
        '
        '
        '
        Me.chkPersonalFolder.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPersonalFolder.Name = "chkPersonalFolder"
        Me.chkPersonalFolder.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelX3
        '
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Name = "LabelX3"
        '
        'pnlWorktime
        '
        Me.tlpInfoTab.SetColumnSpan(Me.pnlWorktime, 2)
        Me.pnlWorktime.Controls.Add(Me.PeriodicWorkingDay1)
        resources.ApplyResources(Me.pnlWorktime, "pnlWorktime")
        Me.pnlWorktime.Name = "pnlWorktime"
        '
        'PeriodicWorkingDay1
        '
        Me.PeriodicWorkingDay1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PeriodicWorkingDay1, "PeriodicWorkingDay1")
        Me.PeriodicWorkingDay1.Name = "PeriodicWorkingDay1"
        Me.PeriodicWorkingDay1.WorkDays = CType(resources.GetObject("PeriodicWorkingDay1.WorkDays"), EvroLor.Utils.WorkDayList)
        '
        'gpSubstitutions
        '
        Me.gpSubstitutions.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpSubstitutions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpSubstitutions.Controls.Add(Me.tlpUserInformations)
        resources.ApplyResources(Me.gpSubstitutions, "gpSubstitutions")
        Me.gpSubstitutions.Name = "gpSubstitutions"
        Me.gpSubstitutions.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpSubstitutions.Style.BackColorGradientAngle = 90
        Me.gpSubstitutions.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpSubstitutions.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpSubstitutions.Style.BorderBottomWidth = 1
        Me.gpSubstitutions.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpSubstitutions.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpSubstitutions.Style.BorderLeftWidth = 1
        Me.gpSubstitutions.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpSubstitutions.Style.BorderRightWidth = 1
        Me.gpSubstitutions.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpSubstitutions.Style.BorderTopWidth = 1
        Me.gpSubstitutions.Style.CornerDiameter = 4
        Me.gpSubstitutions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpSubstitutions.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpSubstitutions.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpSubstitutions.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.gpSubstitutions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpSubstitutions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpUserInformations
        '
        resources.ApplyResources(Me.tlpUserInformations, "tlpUserInformations")
        Me.tlpUserInformations.BackColor = System.Drawing.Color.Transparent
        Me.tlpUserInformations.Controls.Add(Me.lblSubstitution, 1, 1)
        Me.tlpUserInformations.Controls.Add(Me.lblSubstitutionRequestUponApplicationRequired, 1, 2)
        Me.tlpUserInformations.Controls.Add(Me.pnlDeputy, 2, 1)
        Me.tlpUserInformations.Controls.Add(Me.sbtnSubstitution, 2, 2)
        Me.tlpUserInformations.Controls.Add(Me.lblSubstitutionLimit, 1, 3)
        Me.tlpUserInformations.Controls.Add(Me.lblSubstitutionLimitAction, 1, 4)
        Me.tlpUserInformations.Controls.Add(Me.cboSubstitutionLimitAction, 2, 4)
        Me.tlpUserInformations.Controls.Add(Me.numSubstitutionLimit, 2, 3)
        Me.tlpUserInformations.Name = "tlpUserInformations"
        '
        'lblSubstitution
        '
        resources.ApplyResources(Me.lblSubstitution, "lblSubstitution")
        Me.lblSubstitution.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSubstitution.Name = "lblSubstitution"
        '
        'lblSubstitutionRequestUponApplicationRequired
        '
        resources.ApplyResources(Me.lblSubstitutionRequestUponApplicationRequired, "lblSubstitutionRequestUponApplicationRequired")
        Me.lblSubstitutionRequestUponApplicationRequired.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSubstitutionRequestUponApplicationRequired.Name = "lblSubstitutionRequestUponApplicationRequired"
        '
        'pnlDeputy
        '
        resources.ApplyResources(Me.pnlDeputy, "pnlDeputy")
        Me.pnlDeputy.Controls.Add(Me.btnDeputyReset)
        Me.pnlDeputy.Controls.Add(Me.btnSelectDeputy)
        Me.pnlDeputy.Controls.Add(Me.txtDeputy)
        Me.pnlDeputy.Name = "pnlDeputy"
        '
        'btnDeputyReset
        '
        Me.btnDeputyReset.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDeputyReset, "btnDeputyReset")
        Me.btnDeputyReset.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDeputyReset.Image = CType(resources.GetObject("btnDeputyReset.Image"), System.Drawing.Image)
        Me.btnDeputyReset.Name = "btnDeputyReset"
        Me.btnDeputyReset.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSelectDeputy
        '
        Me.btnSelectDeputy.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSelectDeputy, "btnSelectDeputy")
        Me.btnSelectDeputy.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelectDeputy.Name = "btnSelectDeputy"
        Me.btnSelectDeputy.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtDeputy
        '
        resources.ApplyResources(Me.txtDeputy, "txtDeputy")
        Me.txtDeputy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtDeputy.Border.Class = "TextBoxBorder"
        Me.txtDeputy.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDeputy.ForeColor = System.Drawing.Color.Black
        Me.txtDeputy.Name = "txtDeputy"
        Me.txtDeputy.ReadOnly = True
        '
        'sbtnSubstitution
        '
        '
        '
        '
        Me.sbtnSubstitution.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbtnSubstitution, "sbtnSubstitution")
        Me.sbtnSubstitution.Name = "sbtnSubstitution"
        Me.sbtnSubstitution.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblSubstitutionLimit
        '
        resources.ApplyResources(Me.lblSubstitutionLimit, "lblSubstitutionLimit")
        Me.lblSubstitutionLimit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSubstitutionLimit.Name = "lblSubstitutionLimit"
        '
        'lblSubstitutionLimitAction
        '
        resources.ApplyResources(Me.lblSubstitutionLimitAction, "lblSubstitutionLimitAction")
        Me.lblSubstitutionLimitAction.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSubstitutionLimitAction.Name = "lblSubstitutionLimitAction"
        '
        'cboSubstitutionLimitAction
        '
        Me.cboSubstitutionLimitAction.DisplayMember = "Text"
        Me.cboSubstitutionLimitAction.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboSubstitutionLimitAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubstitutionLimitAction.FormattingEnabled = True
        resources.ApplyResources(Me.cboSubstitutionLimitAction, "cboSubstitutionLimitAction")
        Me.cboSubstitutionLimitAction.Items.AddRange(New Object() {Me.cboSubstitutionLimitAction_ItemNone, Me.cboSubstitutionLimitAction_ItemWarning, Me.cboSubstitutionLimitAction_ItemFail})
        Me.cboSubstitutionLimitAction.Name = "cboSubstitutionLimitAction"
        Me.cboSubstitutionLimitAction.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cboSubstitutionLimitAction_ItemNone
        '
        resources.ApplyResources(Me.cboSubstitutionLimitAction_ItemNone, "cboSubstitutionLimitAction_ItemNone")
        '
        'cboSubstitutionLimitAction_ItemWarning
        '
        resources.ApplyResources(Me.cboSubstitutionLimitAction_ItemWarning, "cboSubstitutionLimitAction_ItemWarning")
        '
        'cboSubstitutionLimitAction_ItemFail
        '
        resources.ApplyResources(Me.cboSubstitutionLimitAction_ItemFail, "cboSubstitutionLimitAction_ItemFail")
        '
        'numSubstitutionLimit
        '
        resources.ApplyResources(Me.numSubstitutionLimit, "numSubstitutionLimit")
        Me.numSubstitutionLimit.Name = "numSubstitutionLimit"
        '
        'flpImportButtons
        '
        resources.ApplyResources(Me.flpImportButtons, "flpImportButtons")
        Me.tlpInfoTab.SetColumnSpan(Me.flpImportButtons, 3)
        Me.flpImportButtons.Controls.Add(Me.btnDummy)
        Me.flpImportButtons.Controls.Add(Me.btnImportFromAD)
        Me.flpImportButtons.Controls.Add(Me.btnCopyFromUser)
        Me.flpImportButtons.Name = "flpImportButtons"
        '
        'btnDummy
        '
        Me.btnDummy.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDummy.Checked = True
        Me.btnDummy.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDummy.Image = CType(resources.GetObject("btnDummy.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnDummy, "btnDummy")
        Me.btnDummy.Name = "btnDummy"
        Me.btnDummy.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnImportFromAD
        '
        Me.btnImportFromAD.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImportFromAD.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnImportFromAD.Image = CType(resources.GetObject("btnImportFromAD.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnImportFromAD, "btnImportFromAD")
        Me.btnImportFromAD.Name = "btnImportFromAD"
        Me.btnImportFromAD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCopyFromUser
        '
        Me.btnCopyFromUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopyFromUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCopyFromUser.Image = CType(resources.GetObject("btnCopyFromUser.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCopyFromUser, "btnCopyFromUser")
        Me.btnCopyFromUser.Name = "btnCopyFromUser"
        Me.btnCopyFromUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpUserAuthentification
        '
        Me.grpUserAuthentification.BackColor = System.Drawing.Color.White
        Me.grpUserAuthentification.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUserAuthentification.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.tlpInfoTab.SetColumnSpan(Me.grpUserAuthentification, 2)
        Me.grpUserAuthentification.Controls.Add(Me.tlpUserAuthentification)
        resources.ApplyResources(Me.grpUserAuthentification, "grpUserAuthentification")
        Me.grpUserAuthentification.Name = "grpUserAuthentification"
        Me.grpUserAuthentification.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpUserAuthentification.Style.BackColorGradientAngle = 90
        Me.grpUserAuthentification.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpUserAuthentification.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserAuthentification.Style.BorderBottomWidth = 1
        Me.grpUserAuthentification.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpUserAuthentification.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserAuthentification.Style.BorderLeftWidth = 1
        Me.grpUserAuthentification.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserAuthentification.Style.BorderRightWidth = 1
        Me.grpUserAuthentification.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserAuthentification.Style.BorderTopWidth = 1
        Me.grpUserAuthentification.Style.CornerDiameter = 4
        Me.grpUserAuthentification.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUserAuthentification.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpUserAuthentification.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpUserAuthentification.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpUserAuthentification.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpUserAuthentification.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpUserAuthentification
        '
        Me.tlpUserAuthentification.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUserAuthentification, "tlpUserAuthentification")
        Me.tlpUserAuthentification.Controls.Add(Me.lblWindowsUser, 0, 5)
        Me.tlpUserAuthentification.Controls.Add(Me.txtWindowsUser, 1, 5)
        Me.tlpUserAuthentification.Controls.Add(Me.btnWinUser, 2, 5)
        Me.tlpUserAuthentification.Controls.Add(Me.btnResetWinUser, 3, 5)
        Me.tlpUserAuthentification.Controls.Add(Me.LabelX1, 0, 1)
        Me.tlpUserAuthentification.Controls.Add(Me.LabelX2, 0, 4)
        Me.tlpUserAuthentification.Controls.Add(Me.lblExchange, 0, 6)
        Me.tlpUserAuthentification.Controls.Add(Me.txtExchange, 1, 6)
        Me.tlpUserAuthentification.Controls.Add(Me.btnExchangeUser, 2, 6)
        Me.tlpUserAuthentification.Controls.Add(Me.btnResetExchange, 3, 6)
        Me.tlpUserAuthentification.Controls.Add(Me.txtPassword, 1, 3)
        Me.tlpUserAuthentification.Controls.Add(Me.lblPassword, 0, 3)
        Me.tlpUserAuthentification.Controls.Add(Me.lblWebModuleLoginName, 0, 2)
        Me.tlpUserAuthentification.Controls.Add(Me.txtWebModuleLoginName, 1, 2)
        Me.tlpUserAuthentification.Name = "tlpUserAuthentification"
        '
        'lblWindowsUser
        '
        resources.ApplyResources(Me.lblWindowsUser, "lblWindowsUser")
        Me.lblWindowsUser.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblWindowsUser.Name = "lblWindowsUser"
        '
        'txtWindowsUser
        '
        resources.ApplyResources(Me.txtWindowsUser, "txtWindowsUser")
        '
        '
        '
        Me.txtWindowsUser.Border.Class = "TextBoxBorder"
        Me.txtWindowsUser.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtWindowsUser.Name = "txtWindowsUser"
        '
        'btnWinUser
        '
        Me.btnWinUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnWinUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnWinUser.ImageFixedSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.btnWinUser, "btnWinUser")
        Me.btnWinUser.Name = "btnWinUser"
        Me.btnWinUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnResetWinUser
        '
        Me.btnResetWinUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnResetWinUser, "btnResetWinUser")
        Me.btnResetWinUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnResetWinUser.Name = "btnResetWinUser"
        Me.btnResetWinUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpUserAuthentification.SetColumnSpan(Me.LabelX1, 4)
        Me.LabelX1.Name = "LabelX1"
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpUserAuthentification.SetColumnSpan(Me.LabelX2, 4)
        Me.LabelX2.Name = "LabelX2"
        '
        'lblExchange
        '
        resources.ApplyResources(Me.lblExchange, "lblExchange")
        Me.lblExchange.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExchange.Name = "lblExchange"
        '
        'txtExchange
        '
        resources.ApplyResources(Me.txtExchange, "txtExchange")
        '
        '
        '
        Me.txtExchange.Border.Class = "TextBoxBorder"
        Me.txtExchange.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtExchange.Name = "txtExchange"
        '
        'btnExchangeUser
        '
        Me.btnExchangeUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExchangeUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExchangeUser.ImageFixedSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.btnExchangeUser, "btnExchangeUser")
        Me.btnExchangeUser.Name = "btnExchangeUser"
        Me.btnExchangeUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnResetExchange
        '
        Me.btnResetExchange.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnResetExchange, "btnResetExchange")
        Me.btnResetExchange.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnResetExchange.Name = "btnResetExchange"
        Me.btnResetExchange.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        '
        '
        '
        Me.txtPassword.Border.Class = "TextBoxBorder"
        Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpUserAuthentification.SetColumnSpan(Me.txtPassword, 3)
        Me.txtPassword.Name = "txtPassword"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPassword.Name = "lblPassword"
        '
        'lblWebModuleLoginName
        '
        resources.ApplyResources(Me.lblWebModuleLoginName, "lblWebModuleLoginName")
        Me.lblWebModuleLoginName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblWebModuleLoginName.Name = "lblWebModuleLoginName"
        '
        'txtWebModuleLoginName
        '
        resources.ApplyResources(Me.txtWebModuleLoginName, "txtWebModuleLoginName")
        Me.txtWebModuleLoginName.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtWebModuleLoginName.Border.Class = "TextBoxBorder"
        Me.txtWebModuleLoginName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpUserAuthentification.SetColumnSpan(Me.txtWebModuleLoginName, 3)
        Me.txtWebModuleLoginName.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtWebModuleLoginName.ForeColor = System.Drawing.Color.Black
        Me.txtWebModuleLoginName.Name = "txtWebModuleLoginName"
        '
        'tiInformation
        '
        Me.tiInformation.AttachedControl = Me.tcpUserInfo
        Me.tiInformation.Image = CType(resources.GetObject("tiInformation.Image"), System.Drawing.Image)
        Me.tiInformation.Name = "tiInformation"
        resources.ApplyResources(Me.tiInformation, "tiInformation")
        '
        'tcpRemainingLeave
        '
        Me.tcpRemainingLeave.Controls.Add(Me.tlpRemainingLeave)
        resources.ApplyResources(Me.tcpRemainingLeave, "tcpRemainingLeave")
        Me.tcpRemainingLeave.Name = "tcpRemainingLeave"
        Me.tcpRemainingLeave.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpRemainingLeave.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpRemainingLeave.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpRemainingLeave.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpRemainingLeave.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpRemainingLeave.Style.GradientAngle = 90
        Me.tcpRemainingLeave.TabItem = Me.tiLeaveData
        '
        'tlpRemainingLeave
        '
        Me.tlpRemainingLeave.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpRemainingLeave, "tlpRemainingLeave")
        Me.tlpRemainingLeave.Controls.Add(Me.gpDefaultValues, 0, 0)
        Me.tlpRemainingLeave.Controls.Add(Me.gpYearData, 0, 1)
        Me.tlpRemainingLeave.Controls.Add(Me.grpOvertime, 1, 2)
        Me.tlpRemainingLeave.Controls.Add(Me.tlpButtons, 1, 1)
        Me.tlpRemainingLeave.Name = "tlpRemainingLeave"
        '
        'gpDefaultValues
        '
        Me.gpDefaultValues.BackColor = System.Drawing.Color.White
        Me.gpDefaultValues.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpDefaultValues.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpDefaultValues.Controls.Add(Me.tlpDefaults)
        resources.ApplyResources(Me.gpDefaultValues, "gpDefaultValues")
        Me.gpDefaultValues.Name = "gpDefaultValues"
        Me.gpDefaultValues.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpDefaultValues.Style.BackColorGradientAngle = 90
        Me.gpDefaultValues.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpDefaultValues.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDefaultValues.Style.BorderBottomWidth = 1
        Me.gpDefaultValues.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpDefaultValues.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDefaultValues.Style.BorderLeftWidth = 1
        Me.gpDefaultValues.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDefaultValues.Style.BorderRightWidth = 1
        Me.gpDefaultValues.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDefaultValues.Style.BorderTopWidth = 1
        Me.gpDefaultValues.Style.CornerDiameter = 4
        Me.gpDefaultValues.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpDefaultValues.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpDefaultValues.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpDefaultValues.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.gpDefaultValues.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpDefaultValues.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpDefaults
        '
        resources.ApplyResources(Me.tlpDefaults, "tlpDefaults")
        Me.tlpDefaults.Controls.Add(Me.btnApplyAnnualLeaveToAllYears, 5, 1)
        Me.tlpDefaults.Controls.Add(Me.lblDateOfEntry, 1, 1)
        Me.tlpDefaults.Controls.Add(Me.lblDateOfExpiration, 1, 2)
        Me.tlpDefaults.Controls.Add(Me.dtiDateOfEntry, 2, 1)
        Me.tlpDefaults.Controls.Add(Me.dtiDateOfExpiration, 2, 2)
        Me.tlpDefaults.Controls.Add(Me.lblAnnualLeave, 3, 1)
        Me.tlpDefaults.Controls.Add(Me.numAnnualLeave, 4, 1)
        Me.tlpDefaults.Controls.Add(Me.lblVacationExpiryDate, 3, 2)
        Me.tlpDefaults.Controls.Add(Me.dtiVacationExpiryDate, 4, 2)
        Me.tlpDefaults.Controls.Add(Me.btnApplyExpiryDateToAllYears, 5, 2)
        Me.tlpDefaults.Name = "tlpDefaults"
        '
        'btnApplyAnnualLeaveToAllYears
        '
        Me.btnApplyAnnualLeaveToAllYears.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyAnnualLeaveToAllYears, "btnApplyAnnualLeaveToAllYears")
        Me.btnApplyAnnualLeaveToAllYears.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApplyAnnualLeaveToAllYears.Name = "btnApplyAnnualLeaveToAllYears"
        Me.btnApplyAnnualLeaveToAllYears.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblDateOfEntry
        '
        resources.ApplyResources(Me.lblDateOfEntry, "lblDateOfEntry")
        Me.lblDateOfEntry.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDateOfEntry.Name = "lblDateOfEntry"
        '
        'lblDateOfExpiration
        '
        resources.ApplyResources(Me.lblDateOfExpiration, "lblDateOfExpiration")
        Me.lblDateOfExpiration.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDateOfExpiration.Name = "lblDateOfExpiration"
        '
        'dtiDateOfEntry
        '
        resources.ApplyResources(Me.dtiDateOfEntry, "dtiDateOfEntry")
        '
        '
        '
        Me.dtiDateOfEntry.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dtiDateOfEntry.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiDateOfEntry.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiDateOfEntry.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiDateOfEntry.ButtonDropDown.Visible = True
        Me.dtiDateOfEntry.IsPopupCalendarOpen = False
        Me.dtiDateOfEntry.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtiDateOfEntry.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiDateOfEntry.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiDateOfEntry.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDateOfEntry.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiDateOfEntry.MonthCalendar.ClearButtonVisible = True
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiDateOfEntry.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDateOfEntry.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiDateOfEntry.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiDateOfEntry.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiDateOfEntry.MonthCalendar.MarkedDates"), Date())
        Me.dtiDateOfEntry.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiDateOfEntry.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiDateOfEntry.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiDateOfEntry.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiDateOfEntry.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiDateOfEntry.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDateOfEntry.MonthCalendar.TodayButtonVisible = True
        Me.dtiDateOfEntry.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiDateOfEntry.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiDateOfEntry.Name = "dtiDateOfEntry"
        Me.dtiDateOfEntry.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'dtiDateOfExpiration
        '
        resources.ApplyResources(Me.dtiDateOfExpiration, "dtiDateOfExpiration")
        '
        '
        '
        Me.dtiDateOfExpiration.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dtiDateOfExpiration.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiDateOfExpiration.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiDateOfExpiration.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiDateOfExpiration.ButtonDropDown.Visible = True
        Me.dtiDateOfExpiration.IsPopupCalendarOpen = False
        Me.dtiDateOfExpiration.MaxDate = New Date(2200, 12, 31, 0, 0, 0, 0)
        Me.dtiDateOfExpiration.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtiDateOfExpiration.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiDateOfExpiration.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiDateOfExpiration.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDateOfExpiration.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiDateOfExpiration.MonthCalendar.ClearButtonVisible = True
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiDateOfExpiration.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDateOfExpiration.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiDateOfExpiration.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiDateOfExpiration.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiDateOfExpiration.MonthCalendar.MarkedDates"), Date())
        Me.dtiDateOfExpiration.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiDateOfExpiration.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiDateOfExpiration.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiDateOfExpiration.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiDateOfExpiration.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiDateOfExpiration.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDateOfExpiration.MonthCalendar.TodayButtonVisible = True
        Me.dtiDateOfExpiration.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiDateOfExpiration.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiDateOfExpiration.Name = "dtiDateOfExpiration"
        Me.dtiDateOfExpiration.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.numAnnualLeave.DecimalPlaces = 1
        Me.numAnnualLeave.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.numAnnualLeave.Name = "numAnnualLeave"
        Me.numAnnualLeave.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblVacationExpiryDate
        '
        resources.ApplyResources(Me.lblVacationExpiryDate, "lblVacationExpiryDate")
        Me.lblVacationExpiryDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblVacationExpiryDate.Name = "lblVacationExpiryDate"
        '
        'dtiVacationExpiryDate
        '
        resources.ApplyResources(Me.dtiVacationExpiryDate, "dtiVacationExpiryDate")
        '
        '
        '
        Me.dtiVacationExpiryDate.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dtiVacationExpiryDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiVacationExpiryDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiVacationExpiryDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiVacationExpiryDate.ButtonDropDown.Visible = True
        Me.dtiVacationExpiryDate.Format = DevComponents.Editors.eDateTimePickerFormat.Short
        Me.dtiVacationExpiryDate.IsPopupCalendarOpen = False
        Me.dtiVacationExpiryDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtiVacationExpiryDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiVacationExpiryDate.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiVacationExpiryDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiVacationExpiryDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiVacationExpiryDate.MonthCalendar.ClearButtonVisible = True
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiVacationExpiryDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiVacationExpiryDate.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiVacationExpiryDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiVacationExpiryDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiVacationExpiryDate.MonthCalendar.MarkedDates"), Date())
        Me.dtiVacationExpiryDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiVacationExpiryDate.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiVacationExpiryDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiVacationExpiryDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiVacationExpiryDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiVacationExpiryDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiVacationExpiryDate.MonthCalendar.TodayButtonVisible = True
        Me.dtiVacationExpiryDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiVacationExpiryDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiVacationExpiryDate.Name = "dtiVacationExpiryDate"
        Me.dtiVacationExpiryDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnApplyExpiryDateToAllYears
        '
        Me.btnApplyExpiryDateToAllYears.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnApplyExpiryDateToAllYears, "btnApplyExpiryDateToAllYears")
        Me.btnApplyExpiryDateToAllYears.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApplyExpiryDateToAllYears.Name = "btnApplyExpiryDateToAllYears"
        Me.btnApplyExpiryDateToAllYears.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'gpYearData
        '
        Me.gpYearData.BackColor = System.Drawing.Color.White
        Me.gpYearData.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpYearData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpYearData.Controls.Add(Me.lstRemainingLeave)
        resources.ApplyResources(Me.gpYearData, "gpYearData")
        Me.gpYearData.Name = "gpYearData"
        Me.tlpRemainingLeave.SetRowSpan(Me.gpYearData, 2)
        Me.gpYearData.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpYearData.Style.BackColorGradientAngle = 90
        Me.gpYearData.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpYearData.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpYearData.Style.BorderBottomWidth = 1
        Me.gpYearData.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpYearData.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpYearData.Style.BorderLeftWidth = 1
        Me.gpYearData.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpYearData.Style.BorderRightWidth = 1
        Me.gpYearData.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpYearData.Style.BorderTopWidth = 1
        Me.gpYearData.Style.CornerDiameter = 4
        Me.gpYearData.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpYearData.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpYearData.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpYearData.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.gpYearData.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpYearData.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstRemainingLeave
        '
        Me.lstRemainingLeave.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstRemainingLeave.Border.Class = "ListViewBorder"
        Me.lstRemainingLeave.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstRemainingLeave.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDataYear, Me.colRemLastYear, Me.colPaymentsBefore, Me.colAnnualLeave, Me.colSpecialLeave, Me.colModifiers, Me.colEntitlement, Me.colApproved, Me.colRequested, Me.colExpired, Me.colPaymentsAfter, Me.colRemCurrent})
        resources.ApplyResources(Me.lstRemainingLeave, "lstRemainingLeave")
        Me.lstRemainingLeave.ForeColor = System.Drawing.Color.Black
        Me.lstRemainingLeave.FullRowSelect = True
        Me.lstRemainingLeave.Name = "lstRemainingLeave"
        Me.lstRemainingLeave.UseCompatibleStateImageBehavior = False
        Me.lstRemainingLeave.View = System.Windows.Forms.View.Details
        '
        'colDataYear
        '
        resources.ApplyResources(Me.colDataYear, "colDataYear")
        '
        'colRemLastYear
        '
        resources.ApplyResources(Me.colRemLastYear, "colRemLastYear")
        '
        'colPaymentsBefore
        '
        resources.ApplyResources(Me.colPaymentsBefore, "colPaymentsBefore")
        '
        'colAnnualLeave
        '
        resources.ApplyResources(Me.colAnnualLeave, "colAnnualLeave")
        '
        'colSpecialLeave
        '
        resources.ApplyResources(Me.colSpecialLeave, "colSpecialLeave")
        '
        'colModifiers
        '
        resources.ApplyResources(Me.colModifiers, "colModifiers")
        '
        'colEntitlement
        '
        resources.ApplyResources(Me.colEntitlement, "colEntitlement")
        '
        'colApproved
        '
        resources.ApplyResources(Me.colApproved, "colApproved")
        '
        'colRequested
        '
        resources.ApplyResources(Me.colRequested, "colRequested")
        '
        'colExpired
        '
        resources.ApplyResources(Me.colExpired, "colExpired")
        '
        'colPaymentsAfter
        '
        resources.ApplyResources(Me.colPaymentsAfter, "colPaymentsAfter")
        '
        'colRemCurrent
        '
        resources.ApplyResources(Me.colRemCurrent, "colRemCurrent")
        '
        'grpOvertime
        '
        Me.grpOvertime.BackColor = System.Drawing.Color.Transparent
        Me.grpOvertime.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpOvertime.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpOvertime.Controls.Add(Me.lblCarry)
        Me.grpOvertime.Controls.Add(Me.carryText)
        Me.grpOvertime.Controls.Add(Me.lblAvaliable)
        Me.grpOvertime.Controls.Add(Me.lblTaken)
        Me.grpOvertime.Controls.Add(Me.lblTotal)
        Me.grpOvertime.Controls.Add(Me.avaliableText)
        Me.grpOvertime.Controls.Add(Me.takenText)
        Me.grpOvertime.Controls.Add(Me.totalText)
        Me.grpOvertime.Controls.Add(Me.btnEditOvertime)
        resources.ApplyResources(Me.grpOvertime, "grpOvertime")
        Me.grpOvertime.Name = "grpOvertime"
        Me.grpOvertime.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpOvertime.Style.BackColorGradientAngle = 90
        Me.grpOvertime.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpOvertime.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertime.Style.BorderBottomWidth = 1
        Me.grpOvertime.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpOvertime.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertime.Style.BorderLeftWidth = 1
        Me.grpOvertime.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertime.Style.BorderRightWidth = 1
        Me.grpOvertime.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertime.Style.BorderTopWidth = 1
        Me.grpOvertime.Style.CornerDiameter = 4
        Me.grpOvertime.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpOvertime.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpOvertime.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpOvertime.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpOvertime.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblCarry
        '
        Me.lblCarry.BackColor = System.Drawing.Color.Transparent
        Me.lblCarry.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblCarry, "lblCarry")
        Me.lblCarry.Name = "lblCarry"
        '
        'carryText
        '
        Me.carryText.BackColor = System.Drawing.Color.Transparent
        Me.carryText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.carryText, "carryText")
        Me.carryText.Name = "carryText"
        '
        'lblAvaliable
        '
        Me.lblAvaliable.BackColor = System.Drawing.Color.Transparent
        Me.lblAvaliable.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblAvaliable, "lblAvaliable")
        Me.lblAvaliable.Name = "lblAvaliable"
        '
        'lblTaken
        '
        Me.lblTaken.BackColor = System.Drawing.Color.Transparent
        Me.lblTaken.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTaken, "lblTaken")
        Me.lblTaken.Name = "lblTaken"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTotal, "lblTotal")
        Me.lblTotal.Name = "lblTotal"
        '
        'avaliableText
        '
        Me.avaliableText.BackColor = System.Drawing.Color.Transparent
        Me.avaliableText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.avaliableText, "avaliableText")
        Me.avaliableText.Name = "avaliableText"
        '
        'takenText
        '
        Me.takenText.BackColor = System.Drawing.Color.Transparent
        Me.takenText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.takenText, "takenText")
        Me.takenText.Name = "takenText"
        '
        'totalText
        '
        Me.totalText.BackColor = System.Drawing.Color.Transparent
        Me.totalText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.totalText, "totalText")
        Me.totalText.Name = "totalText"
        '
        'btnEditOvertime
        '
        Me.btnEditOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnEditOvertime, "btnEditOvertime")
        Me.btnEditOvertime.Name = "btnEditOvertime"
        Me.btnEditOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tlpButtons
        '
        resources.ApplyResources(Me.tlpButtons, "tlpButtons")
        Me.tlpButtons.Controls.Add(Me.btnNew, 0, 0)
        Me.tlpButtons.Controls.Add(Me.btnEdit, 0, 1)
        Me.tlpButtons.Controls.Add(Me.btnDelete, 0, 2)
        Me.tlpButtons.Controls.Add(Me.btnEntryOverview, 0, 5)
        Me.tlpButtons.Controls.Add(Me.btnAnnualCalendar, 0, 6)
        Me.tlpButtons.Controls.Add(Me.btnRecalculateYear, 0, 3)
        Me.tlpButtons.Name = "tlpButtons"
        '
        'btnNew
        '
        Me.btnNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNew, "btnNew")
        Me.btnNew.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnEdit
        '
        Me.btnEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnDelete
        '
        Me.btnDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnEntryOverview
        '
        Me.btnEntryOverview.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEntryOverview, "btnEntryOverview")
        Me.btnEntryOverview.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEntryOverview.Name = "btnEntryOverview"
        Me.btnEntryOverview.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAnnualCalendar
        '
        Me.btnAnnualCalendar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnnualCalendar, "btnAnnualCalendar")
        Me.btnAnnualCalendar.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnnualCalendar.Name = "btnAnnualCalendar"
        Me.btnAnnualCalendar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRecalculateYear
        '
        Me.btnRecalculateYear.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRecalculateYear, "btnRecalculateYear")
        Me.btnRecalculateYear.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRecalculateYear.Name = "btnRecalculateYear"
        Me.btnRecalculateYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiLeaveData
        '
        Me.tiLeaveData.AttachedControl = Me.tcpRemainingLeave
        Me.tiLeaveData.Image = CType(resources.GetObject("tiLeaveData.Image"), System.Drawing.Image)
        Me.tiLeaveData.Name = "tiLeaveData"
        resources.ApplyResources(Me.tiLeaveData, "tiLeaveData")
        '
        'tcpDependencies
        '
        Me.tcpDependencies.Controls.Add(Me.tlpDependencies)
        resources.ApplyResources(Me.tcpDependencies, "tcpDependencies")
        Me.tcpDependencies.Name = "tcpDependencies"
        Me.tcpDependencies.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpDependencies.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpDependencies.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpDependencies.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpDependencies.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpDependencies.Style.GradientAngle = 90
        Me.tcpDependencies.TabItem = Me.tiDependencies
        '
        'tlpDependencies
        '
        Me.tlpDependencies.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpDependencies, "tlpDependencies")
        Me.tlpDependencies.Controls.Add(Me.grpAbsencesSubjectToAuthorise, 0, 0)
        Me.tlpDependencies.Controls.Add(Me.grpSkills, 0, 1)
        Me.tlpDependencies.Controls.Add(Me.grpResponsibilitiesForOsgUnit, 1, 0)
        Me.tlpDependencies.Controls.Add(Me.grpExclusions, 1, 1)
        Me.tlpDependencies.Name = "tlpDependencies"
        '
        'grpAbsencesSubjectToAuthorise
        '
        Me.grpAbsencesSubjectToAuthorise.BackColor = System.Drawing.Color.White
        Me.grpAbsencesSubjectToAuthorise.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAbsencesSubjectToAuthorise.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAbsencesSubjectToAuthorise.Controls.Add(Me.tlpAbsencesSubjectToAuthorise)
        resources.ApplyResources(Me.grpAbsencesSubjectToAuthorise, "grpAbsencesSubjectToAuthorise")
        Me.grpAbsencesSubjectToAuthorise.Name = "grpAbsencesSubjectToAuthorise"
        Me.grpAbsencesSubjectToAuthorise.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAbsencesSubjectToAuthorise.Style.BackColorGradientAngle = 90
        Me.grpAbsencesSubjectToAuthorise.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAbsencesSubjectToAuthorise.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsencesSubjectToAuthorise.Style.BorderBottomWidth = 1
        Me.grpAbsencesSubjectToAuthorise.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAbsencesSubjectToAuthorise.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsencesSubjectToAuthorise.Style.BorderLeftWidth = 1
        Me.grpAbsencesSubjectToAuthorise.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsencesSubjectToAuthorise.Style.BorderRightWidth = 1
        Me.grpAbsencesSubjectToAuthorise.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsencesSubjectToAuthorise.Style.BorderTopWidth = 1
        Me.grpAbsencesSubjectToAuthorise.Style.CornerDiameter = 4
        Me.grpAbsencesSubjectToAuthorise.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAbsencesSubjectToAuthorise.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAbsencesSubjectToAuthorise.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpAbsencesSubjectToAuthorise.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAbsencesSubjectToAuthorise.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAbsencesSubjectToAuthorise.TitleImage = CType(resources.GetObject("grpAbsencesSubjectToAuthorise.TitleImage"), System.Drawing.Image)
        '
        'tlpAbsencesSubjectToAuthorise
        '
        Me.tlpAbsencesSubjectToAuthorise.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAbsencesSubjectToAuthorise, "tlpAbsencesSubjectToAuthorise")
        Me.tlpAbsencesSubjectToAuthorise.Controls.Add(Me.rbtnLikeDefault, 0, 0)
        Me.tlpAbsencesSubjectToAuthorise.Controls.Add(Me.rbtnUserDefined, 0, 1)
        Me.tlpAbsencesSubjectToAuthorise.Controls.Add(Me.lstvAbsencesAuthorise, 0, 2)
        Me.tlpAbsencesSubjectToAuthorise.Name = "tlpAbsencesSubjectToAuthorise"
        '
        'rbtnLikeDefault
        '
        resources.ApplyResources(Me.rbtnLikeDefault, "rbtnLikeDefault")
        Me.rbtnLikeDefault.Name = "rbtnLikeDefault"
        Me.rbtnLikeDefault.TabStop = True
        Me.rbtnLikeDefault.UseVisualStyleBackColor = True
        '
        'rbtnUserDefined
        '
        resources.ApplyResources(Me.rbtnUserDefined, "rbtnUserDefined")
        Me.rbtnUserDefined.Name = "rbtnUserDefined"
        Me.rbtnUserDefined.TabStop = True
        Me.rbtnUserDefined.UseVisualStyleBackColor = True
        '
        'lstvAbsencesAuthorise
        '
        Me.lstvAbsencesAuthorise.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstvAbsencesAuthorise.Border.Class = "ListViewBorder"
        Me.lstvAbsencesAuthorise.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAbsencesAuthorise.CheckBoxes = True
        Me.lstvAbsencesAuthorise.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColAbsAuthName})
        resources.ApplyResources(Me.lstvAbsencesAuthorise, "lstvAbsencesAuthorise")
        Me.lstvAbsencesAuthorise.ForeColor = System.Drawing.Color.Black
        Me.lstvAbsencesAuthorise.Name = "lstvAbsencesAuthorise"
        Me.lstvAbsencesAuthorise.UseCompatibleStateImageBehavior = False
        Me.lstvAbsencesAuthorise.View = System.Windows.Forms.View.Details
        '
        'ColAbsAuthName
        '
        resources.ApplyResources(Me.ColAbsAuthName, "ColAbsAuthName")
        '
        'grpSkills
        '
        Me.grpSkills.BackColor = System.Drawing.Color.White
        Me.grpSkills.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpSkills.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpSkills.Controls.Add(Me.tlpSkills)
        resources.ApplyResources(Me.grpSkills, "grpSkills")
        Me.grpSkills.Name = "grpSkills"
        Me.grpSkills.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpSkills.Style.BackColorGradientAngle = 90
        Me.grpSkills.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpSkills.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSkills.Style.BorderBottomWidth = 1
        Me.grpSkills.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpSkills.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSkills.Style.BorderLeftWidth = 1
        Me.grpSkills.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSkills.Style.BorderRightWidth = 1
        Me.grpSkills.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSkills.Style.BorderTopWidth = 1
        Me.grpSkills.Style.CornerDiameter = 4
        Me.grpSkills.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpSkills.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpSkills.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpSkills.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpSkills.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpSkills.TitleImage = CType(resources.GetObject("grpSkills.TitleImage"), System.Drawing.Image)
        '
        'tlpSkills
        '
        Me.tlpSkills.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpSkills, "tlpSkills")
        Me.tlpSkills.Controls.Add(Me.tvSkillCheck, 0, 0)
        Me.tlpSkills.Name = "tlpSkills"
        '
        'tvSkillCheck
        '
        Me.tvSkillCheck.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tvSkillCheck.AllowDrop = True
        Me.tvSkillCheck.BackColor = System.Drawing.SystemColors.Window
        Me.tvSkillCheck.BackgroundStyle.Class = "TreeBorderKey"
        Me.tvSkillCheck.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tvSkillCheck.Columns.Add(Me.colCategoryName)
        Me.tvSkillCheck.Columns.Add(Me.colCategoryValue)
        resources.ApplyResources(Me.tvSkillCheck, "tvSkillCheck")
        Me.tvSkillCheck.ImageList = Me.imglSkillCheck
        Me.tvSkillCheck.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tvSkillCheck.Name = "tvSkillCheck"
        Me.tvSkillCheck.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.nNoCategory})
        Me.tvSkillCheck.NodesConnector = Me.NodeConnector2
        Me.tvSkillCheck.NodeStyle = Me.ElementStyle3
        Me.tvSkillCheck.PathSeparator = ";"
        Me.tvSkillCheck.Styles.Add(Me.ElementStyle3)
        '
        'colCategoryName
        '
        Me.colCategoryName.Name = "colCategoryName"
        resources.ApplyResources(Me.colCategoryName, "colCategoryName")
        Me.colCategoryName.Width.Absolute = 200
        '
        'colCategoryValue
        '
        Me.colCategoryValue.Name = "colCategoryValue"
        resources.ApplyResources(Me.colCategoryValue, "colCategoryValue")
        Me.colCategoryValue.Width.Absolute = 80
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
        'ElementStyle3
        '
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Name = "ElementStyle3"
        Me.ElementStyle3.TextColor = System.Drawing.SystemColors.ControlText
        '
        'grpResponsibilitiesForOsgUnit
        '
        Me.grpResponsibilitiesForOsgUnit.BackColor = System.Drawing.Color.White
        Me.grpResponsibilitiesForOsgUnit.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpResponsibilitiesForOsgUnit.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpResponsibilitiesForOsgUnit.Controls.Add(Me.tlpResponsibilitiesForOsgUnit)
        resources.ApplyResources(Me.grpResponsibilitiesForOsgUnit, "grpResponsibilitiesForOsgUnit")
        Me.grpResponsibilitiesForOsgUnit.Name = "grpResponsibilitiesForOsgUnit"
        Me.grpResponsibilitiesForOsgUnit.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpResponsibilitiesForOsgUnit.Style.BackColorGradientAngle = 90
        Me.grpResponsibilitiesForOsgUnit.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpResponsibilitiesForOsgUnit.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResponsibilitiesForOsgUnit.Style.BorderBottomWidth = 1
        Me.grpResponsibilitiesForOsgUnit.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpResponsibilitiesForOsgUnit.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResponsibilitiesForOsgUnit.Style.BorderLeftWidth = 1
        Me.grpResponsibilitiesForOsgUnit.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResponsibilitiesForOsgUnit.Style.BorderRightWidth = 1
        Me.grpResponsibilitiesForOsgUnit.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResponsibilitiesForOsgUnit.Style.BorderTopWidth = 1
        Me.grpResponsibilitiesForOsgUnit.Style.CornerDiameter = 4
        Me.grpResponsibilitiesForOsgUnit.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpResponsibilitiesForOsgUnit.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpResponsibilitiesForOsgUnit.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpResponsibilitiesForOsgUnit.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpResponsibilitiesForOsgUnit.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpResponsibilitiesForOsgUnit.TitleImage = CType(resources.GetObject("grpResponsibilitiesForOsgUnit.TitleImage"), System.Drawing.Image)
        '
        'tlpResponsibilitiesForOsgUnit
        '
        Me.tlpResponsibilitiesForOsgUnit.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpResponsibilitiesForOsgUnit, "tlpResponsibilitiesForOsgUnit")
        Me.tlpResponsibilitiesForOsgUnit.Controls.Add(Me.flpResponsibilitiesForOsgUnit, 0, 1)
        Me.tlpResponsibilitiesForOsgUnit.Controls.Add(Me.lstvResponsibilitiesForOrganisationalUnit, 0, 0)
        Me.tlpResponsibilitiesForOsgUnit.Name = "tlpResponsibilitiesForOsgUnit"
        '
        'flpResponsibilitiesForOsgUnit
        '
        resources.ApplyResources(Me.flpResponsibilitiesForOsgUnit, "flpResponsibilitiesForOsgUnit")
        Me.flpResponsibilitiesForOsgUnit.Controls.Add(Me.numEntryApprovalCount)
        Me.flpResponsibilitiesForOsgUnit.Controls.Add(Me.lblApprovalNeeded)
        Me.flpResponsibilitiesForOsgUnit.Name = "flpResponsibilitiesForOsgUnit"
        '
        'numEntryApprovalCount
        '
        resources.ApplyResources(Me.numEntryApprovalCount, "numEntryApprovalCount")
        Me.numEntryApprovalCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numEntryApprovalCount.Name = "numEntryApprovalCount"
        '
        'lblApprovalNeeded
        '
        resources.ApplyResources(Me.lblApprovalNeeded, "lblApprovalNeeded")
        Me.lblApprovalNeeded.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblApprovalNeeded.Name = "lblApprovalNeeded"
        '
        'lstvResponsibilitiesForOrganisationalUnit
        '
        Me.lstvResponsibilitiesForOrganisationalUnit.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstvResponsibilitiesForOrganisationalUnit.Border.Class = "ListViewBorder"
        Me.lstvResponsibilitiesForOrganisationalUnit.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvResponsibilitiesForOrganisationalUnit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLeaderPriority, Me.colLeaderUID, Me.colLeaderFirstName, Me.colLeaderSurname, Me.colLeaderOrganisationalUnit})
        resources.ApplyResources(Me.lstvResponsibilitiesForOrganisationalUnit, "lstvResponsibilitiesForOrganisationalUnit")
        Me.lstvResponsibilitiesForOrganisationalUnit.ForeColor = System.Drawing.Color.Black
        Me.lstvResponsibilitiesForOrganisationalUnit.Name = "lstvResponsibilitiesForOrganisationalUnit"
        Me.lstvResponsibilitiesForOrganisationalUnit.SmallImageList = Me.imglResponsibilities
        Me.lstvResponsibilitiesForOrganisationalUnit.UseCompatibleStateImageBehavior = False
        Me.lstvResponsibilitiesForOrganisationalUnit.View = System.Windows.Forms.View.Details
        '
        'colLeaderPriority
        '
        resources.ApplyResources(Me.colLeaderPriority, "colLeaderPriority")
        '
        'colLeaderUID
        '
        resources.ApplyResources(Me.colLeaderUID, "colLeaderUID")
        '
        'colLeaderFirstName
        '
        resources.ApplyResources(Me.colLeaderFirstName, "colLeaderFirstName")
        '
        'colLeaderSurname
        '
        resources.ApplyResources(Me.colLeaderSurname, "colLeaderSurname")
        '
        'colLeaderOrganisationalUnit
        '
        resources.ApplyResources(Me.colLeaderOrganisationalUnit, "colLeaderOrganisationalUnit")
        '
        'imglResponsibilities
        '
        Me.imglResponsibilities.ImageStream = CType(resources.GetObject("imglResponsibilities.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglResponsibilities.TransparentColor = System.Drawing.Color.Transparent
        Me.imglResponsibilities.Images.SetKeyName(0, "User.png")
        Me.imglResponsibilities.Images.SetKeyName(1, "UserFem.png")
        '
        'grpExclusions
        '
        Me.grpExclusions.BackColor = System.Drawing.Color.White
        Me.grpExclusions.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpExclusions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpExclusions.Controls.Add(Me.tlpOrganisationalUnit)
        resources.ApplyResources(Me.grpExclusions, "grpExclusions")
        Me.grpExclusions.Name = "grpExclusions"
        Me.grpExclusions.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpExclusions.Style.BackColorGradientAngle = 90
        Me.grpExclusions.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpExclusions.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExclusions.Style.BorderBottomWidth = 1
        Me.grpExclusions.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpExclusions.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExclusions.Style.BorderLeftWidth = 1
        Me.grpExclusions.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExclusions.Style.BorderRightWidth = 1
        Me.grpExclusions.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExclusions.Style.BorderTopWidth = 1
        Me.grpExclusions.Style.CornerDiameter = 4
        Me.grpExclusions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpExclusions.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpExclusions.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpExclusions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpExclusions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpExclusions.TitleImage = CType(resources.GetObject("grpExclusions.TitleImage"), System.Drawing.Image)
        '
        'tlpOrganisationalUnit
        '
        Me.tlpOrganisationalUnit.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOrganisationalUnit, "tlpOrganisationalUnit")
        Me.tlpOrganisationalUnit.Controls.Add(Me.lstvExclusionUser, 0, 0)
        Me.tlpOrganisationalUnit.Controls.Add(Me.flpExclusions, 0, 1)
        Me.tlpOrganisationalUnit.Name = "tlpOrganisationalUnit"
        '
        'lstvExclusionUser
        '
        Me.lstvExclusionUser.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstvExclusionUser.Border.Class = "ListViewBorder"
        Me.lstvExclusionUser.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvExclusionUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColEmployeeName, Me.ColOrgUnitName})
        resources.ApplyResources(Me.lstvExclusionUser, "lstvExclusionUser")
        Me.lstvExclusionUser.ForeColor = System.Drawing.Color.Black
        Me.lstvExclusionUser.FullRowSelect = True
        Me.lstvExclusionUser.Name = "lstvExclusionUser"
        Me.lstvExclusionUser.SmallImageList = Me.imglResponsibilities
        Me.lstvExclusionUser.UseCompatibleStateImageBehavior = False
        Me.lstvExclusionUser.View = System.Windows.Forms.View.Details
        '
        'ColEmployeeName
        '
        resources.ApplyResources(Me.ColEmployeeName, "ColEmployeeName")
        '
        'ColOrgUnitName
        '
        resources.ApplyResources(Me.ColOrgUnitName, "ColOrgUnitName")
        '
        'flpExclusions
        '
        resources.ApplyResources(Me.flpExclusions, "flpExclusions")
        Me.flpExclusions.Controls.Add(Me.btnAddExclusion)
        Me.flpExclusions.Controls.Add(Me.btnRemoveExclusion)
        Me.flpExclusions.Name = "flpExclusions"
        '
        'btnAddExclusion
        '
        Me.btnAddExclusion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddExclusion.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddExclusion.Image = CType(resources.GetObject("btnAddExclusion.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddExclusion, "btnAddExclusion")
        Me.btnAddExclusion.Name = "btnAddExclusion"
        Me.btnAddExclusion.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRemoveExclusion
        '
        Me.btnRemoveExclusion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveExclusion.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRemoveExclusion.Image = CType(resources.GetObject("btnRemoveExclusion.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRemoveExclusion, "btnRemoveExclusion")
        Me.btnRemoveExclusion.Name = "btnRemoveExclusion"
        Me.btnRemoveExclusion.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiDependencies
        '
        Me.tiDependencies.AttachedControl = Me.tcpDependencies
        Me.tiDependencies.Image = CType(resources.GetObject("tiDependencies.Image"), System.Drawing.Image)
        Me.tiDependencies.Name = "tiDependencies"
        resources.ApplyResources(Me.tiDependencies, "tiDependencies")
        '
        'tcpAuthorisations
        '
        Me.tcpAuthorisations.Controls.Add(Me.tlpAuthorisations)
        resources.ApplyResources(Me.tcpAuthorisations, "tcpAuthorisations")
        Me.tcpAuthorisations.Name = "tcpAuthorisations"
        Me.tcpAuthorisations.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpAuthorisations.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpAuthorisations.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpAuthorisations.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpAuthorisations.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpAuthorisations.Style.GradientAngle = 90
        Me.tcpAuthorisations.TabItem = Me.tiAuthorisations
        '
        'tlpAuthorisations
        '
        Me.tlpAuthorisations.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAuthorisations, "tlpAuthorisations")
        Me.tlpAuthorisations.Controls.Add(Me.grpUserVisibleState, 1, 1)
        Me.tlpAuthorisations.Controls.Add(Me.tlpAuthorisationButtons, 1, 0)
        Me.tlpAuthorisations.Controls.Add(Me.lstvAuthorisations, 0, 0)
        Me.tlpAuthorisations.Controls.Add(Me.tlpOrgUnitAuths, 0, 1)
        Me.tlpAuthorisations.Name = "tlpAuthorisations"
        '
        'grpUserVisibleState
        '
        Me.grpUserVisibleState.BackColor = System.Drawing.Color.White
        Me.grpUserVisibleState.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUserVisibleState.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUserVisibleState.Controls.Add(Me.tlpUserVisibleState)
        resources.ApplyResources(Me.grpUserVisibleState, "grpUserVisibleState")
        Me.grpUserVisibleState.Name = "grpUserVisibleState"
        Me.grpUserVisibleState.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpUserVisibleState.Style.BackColorGradientAngle = 90
        Me.grpUserVisibleState.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpUserVisibleState.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserVisibleState.Style.BorderBottomWidth = 1
        Me.grpUserVisibleState.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpUserVisibleState.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserVisibleState.Style.BorderLeftWidth = 1
        Me.grpUserVisibleState.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserVisibleState.Style.BorderRightWidth = 1
        Me.grpUserVisibleState.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserVisibleState.Style.BorderTopWidth = 1
        Me.grpUserVisibleState.Style.CornerDiameter = 4
        Me.grpUserVisibleState.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUserVisibleState.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpUserVisibleState.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpUserVisibleState.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpUserVisibleState.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpUserVisibleState.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpUserVisibleState
        '
        Me.tlpUserVisibleState.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUserVisibleState, "tlpUserVisibleState")
        Me.tlpUserVisibleState.Controls.Add(Me.rbtnHidden, 0, 2)
        Me.tlpUserVisibleState.Controls.Add(Me.rbtnUserVisible, 0, 1)
        Me.tlpUserVisibleState.Name = "tlpUserVisibleState"
        '
        'rbtnHidden
        '
        resources.ApplyResources(Me.rbtnHidden, "rbtnHidden")
        Me.rbtnHidden.Name = "rbtnHidden"
        Me.rbtnHidden.TabStop = True
        Me.rbtnHidden.UseVisualStyleBackColor = True
        '
        'rbtnUserVisible
        '
        resources.ApplyResources(Me.rbtnUserVisible, "rbtnUserVisible")
        Me.rbtnUserVisible.Name = "rbtnUserVisible"
        Me.rbtnUserVisible.TabStop = True
        Me.rbtnUserVisible.UseVisualStyleBackColor = True
        '
        'tlpAuthorisationButtons
        '
        Me.tlpAuthorisationButtons.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAuthorisationButtons, "tlpAuthorisationButtons")
        Me.tlpAuthorisationButtons.Controls.Add(Me.btnFullAccess, 0, 0)
        Me.tlpAuthorisationButtons.Controls.Add(Me.btnAdministration, 0, 1)
        Me.tlpAuthorisationButtons.Controls.Add(Me.btnFromUser, 0, 2)
        Me.tlpAuthorisationButtons.Controls.Add(Me.btnRemoveAll, 0, 3)
        Me.tlpAuthorisationButtons.Name = "tlpAuthorisationButtons"
        '
        'btnFullAccess
        '
        Me.btnFullAccess.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnFullAccess, "btnFullAccess")
        Me.btnFullAccess.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFullAccess.Name = "btnFullAccess"
        Me.btnFullAccess.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAdministration
        '
        Me.btnAdministration.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAdministration, "btnAdministration")
        Me.btnAdministration.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAdministration.Name = "btnAdministration"
        Me.btnAdministration.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnFromUser
        '
        Me.btnFromUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnFromUser, "btnFromUser")
        Me.btnFromUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFromUser.Name = "btnFromUser"
        Me.btnFromUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRemoveAll, "btnRemoveAll")
        Me.btnRemoveAll.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstvAuthorisations
        '
        Me.lstvAuthorisations.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstvAuthorisations.Border.Class = "ListViewBorder"
        Me.lstvAuthorisations.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAuthorisations.CheckBoxes = True
        Me.lstvAuthorisations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAuthHeader})
        resources.ApplyResources(Me.lstvAuthorisations, "lstvAuthorisations")
        Me.lstvAuthorisations.ForeColor = System.Drawing.Color.Black
        Me.lstvAuthorisations.Name = "lstvAuthorisations"
        Me.lstvAuthorisations.UseCompatibleStateImageBehavior = False
        Me.lstvAuthorisations.View = System.Windows.Forms.View.Details
        '
        'colAuthHeader
        '
        resources.ApplyResources(Me.colAuthHeader, "colAuthHeader")
        '
        'tlpOrgUnitAuths
        '
        resources.ApplyResources(Me.tlpOrgUnitAuths, "tlpOrgUnitAuths")
        Me.tlpOrgUnitAuths.Controls.Add(Me.grpAssignedAuthorisations, 1, 0)
        Me.tlpOrgUnitAuths.Controls.Add(Me.grpUserRanks, 0, 0)
        Me.tlpOrgUnitAuths.Name = "tlpOrgUnitAuths"
        '
        'grpAssignedAuthorisations
        '
        Me.grpAssignedAuthorisations.BackColor = System.Drawing.Color.White
        Me.grpAssignedAuthorisations.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAssignedAuthorisations.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAssignedAuthorisations.Controls.Add(Me.lstvAssignedAuthForOrgUnit)
        resources.ApplyResources(Me.grpAssignedAuthorisations, "grpAssignedAuthorisations")
        Me.grpAssignedAuthorisations.Name = "grpAssignedAuthorisations"
        Me.grpAssignedAuthorisations.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAssignedAuthorisations.Style.BackColorGradientAngle = 90
        Me.grpAssignedAuthorisations.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAssignedAuthorisations.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignedAuthorisations.Style.BorderBottomWidth = 1
        Me.grpAssignedAuthorisations.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAssignedAuthorisations.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignedAuthorisations.Style.BorderLeftWidth = 1
        Me.grpAssignedAuthorisations.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignedAuthorisations.Style.BorderRightWidth = 1
        Me.grpAssignedAuthorisations.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignedAuthorisations.Style.BorderTopWidth = 1
        Me.grpAssignedAuthorisations.Style.CornerDiameter = 4
        Me.grpAssignedAuthorisations.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAssignedAuthorisations.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpAssignedAuthorisations.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAssignedAuthorisations.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpAssignedAuthorisations.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAssignedAuthorisations.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstvAssignedAuthForOrgUnit
        '
        Me.lstvAssignedAuthForOrgUnit.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstvAssignedAuthForOrgUnit.Border.Class = "ListViewBorder"
        Me.lstvAssignedAuthForOrgUnit.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAssignedAuthForOrgUnit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColOuaOrganisationalUnit, Me.ColOuaAssignment})
        resources.ApplyResources(Me.lstvAssignedAuthForOrgUnit, "lstvAssignedAuthForOrgUnit")
        Me.lstvAssignedAuthForOrgUnit.ForeColor = System.Drawing.Color.Black
        Me.lstvAssignedAuthForOrgUnit.Name = "lstvAssignedAuthForOrgUnit"
        Me.lstvAssignedAuthForOrgUnit.UseCompatibleStateImageBehavior = False
        Me.lstvAssignedAuthForOrgUnit.View = System.Windows.Forms.View.Details
        '
        'ColOuaOrganisationalUnit
        '
        resources.ApplyResources(Me.ColOuaOrganisationalUnit, "ColOuaOrganisationalUnit")
        '
        'ColOuaAssignment
        '
        resources.ApplyResources(Me.ColOuaAssignment, "ColOuaAssignment")
        '
        'grpUserRanks
        '
        Me.grpUserRanks.BackColor = System.Drawing.Color.White
        Me.grpUserRanks.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUserRanks.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUserRanks.Controls.Add(Me.lstvUserRanks)
        resources.ApplyResources(Me.grpUserRanks, "grpUserRanks")
        Me.grpUserRanks.Name = "grpUserRanks"
        Me.grpUserRanks.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpUserRanks.Style.BackColorGradientAngle = 90
        Me.grpUserRanks.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpUserRanks.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRanks.Style.BorderBottomWidth = 1
        Me.grpUserRanks.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpUserRanks.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRanks.Style.BorderLeftWidth = 1
        Me.grpUserRanks.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRanks.Style.BorderRightWidth = 1
        Me.grpUserRanks.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserRanks.Style.BorderTopWidth = 1
        Me.grpUserRanks.Style.CornerDiameter = 4
        Me.grpUserRanks.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUserRanks.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpUserRanks.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpUserRanks.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpUserRanks.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpUserRanks.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstvUserRanks
        '
        Me.lstvUserRanks.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lstvUserRanks.Border.Class = "ListViewBorder"
        Me.lstvUserRanks.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvUserRanks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColUrOrganisationalUnit, Me.ColUrLevel})
        resources.ApplyResources(Me.lstvUserRanks, "lstvUserRanks")
        Me.lstvUserRanks.ForeColor = System.Drawing.Color.Black
        Me.lstvUserRanks.Name = "lstvUserRanks"
        Me.lstvUserRanks.UseCompatibleStateImageBehavior = False
        Me.lstvUserRanks.View = System.Windows.Forms.View.Details
        '
        'ColUrOrganisationalUnit
        '
        resources.ApplyResources(Me.ColUrOrganisationalUnit, "ColUrOrganisationalUnit")
        '
        'ColUrLevel
        '
        resources.ApplyResources(Me.ColUrLevel, "ColUrLevel")
        '
        'tiAuthorisations
        '
        Me.tiAuthorisations.AttachedControl = Me.tcpAuthorisations
        Me.tiAuthorisations.Image = CType(resources.GetObject("tiAuthorisations.Image"), System.Drawing.Image)
        Me.tiAuthorisations.Name = "tiAuthorisations"
        resources.ApplyResources(Me.tiAuthorisations, "tiAuthorisations")
        '
        'tcpMemo
        '
        Me.tcpMemo.Controls.Add(Me.pnlMemoBackdrop)
        resources.ApplyResources(Me.tcpMemo, "tcpMemo")
        Me.tcpMemo.Name = "tcpMemo"
        Me.tcpMemo.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpMemo.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpMemo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpMemo.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpMemo.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpMemo.Style.GradientAngle = 90
        Me.tcpMemo.TabItem = Me.tiMemo
        '
        'pnlMemoBackdrop
        '
        Me.pnlMemoBackdrop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlMemoBackdrop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlMemoBackdrop.Controls.Add(Me.tlpMemo)
        resources.ApplyResources(Me.pnlMemoBackdrop, "pnlMemoBackdrop")
        Me.pnlMemoBackdrop.Name = "pnlMemoBackdrop"
        Me.pnlMemoBackdrop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlMemoBackdrop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlMemoBackdrop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlMemoBackdrop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlMemoBackdrop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlMemoBackdrop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlMemoBackdrop.Style.GradientAngle = 90
        '
        'tlpMemo
        '
        Me.tlpMemo.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpMemo, "tlpMemo")
        Me.tlpMemo.Controls.Add(Me.txtPublic, 0, 3)
        Me.tlpMemo.Controls.Add(Me.txtPrivate, 0, 1)
        Me.tlpMemo.Controls.Add(Me.lblPrivateInfo, 0, 0)
        Me.tlpMemo.Controls.Add(Me.lblPublicInfo, 0, 2)
        Me.tlpMemo.Controls.Add(Me.txtUrlExample, 0, 4)
        Me.tlpMemo.Name = "tlpMemo"
        '
        'txtPublic
        '
        Me.tlpMemo.SetColumnSpan(Me.txtPublic, 2)
        resources.ApplyResources(Me.txtPublic, "txtPublic")
        Me.txtPublic.Name = "txtPublic"
        '
        'txtPrivate
        '
        Me.tlpMemo.SetColumnSpan(Me.txtPrivate, 2)
        resources.ApplyResources(Me.txtPrivate, "txtPrivate")
        Me.txtPrivate.Name = "txtPrivate"
        '
        'lblPrivateInfo
        '
        Me.lblPrivateInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblPrivateInfo, "lblPrivateInfo")
        Me.lblPrivateInfo.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblPrivateInfo.Name = "lblPrivateInfo"
        '
        'lblPublicInfo
        '
        Me.lblPublicInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblPublicInfo, "lblPublicInfo")
        Me.lblPublicInfo.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblPublicInfo.Name = "lblPublicInfo"
        '
        'txtUrlExample
        '
        '
        '
        '
        Me.txtUrlExample.Border.Class = "TextBoxBorder"
        Me.txtUrlExample.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpMemo.SetColumnSpan(Me.txtUrlExample, 2)
        resources.ApplyResources(Me.txtUrlExample, "txtUrlExample")
        Me.txtUrlExample.Name = "txtUrlExample"
        Me.txtUrlExample.ReadOnly = True
        '
        'tiMemo
        '
        Me.tiMemo.AttachedControl = Me.tcpMemo
        Me.tiMemo.Image = CType(resources.GetObject("tiMemo.Image"), System.Drawing.Image)
        Me.tiMemo.Name = "tiMemo"
        resources.ApplyResources(Me.tiMemo, "tiMemo")
        '
        'pnlFooter
        '
        resources.ApplyResources(Me.pnlFooter, "pnlFooter")
        Me.pnlFooter.Controls.Add(Me.flpUserInformationsButtons)
        Me.pnlFooter.Name = "pnlFooter"
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnSave)
        Me.flpUserInformationsButtons.Controls.Add(Me.lblActivePassive)
        Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblActivePassive
        '
        Me.lblActivePassive.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblActivePassive.Image = CType(resources.GetObject("lblActivePassive.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.lblActivePassive, "lblActivePassive")
        Me.lblActivePassive.Name = "lblActivePassive"
        '
        'Node2
        '
        Me.Node2.Expanded = True
        Me.Node2.ImageIndex = 0
        Me.Node2.Name = "Node2"
        resources.ApplyResources(Me.Node2, "Node2")
        '
        'ColUserAuthorisation
        '
        Me.ColUserAuthorisation.Name = "ColUserAuthorisation"
        resources.ApplyResources(Me.ColUserAuthorisation, "ColUserAuthorisation")
        Me.ColUserAuthorisation.Width.Absolute = 150
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'imglActivePassive
        '
        Me.imglActivePassive.ImageStream = CType(resources.GetObject("imglActivePassive.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglActivePassive.TransparentColor = System.Drawing.Color.Transparent
        Me.imglActivePassive.Images.SetKeyName(0, "Properties.png")
        Me.imglActivePassive.Images.SetKeyName(1, "Customers.png")
        Me.imglActivePassive.Images.SetKeyName(2, "exchange_2013.png")
        Me.imglActivePassive.Images.SetKeyName(3, "Windows.png")
        '
        'FormSetUser
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpFormUserInformations)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Name = "FormSetUser"
        Me.tcpUserfields.ResumeLayout(False)
        Me.tlpUserfields.ResumeLayout(False)
        Me.tlpUserfields.PerformLayout()
        CType(Me.tvGSUserFieldsInformations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpUserFieldButtons.ResumeLayout(False)
        Me.tlpFormUserInformations.ResumeLayout(False)
        Me.tlpFormUserInformations.PerformLayout()
        CType(Me.tabControlUserInformations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControlUserInformations.ResumeLayout(False)
        Me.tcpUserInfo.ResumeLayout(False)
        Me.pnlInfoBackdrop.ResumeLayout(False)
        Me.tlpInfoTab.ResumeLayout(False)
        Me.tlpInfoTab.PerformLayout()
        Me.gpBaseData.ResumeLayout(False)
        Me.tlpBaseData.ResumeLayout(False)
        Me.tlpBaseData.PerformLayout()
        CType(Me.orgUnitsBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiBirthday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlWorktime.ResumeLayout(False)
        Me.gpSubstitutions.ResumeLayout(False)
        Me.gpSubstitutions.PerformLayout()
        Me.tlpUserInformations.ResumeLayout(False)
        Me.tlpUserInformations.PerformLayout()
        Me.pnlDeputy.ResumeLayout(False)
        CType(Me.numSubstitutionLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpImportButtons.ResumeLayout(False)
        Me.grpUserAuthentification.ResumeLayout(False)
        Me.tlpUserAuthentification.ResumeLayout(False)
        Me.tlpUserAuthentification.PerformLayout()
        Me.tcpRemainingLeave.ResumeLayout(False)
        Me.tlpRemainingLeave.ResumeLayout(False)
        Me.gpDefaultValues.ResumeLayout(False)
        Me.tlpDefaults.ResumeLayout(False)
        Me.tlpDefaults.PerformLayout()
        CType(Me.dtiDateOfEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiDateOfExpiration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAnnualLeave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiVacationExpiryDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpYearData.ResumeLayout(False)
        Me.grpOvertime.ResumeLayout(False)
        Me.tlpButtons.ResumeLayout(False)
        Me.tcpDependencies.ResumeLayout(False)
        Me.tlpDependencies.ResumeLayout(False)
        Me.grpAbsencesSubjectToAuthorise.ResumeLayout(False)
        Me.tlpAbsencesSubjectToAuthorise.ResumeLayout(False)
        Me.tlpAbsencesSubjectToAuthorise.PerformLayout()
        Me.grpSkills.ResumeLayout(False)
        Me.tlpSkills.ResumeLayout(False)
        CType(Me.tvSkillCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpResponsibilitiesForOsgUnit.ResumeLayout(False)
        Me.tlpResponsibilitiesForOsgUnit.ResumeLayout(False)
        Me.tlpResponsibilitiesForOsgUnit.PerformLayout()
        Me.flpResponsibilitiesForOsgUnit.ResumeLayout(False)
        Me.flpResponsibilitiesForOsgUnit.PerformLayout()
        CType(Me.numEntryApprovalCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExclusions.ResumeLayout(False)
        Me.tlpOrganisationalUnit.ResumeLayout(False)
        Me.flpExclusions.ResumeLayout(False)
        Me.tcpAuthorisations.ResumeLayout(False)
        Me.tlpAuthorisations.ResumeLayout(False)
        Me.grpUserVisibleState.ResumeLayout(False)
        Me.tlpUserVisibleState.ResumeLayout(False)
        Me.tlpUserVisibleState.PerformLayout()
        Me.tlpAuthorisationButtons.ResumeLayout(False)
        Me.tlpOrgUnitAuths.ResumeLayout(False)
        Me.grpAssignedAuthorisations.ResumeLayout(False)
        Me.grpUserRanks.ResumeLayout(False)
        Me.tcpMemo.ResumeLayout(False)
        Me.pnlMemoBackdrop.ResumeLayout(False)
        Me.tlpMemo.ResumeLayout(False)
        Me.tlpMemo.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.flpUserInformationsButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
