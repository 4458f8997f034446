Partial Class FormSetOrganisationalUnit
    Inherits DevComponents.DotNetBar.OfficeForm

    'Hinweis: Für Microsoft Windows Form Designer ist die folgende Prozedur erforderlich
    'Sie kann mit dem Microsoft Windows Form Designer  bearbeitet werden.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetOrganisationalUnit))
        Me.imglResults = New System.Windows.Forms.ImageList(Me.components)
        Me.tcpUnitLevels = New DevComponents.DotNetBar.TabControlPanel
        Me.tlpUnitLevels = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpExtendedNotifications = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.DoubleBufferedTableLayoutPanel5 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstvNotificationReceivers = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.chUID = New System.Windows.Forms.ColumnHeader
        Me.chFirstname = New System.Windows.Forms.ColumnHeader
        Me.chSurname = New System.Windows.Forms.ColumnHeader
        Me.chOrgUnit = New System.Windows.Forms.ColumnHeader
        Me.chEmail = New System.Windows.Forms.ColumnHeader
        Me.chNumberofRules = New System.Windows.Forms.ColumnHeader
        Me.btnAddExtendedNotification = New DevComponents.DotNetBar.ButtonX
        Me.btnRemoveExtendedNotification = New DevComponents.DotNetBar.ButtonX
        Me.btnEditExtendedNotification = New DevComponents.DotNetBar.ButtonX
        Me.grpTeamAssistants = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.DoubleBufferedTableLayoutPanel3 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstvAssistantList = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colAssistantUID = New System.Windows.Forms.ColumnHeader
        Me.colAssistantFirstname = New System.Windows.Forms.ColumnHeader
        Me.colAssistantSurname = New System.Windows.Forms.ColumnHeader
        Me.colAssistantUnit = New System.Windows.Forms.ColumnHeader
        Me.colAssistantEmail = New System.Windows.Forms.ColumnHeader
        Me.colAssistantAssignedUnit = New System.Windows.Forms.ColumnHeader
        Me.btnAddAssistant = New DevComponents.DotNetBar.ButtonX
        Me.btnRemoveAssistant = New DevComponents.DotNetBar.ButtonX
        Me.grpLeaders = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.DoubleBufferedTableLayoutPanel2 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnLeaderDown = New DevComponents.DotNetBar.ButtonX
        Me.lstvLeaderList = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colLeaderPriority = New System.Windows.Forms.ColumnHeader
        Me.colLeaderUID = New System.Windows.Forms.ColumnHeader
        Me.colLeaderFirstname = New System.Windows.Forms.ColumnHeader
        Me.colLeaderSurname = New System.Windows.Forms.ColumnHeader
        Me.colLeaderOrganisationunit = New System.Windows.Forms.ColumnHeader
        Me.colLeaderEmail = New System.Windows.Forms.ColumnHeader
        Me.colLeaderAssignedUnit = New System.Windows.Forms.ColumnHeader
        Me.btnAddLeader = New DevComponents.DotNetBar.ButtonX
        Me.btnRemoveLeader = New DevComponents.DotNetBar.ButtonX
        Me.lblPriority = New DevComponents.DotNetBar.LabelX
        Me.btnLeaderUp = New DevComponents.DotNetBar.ButtonX
        Me.tiUnitLevels = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tlpOrganisationalUnitData = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX
        Me.btnSave = New DevComponents.DotNetBar.ButtonX
        Me.tabControlOrganisationalUnit = New DevComponents.DotNetBar.TabControl
        Me.tcInformation = New DevComponents.DotNetBar.TabControlPanel
        Me.pnlInfoBackdrop = New DevComponents.DotNetBar.PanelEx
        Me.tlpUserInformation = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.numMaxAbsentPersons = New System.Windows.Forms.NumericUpDown
        Me.lblMaxAbsentPersons = New DevComponents.DotNetBar.LabelX
        Me.cpbBackColor = New DevComponents.DotNetBar.ColorPickerButton
        Me.lblBackColor = New DevComponents.DotNetBar.LabelX
        Me.txtOrganisationalUnitName = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lblOrganisationalUnitName = New DevComponents.DotNetBar.LabelX
        Me.lblForeColor = New DevComponents.DotNetBar.LabelX
        Me.cpbForeColor = New DevComponents.DotNetBar.ColorPickerButton
        Me.lblPreview = New DevComponents.DotNetBar.LabelX
        Me.lblColorPreview = New DevComponents.DotNetBar.LabelX
        Me.lblMinPresentPersons = New DevComponents.DotNetBar.LabelX
        Me.numMinPresentPersons = New System.Windows.Forms.NumericUpDown
        Me.PanelPeriodicWorkingDay1 = New Urlaubsmanager4.PanelPeriodicWorkingDay
        Me.lblExchangeCalendar = New DevComponents.DotNetBar.LabelX
        Me.cboPublicFolders = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblMapiCalendar = New DevComponents.DotNetBar.LabelX
        Me.flpMapiCalendar = New System.Windows.Forms.FlowLayoutPanel
        Me.txtMapiCalendar = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.btnMapiCalendar = New DevComponents.DotNetBar.ButtonX
        Me.tiOrganisationalUnit = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpAuthorisations = New DevComponents.DotNetBar.TabControlPanel
        Me.tlpOrgAuthorisations = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpAssignetAuthorisations = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.lstvAssignetAuthForOrgUnit = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.ColOrganisationalUnit = New System.Windows.Forms.ColumnHeader
        Me.ColAssignment = New System.Windows.Forms.ColumnHeader
        Me.grpUserVisibleState = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.tlpUserVisibleState = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.rbtnExceptDT_TA = New System.Windows.Forms.RadioButton
        Me.rbtnHidden = New System.Windows.Forms.RadioButton
        Me.rbtnUserVisible = New System.Windows.Forms.RadioButton
        Me.tlpOrgAuthorisationButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnFullAccess = New DevComponents.DotNetBar.ButtonX
        Me.btnAdministration = New DevComponents.DotNetBar.ButtonX
        Me.btnFromUser = New DevComponents.DotNetBar.ButtonX
        Me.btnRemoveAll = New DevComponents.DotNetBar.ButtonX
        Me.lstvAuthorisations = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colAuthHeader = New System.Windows.Forms.ColumnHeader
        Me.tiAuthorisations = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpProjects = New DevComponents.DotNetBar.TabControlPanel
        Me.tlpProjects = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.ListViewEx1 = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colProjectName = New System.Windows.Forms.ColumnHeader
        Me.colProjectStart = New System.Windows.Forms.ColumnHeader
        Me.colProjectEnd = New System.Windows.Forms.ColumnHeader
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX
        Me.tiProjects = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpUnitLevels.SuspendLayout()
        Me.tlpUnitLevels.SuspendLayout()
        Me.grpExtendedNotifications.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel5.SuspendLayout()
        Me.grpTeamAssistants.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel3.SuspendLayout()
        Me.grpLeaders.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel2.SuspendLayout()
        Me.tlpOrganisationalUnitData.SuspendLayout()
        Me.flpUserInformationsButtons.SuspendLayout()
        CType(Me.tabControlOrganisationalUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControlOrganisationalUnit.SuspendLayout()
        Me.tcInformation.SuspendLayout()
        Me.pnlInfoBackdrop.SuspendLayout()
        Me.tlpUserInformation.SuspendLayout()
        CType(Me.numMaxAbsentPersons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinPresentPersons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpMapiCalendar.SuspendLayout()
        Me.tcpAuthorisations.SuspendLayout()
        Me.tlpOrgAuthorisations.SuspendLayout()
        Me.grpAssignetAuthorisations.SuspendLayout()
        Me.grpUserVisibleState.SuspendLayout()
        Me.tlpUserVisibleState.SuspendLayout()
        Me.tlpOrgAuthorisationButtons.SuspendLayout()
        Me.tcpProjects.SuspendLayout()
        Me.tlpProjects.SuspendLayout()
        Me.SuspendLayout()
        '
        'imglResults
        '
        Me.imglResults.ImageStream = CType(resources.GetObject("imglResults.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglResults.TransparentColor = System.Drawing.Color.Transparent
        Me.imglResults.Images.SetKeyName(0, "imgUser")
        Me.imglResults.Images.SetKeyName(1, "imgUserFem")
        '
        'tcpUnitLevels
        '
        Me.tcpUnitLevels.Controls.Add(Me.tlpUnitLevels)
        resources.ApplyResources(Me.tcpUnitLevels, "tcpUnitLevels")
        Me.tcpUnitLevels.Name = "tcpUnitLevels"
        Me.tcpUnitLevels.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tcpUnitLevels.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpUnitLevels.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tcpUnitLevels.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpUnitLevels.Style.GradientAngle = 90
        Me.tcpUnitLevels.TabItem = Me.tiUnitLevels
        '
        'tlpUnitLevels
        '
        Me.tlpUnitLevels.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUnitLevels, "tlpUnitLevels")
        Me.tlpUnitLevels.Controls.Add(Me.grpExtendedNotifications, 0, 2)
        Me.tlpUnitLevels.Controls.Add(Me.grpTeamAssistants, 0, 1)
        Me.tlpUnitLevels.Controls.Add(Me.grpLeaders, 0, 0)
        Me.tlpUnitLevels.Name = "tlpUnitLevels"
        '
        'grpExtendedNotifications
        '
        Me.grpExtendedNotifications.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpExtendedNotifications.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpExtendedNotifications.Controls.Add(Me.DoubleBufferedTableLayoutPanel5)
        resources.ApplyResources(Me.grpExtendedNotifications, "grpExtendedNotifications")
        Me.grpExtendedNotifications.Name = "grpExtendedNotifications"
        '
        '
        '
        Me.grpExtendedNotifications.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpExtendedNotifications.Style.BackColorGradientAngle = 90
        Me.grpExtendedNotifications.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpExtendedNotifications.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExtendedNotifications.Style.BorderBottomWidth = 1
        Me.grpExtendedNotifications.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpExtendedNotifications.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExtendedNotifications.Style.BorderLeftWidth = 1
        Me.grpExtendedNotifications.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExtendedNotifications.Style.BorderRightWidth = 1
        Me.grpExtendedNotifications.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpExtendedNotifications.Style.BorderTopWidth = 1
        Me.grpExtendedNotifications.Style.CornerDiameter = 4
        Me.grpExtendedNotifications.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpExtendedNotifications.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpExtendedNotifications.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpExtendedNotifications.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpExtendedNotifications.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpExtendedNotifications.TitleImage = CType(resources.GetObject("grpExtendedNotifications.TitleImage"), System.Drawing.Image)
        '
        'DoubleBufferedTableLayoutPanel5
        '
        Me.DoubleBufferedTableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel5, "DoubleBufferedTableLayoutPanel5")
        Me.DoubleBufferedTableLayoutPanel5.Controls.Add(Me.lstvNotificationReceivers, 0, 0)
        Me.DoubleBufferedTableLayoutPanel5.Controls.Add(Me.btnAddExtendedNotification, 1, 0)
        Me.DoubleBufferedTableLayoutPanel5.Controls.Add(Me.btnRemoveExtendedNotification, 1, 1)
        Me.DoubleBufferedTableLayoutPanel5.Controls.Add(Me.btnEditExtendedNotification, 1, 2)
        Me.DoubleBufferedTableLayoutPanel5.Name = "DoubleBufferedTableLayoutPanel5"
        '
        'lstvNotificationReceivers
        '
        Me.lstvNotificationReceivers.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstvNotificationReceivers.AllowDrop = True
        '
        '
        '
        Me.lstvNotificationReceivers.Border.Class = "ListViewBorder"
        Me.lstvNotificationReceivers.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvNotificationReceivers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chUID, Me.chFirstname, Me.chSurname, Me.chOrgUnit, Me.chEmail, Me.chNumberofRules})
        resources.ApplyResources(Me.lstvNotificationReceivers, "lstvNotificationReceivers")
        Me.lstvNotificationReceivers.FocusCuesEnabled = False
        Me.lstvNotificationReceivers.FullRowSelect = True
        Me.lstvNotificationReceivers.HideSelection = False
        Me.lstvNotificationReceivers.MultiSelect = False
        Me.lstvNotificationReceivers.Name = "lstvNotificationReceivers"
        Me.DoubleBufferedTableLayoutPanel5.SetRowSpan(Me.lstvNotificationReceivers, 6)
        Me.lstvNotificationReceivers.SmallImageList = Me.imglResults
        Me.lstvNotificationReceivers.UseCompatibleStateImageBehavior = False
        Me.lstvNotificationReceivers.View = System.Windows.Forms.View.Details
        '
        'chUID
        '
        resources.ApplyResources(Me.chUID, "chUID")
        '
        'chFirstname
        '
        resources.ApplyResources(Me.chFirstname, "chFirstname")
        '
        'chSurname
        '
        resources.ApplyResources(Me.chSurname, "chSurname")
        '
        'chOrgUnit
        '
        resources.ApplyResources(Me.chOrgUnit, "chOrgUnit")
        '
        'chEmail
        '
        resources.ApplyResources(Me.chEmail, "chEmail")
        '
        'chNumberofRules
        '
        resources.ApplyResources(Me.chNumberofRules, "chNumberofRules")
        '
        'btnAddExtendedNotification
        '
        Me.btnAddExtendedNotification.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddExtendedNotification.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddExtendedNotification.Image = CType(resources.GetObject("btnAddExtendedNotification.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddExtendedNotification, "btnAddExtendedNotification")
        Me.btnAddExtendedNotification.Name = "btnAddExtendedNotification"
        Me.btnAddExtendedNotification.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAddExtendedNotification.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRemoveExtendedNotification
        '
        Me.btnRemoveExtendedNotification.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveExtendedNotification.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRemoveExtendedNotification, "btnRemoveExtendedNotification")
        Me.btnRemoveExtendedNotification.Image = CType(resources.GetObject("btnRemoveExtendedNotification.Image"), System.Drawing.Image)
        Me.btnRemoveExtendedNotification.Name = "btnRemoveExtendedNotification"
        Me.btnRemoveExtendedNotification.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRemoveExtendedNotification.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnEditExtendedNotification
        '
        Me.btnEditExtendedNotification.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditExtendedNotification.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnEditExtendedNotification, "btnEditExtendedNotification")
        Me.btnEditExtendedNotification.Image = CType(resources.GetObject("btnEditExtendedNotification.Image"), System.Drawing.Image)
        Me.btnEditExtendedNotification.Name = "btnEditExtendedNotification"
        Me.btnEditExtendedNotification.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEditExtendedNotification.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'grpTeamAssistants
        '
        Me.grpTeamAssistants.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpTeamAssistants.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpTeamAssistants.Controls.Add(Me.DoubleBufferedTableLayoutPanel3)
        resources.ApplyResources(Me.grpTeamAssistants, "grpTeamAssistants")
        Me.grpTeamAssistants.Name = "grpTeamAssistants"
        '
        '
        '
        Me.grpTeamAssistants.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpTeamAssistants.Style.BackColorGradientAngle = 90
        Me.grpTeamAssistants.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpTeamAssistants.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpTeamAssistants.Style.BorderBottomWidth = 1
        Me.grpTeamAssistants.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpTeamAssistants.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpTeamAssistants.Style.BorderLeftWidth = 1
        Me.grpTeamAssistants.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpTeamAssistants.Style.BorderRightWidth = 1
        Me.grpTeamAssistants.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpTeamAssistants.Style.BorderTopWidth = 1
        Me.grpTeamAssistants.Style.CornerDiameter = 4
        Me.grpTeamAssistants.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpTeamAssistants.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpTeamAssistants.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpTeamAssistants.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpTeamAssistants.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpTeamAssistants.TitleImage = CType(resources.GetObject("grpTeamAssistants.TitleImage"), System.Drawing.Image)
        '
        'DoubleBufferedTableLayoutPanel3
        '
        Me.DoubleBufferedTableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel3, "DoubleBufferedTableLayoutPanel3")
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.lstvAssistantList, 0, 0)
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.btnAddAssistant, 1, 0)
        Me.DoubleBufferedTableLayoutPanel3.Controls.Add(Me.btnRemoveAssistant, 1, 1)
        Me.DoubleBufferedTableLayoutPanel3.Name = "DoubleBufferedTableLayoutPanel3"
        '
        'lstvAssistantList
        '
        Me.lstvAssistantList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstvAssistantList.AllowDrop = True
        '
        '
        '
        Me.lstvAssistantList.Border.Class = "ListViewBorder"
        Me.lstvAssistantList.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAssistantList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAssistantUID, Me.colAssistantFirstname, Me.colAssistantSurname, Me.colAssistantUnit, Me.colAssistantEmail, Me.colAssistantAssignedUnit})
        resources.ApplyResources(Me.lstvAssistantList, "lstvAssistantList")
        Me.lstvAssistantList.FocusCuesEnabled = False
        Me.lstvAssistantList.FullRowSelect = True
        Me.lstvAssistantList.HideSelection = False
        Me.lstvAssistantList.MultiSelect = False
        Me.lstvAssistantList.Name = "lstvAssistantList"
        Me.DoubleBufferedTableLayoutPanel3.SetRowSpan(Me.lstvAssistantList, 6)
        Me.lstvAssistantList.SmallImageList = Me.imglResults
        Me.lstvAssistantList.UseCompatibleStateImageBehavior = False
        Me.lstvAssistantList.View = System.Windows.Forms.View.Details
        '
        'colAssistantUID
        '
        resources.ApplyResources(Me.colAssistantUID, "colAssistantUID")
        '
        'colAssistantFirstname
        '
        resources.ApplyResources(Me.colAssistantFirstname, "colAssistantFirstname")
        '
        'colAssistantSurname
        '
        resources.ApplyResources(Me.colAssistantSurname, "colAssistantSurname")
        '
        'colAssistantUnit
        '
        resources.ApplyResources(Me.colAssistantUnit, "colAssistantUnit")
        '
        'colAssistantEmail
        '
        resources.ApplyResources(Me.colAssistantEmail, "colAssistantEmail")
        '
        'colAssistantAssignedUnit
        '
        resources.ApplyResources(Me.colAssistantAssignedUnit, "colAssistantAssignedUnit")
        '
        'btnAddAssistant
        '
        Me.btnAddAssistant.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddAssistant.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddAssistant.Image = CType(resources.GetObject("btnAddAssistant.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddAssistant, "btnAddAssistant")
        Me.btnAddAssistant.Name = "btnAddAssistant"
        Me.btnAddAssistant.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAddAssistant.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRemoveAssistant
        '
        Me.btnRemoveAssistant.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveAssistant.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRemoveAssistant, "btnRemoveAssistant")
        Me.btnRemoveAssistant.Image = CType(resources.GetObject("btnRemoveAssistant.Image"), System.Drawing.Image)
        Me.btnRemoveAssistant.Name = "btnRemoveAssistant"
        Me.btnRemoveAssistant.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRemoveAssistant.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'grpLeaders
        '
        Me.grpLeaders.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpLeaders.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpLeaders.Controls.Add(Me.DoubleBufferedTableLayoutPanel2)
        resources.ApplyResources(Me.grpLeaders, "grpLeaders")
        Me.grpLeaders.Name = "grpLeaders"
        '
        '
        '
        Me.grpLeaders.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpLeaders.Style.BackColorGradientAngle = 90
        Me.grpLeaders.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpLeaders.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLeaders.Style.BorderBottomWidth = 1
        Me.grpLeaders.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpLeaders.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLeaders.Style.BorderLeftWidth = 1
        Me.grpLeaders.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLeaders.Style.BorderRightWidth = 1
        Me.grpLeaders.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLeaders.Style.BorderTopWidth = 1
        Me.grpLeaders.Style.CornerDiameter = 4
        Me.grpLeaders.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpLeaders.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpLeaders.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpLeaders.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpLeaders.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpLeaders.TitleImage = CType(resources.GetObject("grpLeaders.TitleImage"), System.Drawing.Image)
        '
        'DoubleBufferedTableLayoutPanel2
        '
        Me.DoubleBufferedTableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel2, "DoubleBufferedTableLayoutPanel2")
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.btnLeaderDown, 1, 4)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lstvLeaderList, 0, 0)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.btnAddLeader, 1, 0)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.btnRemoveLeader, 1, 1)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lblPriority, 1, 2)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.btnLeaderUp, 1, 3)
        Me.DoubleBufferedTableLayoutPanel2.Name = "DoubleBufferedTableLayoutPanel2"
        '
        'btnLeaderDown
        '
        Me.btnLeaderDown.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnLeaderDown.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnLeaderDown, "btnLeaderDown")
        Me.btnLeaderDown.Image = CType(resources.GetObject("btnLeaderDown.Image"), System.Drawing.Image)
        Me.btnLeaderDown.Name = "btnLeaderDown"
        Me.btnLeaderDown.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnLeaderDown.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lstvLeaderList
        '
        Me.lstvLeaderList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstvLeaderList.AllowDrop = True
        '
        '
        '
        Me.lstvLeaderList.Border.Class = "ListViewBorder"
        Me.lstvLeaderList.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvLeaderList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLeaderPriority, Me.colLeaderUID, Me.colLeaderFirstname, Me.colLeaderSurname, Me.colLeaderOrganisationunit, Me.colLeaderEmail, Me.colLeaderAssignedUnit})
        resources.ApplyResources(Me.lstvLeaderList, "lstvLeaderList")
        Me.lstvLeaderList.FocusCuesEnabled = False
        Me.lstvLeaderList.FullRowSelect = True
        Me.lstvLeaderList.HideSelection = False
        Me.lstvLeaderList.MultiSelect = False
        Me.lstvLeaderList.Name = "lstvLeaderList"
        Me.DoubleBufferedTableLayoutPanel2.SetRowSpan(Me.lstvLeaderList, 5)
        Me.lstvLeaderList.SmallImageList = Me.imglResults
        Me.lstvLeaderList.UseCompatibleStateImageBehavior = False
        Me.lstvLeaderList.View = System.Windows.Forms.View.Details
        '
        'colLeaderPriority
        '
        resources.ApplyResources(Me.colLeaderPriority, "colLeaderPriority")
        '
        'colLeaderUID
        '
        resources.ApplyResources(Me.colLeaderUID, "colLeaderUID")
        '
        'colLeaderFirstname
        '
        resources.ApplyResources(Me.colLeaderFirstname, "colLeaderFirstname")
        '
        'colLeaderSurname
        '
        resources.ApplyResources(Me.colLeaderSurname, "colLeaderSurname")
        '
        'colLeaderOrganisationunit
        '
        resources.ApplyResources(Me.colLeaderOrganisationunit, "colLeaderOrganisationunit")
        '
        'colLeaderEmail
        '
        resources.ApplyResources(Me.colLeaderEmail, "colLeaderEmail")
        '
        'colLeaderAssignedUnit
        '
        resources.ApplyResources(Me.colLeaderAssignedUnit, "colLeaderAssignedUnit")
        '
        'btnAddLeader
        '
        Me.btnAddLeader.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddLeader.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddLeader.Image = CType(resources.GetObject("btnAddLeader.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddLeader, "btnAddLeader")
        Me.btnAddLeader.Name = "btnAddLeader"
        Me.btnAddLeader.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAddLeader.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRemoveLeader
        '
        Me.btnRemoveLeader.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveLeader.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRemoveLeader, "btnRemoveLeader")
        Me.btnRemoveLeader.Image = CType(resources.GetObject("btnRemoveLeader.Image"), System.Drawing.Image)
        Me.btnRemoveLeader.Name = "btnRemoveLeader"
        Me.btnRemoveLeader.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRemoveLeader.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lblPriority
        '
        resources.ApplyResources(Me.lblPriority, "lblPriority")
        '
        '
        '
        Me.lblPriority.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPriority.Name = "lblPriority"
        '
        'btnLeaderUp
        '
        Me.btnLeaderUp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnLeaderUp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnLeaderUp, "btnLeaderUp")
        Me.btnLeaderUp.Image = CType(resources.GetObject("btnLeaderUp.Image"), System.Drawing.Image)
        Me.btnLeaderUp.Name = "btnLeaderUp"
        Me.btnLeaderUp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnLeaderUp.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'tiUnitLevels
        '
        Me.tiUnitLevels.AttachedControl = Me.tcpUnitLevels
        Me.tiUnitLevels.Image = CType(resources.GetObject("tiUnitLevels.Image"), System.Drawing.Image)
        Me.tiUnitLevels.Name = "tiUnitLevels"
        resources.ApplyResources(Me.tiUnitLevels, "tiUnitLevels")
        '
        'tlpOrganisationalUnitData
        '
        Me.tlpOrganisationalUnitData.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOrganisationalUnitData, "tlpOrganisationalUnitData")
        Me.tlpOrganisationalUnitData.Controls.Add(Me.flpUserInformationsButtons, 0, 1)
        Me.tlpOrganisationalUnitData.Controls.Add(Me.tabControlOrganisationalUnit, 0, 0)
        Me.tlpOrganisationalUnitData.Name = "tlpOrganisationalUnitData"
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnSave)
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
        'tabControlOrganisationalUnit
        '
        Me.tabControlOrganisationalUnit.BackColor = System.Drawing.Color.Transparent
        Me.tabControlOrganisationalUnit.CanReorderTabs = True
        Me.tabControlOrganisationalUnit.Controls.Add(Me.tcInformation)
        Me.tabControlOrganisationalUnit.Controls.Add(Me.tcpUnitLevels)
        Me.tabControlOrganisationalUnit.Controls.Add(Me.tcpAuthorisations)
        Me.tabControlOrganisationalUnit.Controls.Add(Me.tcpProjects)
        resources.ApplyResources(Me.tabControlOrganisationalUnit, "tabControlOrganisationalUnit")
        Me.tabControlOrganisationalUnit.Name = "tabControlOrganisationalUnit"
        Me.tabControlOrganisationalUnit.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabControlOrganisationalUnit.SelectedTabIndex = 0
        Me.tabControlOrganisationalUnit.Style = DevComponents.DotNetBar.eTabStripStyle.Office2010BackstageBlue
        Me.tabControlOrganisationalUnit.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.SingleLineFit
        Me.tabControlOrganisationalUnit.Tabs.Add(Me.tiOrganisationalUnit)
        Me.tabControlOrganisationalUnit.Tabs.Add(Me.tiUnitLevels)
        Me.tabControlOrganisationalUnit.Tabs.Add(Me.tiProjects)
        Me.tabControlOrganisationalUnit.Tabs.Add(Me.tiAuthorisations)
        '
        'tcInformation
        '
        Me.tcInformation.Controls.Add(Me.pnlInfoBackdrop)
        resources.ApplyResources(Me.tcInformation, "tcInformation")
        Me.tcInformation.Name = "tcInformation"
        Me.tcInformation.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tcInformation.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcInformation.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tcInformation.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcInformation.Style.GradientAngle = 90
        Me.tcInformation.TabItem = Me.tiOrganisationalUnit
        '
        'pnlInfoBackdrop
        '
        Me.pnlInfoBackdrop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlInfoBackdrop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlInfoBackdrop.Controls.Add(Me.tlpUserInformation)
        resources.ApplyResources(Me.pnlInfoBackdrop, "pnlInfoBackdrop")
        Me.pnlInfoBackdrop.Name = "pnlInfoBackdrop"
        Me.pnlInfoBackdrop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlInfoBackdrop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlInfoBackdrop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlInfoBackdrop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlInfoBackdrop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlInfoBackdrop.Style.GradientAngle = 90
        '
        'tlpUserInformation
        '
        Me.tlpUserInformation.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUserInformation, "tlpUserInformation")
        Me.tlpUserInformation.Controls.Add(Me.numMaxAbsentPersons, 1, 5)
        Me.tlpUserInformation.Controls.Add(Me.lblMaxAbsentPersons, 0, 5)
        Me.tlpUserInformation.Controls.Add(Me.cpbBackColor, 1, 1)
        Me.tlpUserInformation.Controls.Add(Me.lblBackColor, 0, 1)
        Me.tlpUserInformation.Controls.Add(Me.txtOrganisationalUnitName, 1, 0)
        Me.tlpUserInformation.Controls.Add(Me.lblOrganisationalUnitName, 0, 0)
        Me.tlpUserInformation.Controls.Add(Me.lblForeColor, 0, 2)
        Me.tlpUserInformation.Controls.Add(Me.cpbForeColor, 1, 2)
        Me.tlpUserInformation.Controls.Add(Me.lblPreview, 0, 3)
        Me.tlpUserInformation.Controls.Add(Me.lblColorPreview, 1, 3)
        Me.tlpUserInformation.Controls.Add(Me.lblMinPresentPersons, 0, 4)
        Me.tlpUserInformation.Controls.Add(Me.numMinPresentPersons, 1, 4)
        Me.tlpUserInformation.Controls.Add(Me.PanelPeriodicWorkingDay1, 0, 6)
        Me.tlpUserInformation.Controls.Add(Me.lblExchangeCalendar, 2, 1)
        Me.tlpUserInformation.Controls.Add(Me.cboPublicFolders, 3, 1)
        Me.tlpUserInformation.Controls.Add(Me.lblMapiCalendar, 2, 0)
        Me.tlpUserInformation.Controls.Add(Me.flpMapiCalendar, 3, 0)
        Me.tlpUserInformation.Name = "tlpUserInformation"
        '
        'numMaxAbsentPersons
        '
        Me.numMaxAbsentPersons.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.numMaxAbsentPersons, "numMaxAbsentPersons")
        Me.numMaxAbsentPersons.Name = "numMaxAbsentPersons"
        '
        'lblMaxAbsentPersons
        '
        resources.ApplyResources(Me.lblMaxAbsentPersons, "lblMaxAbsentPersons")
        '
        '
        '
        Me.lblMaxAbsentPersons.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMaxAbsentPersons.Name = "lblMaxAbsentPersons"
        '
        'cpbBackColor
        '
        Me.cpbBackColor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpbBackColor.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpbBackColor.Image = CType(resources.GetObject("cpbBackColor.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpbBackColor, "cpbBackColor")
        Me.cpbBackColor.Name = "cpbBackColor"
        Me.cpbBackColor.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpbBackColor.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblBackColor
        '
        resources.ApplyResources(Me.lblBackColor, "lblBackColor")
        '
        '
        '
        Me.lblBackColor.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBackColor.Name = "lblBackColor"
        '
        'txtOrganisationalUnitName
        '
        resources.ApplyResources(Me.txtOrganisationalUnitName, "txtOrganisationalUnitName")
        Me.txtOrganisationalUnitName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtOrganisationalUnitName.Border.Class = "TextBoxBorder"
        Me.txtOrganisationalUnitName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtOrganisationalUnitName.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOrganisationalUnitName.Name = "txtOrganisationalUnitName"
        '
        'lblOrganisationalUnitName
        '
        resources.ApplyResources(Me.lblOrganisationalUnitName, "lblOrganisationalUnitName")
        '
        '
        '
        Me.lblOrganisationalUnitName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOrganisationalUnitName.Name = "lblOrganisationalUnitName"
        '
        'lblForeColor
        '
        resources.ApplyResources(Me.lblForeColor, "lblForeColor")
        '
        '
        '
        Me.lblForeColor.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblForeColor.Name = "lblForeColor"
        '
        'cpbForeColor
        '
        Me.cpbForeColor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpbForeColor.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpbForeColor.Image = CType(resources.GetObject("cpbForeColor.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpbForeColor, "cpbForeColor")
        Me.cpbForeColor.Name = "cpbForeColor"
        Me.cpbForeColor.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpbForeColor.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        '
        '
        '
        Me.lblPreview.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPreview.Name = "lblPreview"
        '
        'lblColorPreview
        '
        resources.ApplyResources(Me.lblColorPreview, "lblColorPreview")
        '
        '
        '
        Me.lblColorPreview.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblColorPreview.Name = "lblColorPreview"
        '
        'lblMinPresentPersons
        '
        resources.ApplyResources(Me.lblMinPresentPersons, "lblMinPresentPersons")
        '
        '
        '
        Me.lblMinPresentPersons.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMinPresentPersons.Name = "lblMinPresentPersons"
        '
        'numMinPresentPersons
        '
        Me.numMinPresentPersons.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.numMinPresentPersons, "numMinPresentPersons")
        Me.numMinPresentPersons.Name = "numMinPresentPersons"
        '
        'PanelPeriodicWorkingDay1
        '
        Me.tlpUserInformation.SetColumnSpan(Me.PanelPeriodicWorkingDay1, 4)
        resources.ApplyResources(Me.PanelPeriodicWorkingDay1, "PanelPeriodicWorkingDay1")
        Me.PanelPeriodicWorkingDay1.Name = "PanelPeriodicWorkingDay1"
        Me.PanelPeriodicWorkingDay1.WorkDays = CType(resources.GetObject("PanelPeriodicWorkingDay1.WorkDays"), EvroLor.Utils.WorkDayList)
        '
        'lblExchangeCalendar
        '
        resources.ApplyResources(Me.lblExchangeCalendar, "lblExchangeCalendar")
        '
        '
        '
        Me.lblExchangeCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExchangeCalendar.Name = "lblExchangeCalendar"
        '
        'cboPublicFolders
        '
        resources.ApplyResources(Me.cboPublicFolders, "cboPublicFolders")
        Me.cboPublicFolders.DisplayMember = "Text"
        Me.cboPublicFolders.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPublicFolders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPublicFolders.FormattingEnabled = True
        Me.cboPublicFolders.Name = "cboPublicFolders"
        Me.cboPublicFolders.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblMapiCalendar
        '
        resources.ApplyResources(Me.lblMapiCalendar, "lblMapiCalendar")
        '
        '
        '
        Me.lblMapiCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMapiCalendar.Name = "lblMapiCalendar"
        '
        'flpMapiCalendar
        '
        Me.flpMapiCalendar.Controls.Add(Me.txtMapiCalendar)
        Me.flpMapiCalendar.Controls.Add(Me.btnMapiCalendar)
        resources.ApplyResources(Me.flpMapiCalendar, "flpMapiCalendar")
        Me.flpMapiCalendar.Name = "flpMapiCalendar"
        '
        'txtMapiCalendar
        '
        resources.ApplyResources(Me.txtMapiCalendar, "txtMapiCalendar")
        '
        '
        '
        Me.txtMapiCalendar.Border.Class = "TextBoxBorder"
        Me.txtMapiCalendar.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMapiCalendar.Name = "txtMapiCalendar"
        '
        'btnMapiCalendar
        '
        Me.btnMapiCalendar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnMapiCalendar, "btnMapiCalendar")
        Me.btnMapiCalendar.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnMapiCalendar.Name = "btnMapiCalendar"
        Me.btnMapiCalendar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiOrganisationalUnit
        '
        Me.tiOrganisationalUnit.AttachedControl = Me.tcInformation
        Me.tiOrganisationalUnit.Image = CType(resources.GetObject("tiOrganisationalUnit.Image"), System.Drawing.Image)
        Me.tiOrganisationalUnit.Name = "tiOrganisationalUnit"
        resources.ApplyResources(Me.tiOrganisationalUnit, "tiOrganisationalUnit")
        '
        'tcpAuthorisations
        '
        Me.tcpAuthorisations.Controls.Add(Me.tlpOrgAuthorisations)
        resources.ApplyResources(Me.tcpAuthorisations, "tcpAuthorisations")
        Me.tcpAuthorisations.Name = "tcpAuthorisations"
        Me.tcpAuthorisations.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tcpAuthorisations.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpAuthorisations.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tcpAuthorisations.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpAuthorisations.Style.GradientAngle = 90
        Me.tcpAuthorisations.TabItem = Me.tiAuthorisations
        '
        'tlpOrgAuthorisations
        '
        Me.tlpOrgAuthorisations.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOrgAuthorisations, "tlpOrgAuthorisations")
        Me.tlpOrgAuthorisations.Controls.Add(Me.grpAssignetAuthorisations, 0, 1)
        Me.tlpOrgAuthorisations.Controls.Add(Me.grpUserVisibleState, 1, 1)
        Me.tlpOrgAuthorisations.Controls.Add(Me.tlpOrgAuthorisationButtons, 1, 0)
        Me.tlpOrgAuthorisations.Controls.Add(Me.lstvAuthorisations, 0, 0)
        Me.tlpOrgAuthorisations.Name = "tlpOrgAuthorisations"
        '
        'grpAssignetAuthorisations
        '
        Me.grpAssignetAuthorisations.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAssignetAuthorisations.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAssignetAuthorisations.Controls.Add(Me.lstvAssignetAuthForOrgUnit)
        resources.ApplyResources(Me.grpAssignetAuthorisations, "grpAssignetAuthorisations")
        Me.grpAssignetAuthorisations.Name = "grpAssignetAuthorisations"
        '
        '
        '
        Me.grpAssignetAuthorisations.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAssignetAuthorisations.Style.BackColorGradientAngle = 90
        Me.grpAssignetAuthorisations.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAssignetAuthorisations.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignetAuthorisations.Style.BorderBottomWidth = 1
        Me.grpAssignetAuthorisations.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAssignetAuthorisations.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignetAuthorisations.Style.BorderLeftWidth = 1
        Me.grpAssignetAuthorisations.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignetAuthorisations.Style.BorderRightWidth = 1
        Me.grpAssignetAuthorisations.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAssignetAuthorisations.Style.BorderTopWidth = 1
        Me.grpAssignetAuthorisations.Style.CornerDiameter = 4
        Me.grpAssignetAuthorisations.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAssignetAuthorisations.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpAssignetAuthorisations.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAssignetAuthorisations.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpAssignetAuthorisations.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpAssignetAuthorisations.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstvAssignetAuthForOrgUnit
        '
        '
        '
        '
        Me.lstvAssignetAuthForOrgUnit.Border.Class = "ListViewBorder"
        Me.lstvAssignetAuthForOrgUnit.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAssignetAuthForOrgUnit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColOrganisationalUnit, Me.ColAssignment})
        resources.ApplyResources(Me.lstvAssignetAuthForOrgUnit, "lstvAssignetAuthForOrgUnit")
        Me.lstvAssignetAuthForOrgUnit.Name = "lstvAssignetAuthForOrgUnit"
        Me.lstvAssignetAuthForOrgUnit.UseCompatibleStateImageBehavior = False
        Me.lstvAssignetAuthForOrgUnit.View = System.Windows.Forms.View.Details
        '
        'ColOrganisationalUnit
        '
        resources.ApplyResources(Me.ColOrganisationalUnit, "ColOrganisationalUnit")
        '
        'ColAssignment
        '
        resources.ApplyResources(Me.ColAssignment, "ColAssignment")
        '
        'grpUserVisibleState
        '
        Me.grpUserVisibleState.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUserVisibleState.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUserVisibleState.Controls.Add(Me.tlpUserVisibleState)
        resources.ApplyResources(Me.grpUserVisibleState, "grpUserVisibleState")
        Me.grpUserVisibleState.Name = "grpUserVisibleState"
        '
        '
        '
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
        '
        '
        '
        Me.grpUserVisibleState.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpUserVisibleState.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpUserVisibleState
        '
        Me.tlpUserVisibleState.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUserVisibleState, "tlpUserVisibleState")
        Me.tlpUserVisibleState.Controls.Add(Me.rbtnExceptDT_TA, 0, 3)
        Me.tlpUserVisibleState.Controls.Add(Me.rbtnHidden, 0, 2)
        Me.tlpUserVisibleState.Controls.Add(Me.rbtnUserVisible, 0, 1)
        Me.tlpUserVisibleState.Name = "tlpUserVisibleState"
        '
        'rbtnExceptDT_TA
        '
        resources.ApplyResources(Me.rbtnExceptDT_TA, "rbtnExceptDT_TA")
        Me.rbtnExceptDT_TA.Name = "rbtnExceptDT_TA"
        Me.rbtnExceptDT_TA.TabStop = True
        Me.rbtnExceptDT_TA.UseVisualStyleBackColor = True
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
        'tlpOrgAuthorisationButtons
        '
        Me.tlpOrgAuthorisationButtons.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOrgAuthorisationButtons, "tlpOrgAuthorisationButtons")
        Me.tlpOrgAuthorisationButtons.Controls.Add(Me.btnFullAccess, 0, 0)
        Me.tlpOrgAuthorisationButtons.Controls.Add(Me.btnAdministration, 0, 1)
        Me.tlpOrgAuthorisationButtons.Controls.Add(Me.btnFromUser, 0, 2)
        Me.tlpOrgAuthorisationButtons.Controls.Add(Me.btnRemoveAll, 0, 3)
        Me.tlpOrgAuthorisationButtons.Name = "tlpOrgAuthorisationButtons"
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
        '
        '
        '
        Me.lstvAuthorisations.Border.Class = "ListViewBorder"
        Me.lstvAuthorisations.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAuthorisations.CheckBoxes = True
        Me.lstvAuthorisations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAuthHeader})
        resources.ApplyResources(Me.lstvAuthorisations, "lstvAuthorisations")
        Me.lstvAuthorisations.Name = "lstvAuthorisations"
        Me.lstvAuthorisations.UseCompatibleStateImageBehavior = False
        Me.lstvAuthorisations.View = System.Windows.Forms.View.Details
        '
        'colAuthHeader
        '
        resources.ApplyResources(Me.colAuthHeader, "colAuthHeader")
        '
        'tiAuthorisations
        '
        Me.tiAuthorisations.AttachedControl = Me.tcpAuthorisations
        Me.tiAuthorisations.Image = CType(resources.GetObject("tiAuthorisations.Image"), System.Drawing.Image)
        Me.tiAuthorisations.Name = "tiAuthorisations"
        resources.ApplyResources(Me.tiAuthorisations, "tiAuthorisations")
        '
        'tcpProjects
        '
        Me.tcpProjects.Controls.Add(Me.tlpProjects)
        resources.ApplyResources(Me.tcpProjects, "tcpProjects")
        Me.tcpProjects.Name = "tcpProjects"
        Me.tcpProjects.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tcpProjects.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpProjects.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tcpProjects.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpProjects.Style.GradientAngle = 90
        Me.tcpProjects.TabItem = Me.tiProjects
        '
        'tlpProjects
        '
        Me.tlpProjects.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpProjects, "tlpProjects")
        Me.tlpProjects.Controls.Add(Me.ListViewEx1, 0, 0)
        Me.tlpProjects.Controls.Add(Me.ButtonX1, 1, 0)
        Me.tlpProjects.Controls.Add(Me.ButtonX2, 1, 1)
        Me.tlpProjects.Name = "tlpProjects"
        '
        'ListViewEx1
        '
        Me.ListViewEx1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListViewEx1.AllowDrop = True
        '
        '
        '
        Me.ListViewEx1.Border.Class = "ListViewBorder"
        Me.ListViewEx1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewEx1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colProjectName, Me.colProjectStart, Me.colProjectEnd})
        resources.ApplyResources(Me.ListViewEx1, "ListViewEx1")
        Me.ListViewEx1.FocusCuesEnabled = False
        Me.ListViewEx1.FullRowSelect = True
        Me.ListViewEx1.HideSelection = False
        Me.ListViewEx1.Name = "ListViewEx1"
        Me.tlpProjects.SetRowSpan(Me.ListViewEx1, 6)
        Me.ListViewEx1.UseCompatibleStateImageBehavior = False
        Me.ListViewEx1.View = System.Windows.Forms.View.Details
        '
        'colProjectName
        '
        resources.ApplyResources(Me.colProjectName, "colProjectName")
        '
        'colProjectStart
        '
        resources.ApplyResources(Me.colProjectStart, "colProjectStart")
        '
        'colProjectEnd
        '
        resources.ApplyResources(Me.colProjectEnd, "colProjectEnd")
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Image = CType(resources.GetObject("ButtonX1.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Image = CType(resources.GetObject("ButtonX2.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'tiProjects
        '
        Me.tiProjects.AttachedControl = Me.tcpProjects
        Me.tiProjects.Image = CType(resources.GetObject("tiProjects.Image"), System.Drawing.Image)
        Me.tiProjects.Name = "tiProjects"
        resources.ApplyResources(Me.tiProjects, "tiProjects")
        Me.tiProjects.Visible = False
        '
        'FormSetOrganisationalUnit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpOrganisationalUnitData)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormSetOrganisationalUnit"
        Me.tcpUnitLevels.ResumeLayout(False)
        Me.tlpUnitLevels.ResumeLayout(False)
        Me.grpExtendedNotifications.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel5.ResumeLayout(False)
        Me.grpTeamAssistants.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel3.ResumeLayout(False)
        Me.grpLeaders.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel2.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel2.PerformLayout()
        Me.tlpOrganisationalUnitData.ResumeLayout(False)
        Me.tlpOrganisationalUnitData.PerformLayout()
        Me.flpUserInformationsButtons.ResumeLayout(False)
        CType(Me.tabControlOrganisationalUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControlOrganisationalUnit.ResumeLayout(False)
        Me.tcInformation.ResumeLayout(False)
        Me.pnlInfoBackdrop.ResumeLayout(False)
        Me.tlpUserInformation.ResumeLayout(False)
        Me.tlpUserInformation.PerformLayout()
        CType(Me.numMaxAbsentPersons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinPresentPersons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpMapiCalendar.ResumeLayout(False)
        Me.tcpAuthorisations.ResumeLayout(False)
        Me.tlpOrgAuthorisations.ResumeLayout(False)
        Me.grpAssignetAuthorisations.ResumeLayout(False)
        Me.grpUserVisibleState.ResumeLayout(False)
        Me.tlpUserVisibleState.ResumeLayout(False)
        Me.tlpUserVisibleState.PerformLayout()
        Me.tlpOrgAuthorisationButtons.ResumeLayout(False)
        Me.tcpProjects.ResumeLayout(False)
        Me.tlpProjects.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
