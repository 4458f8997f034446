Partial Class PanelOvertime
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelOvertime))
        Me.imglUserList = New System.Windows.Forms.ImageList(Me.components)
        Me.imglAnnualView = New System.Windows.Forms.ImageList(Me.components)
        Me.tlpOvertimeBasic = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpOvertimeDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
        Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.TabCtlOvertime = New DevComponents.DotNetBar.TabControl()
        Me.tcpManageOvertime = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpManageOvertime = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.organisationTreeview = New Urlaubsmanager4.PanelOrganisationalUnits()
        Me.grpUserList = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstOvertimeUser = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colUID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFirstName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSurname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMade = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTaken = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAvaliable = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpOvertimeMade = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOvertimeMade = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnOverTimeMadeProperties = New DevComponents.DotNetBar.ButtonX()
        Me.lstOvertimeMade = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColOvertimeMadeHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeWhen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOvertimeMadeChangeDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeByUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnOverTimeMadeEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnOverTimeMadeRemove = New DevComponents.DotNetBar.ButtonX()
        Me.grpManualRecording = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnAddOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.btnManualEntryEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnManualEntryRemove = New DevComponents.DotNetBar.ButtonX()
        Me.lstManOvertime = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColManualHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualWhen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualChangeDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualChangeType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualChangeUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpOvertimeTaken = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOvertimeTaken = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnOverTimeTakenProperties = New DevComponents.DotNetBar.ButtonX()
        Me.btnOvertimeTakenEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnOvertimeTakenRemove = New DevComponents.DotNetBar.ButtonX()
        Me.lstOvertimeTaken = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColOverTimeTakenHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenWhen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenChangeDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenByUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpAnnualOverview = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpAnnualOverview = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstYearOverView = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colOverViewYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOverViewHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblYear = New DevComponents.DotNetBar.LabelX()
        Me.cboYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.grpReports = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpReportButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.dtiRangeUntil = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblUntil = New DevComponents.DotNetBar.LabelX()
        Me.dtiSelRangeFrom = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.btnPrintOvertimeListing = New DevComponents.DotNetBar.ButtonX()
        Me.grpAddEditOvertime = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpAddEditOvertime = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.pnlFromTo = New System.Windows.Forms.Panel()
        Me.numToMinute = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeToPoint = New DevComponents.DotNetBar.LabelX()
        Me.numToHour = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeTo = New DevComponents.DotNetBar.LabelX()
        Me.numFromMinute = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeFromPoint = New DevComponents.DotNetBar.LabelX()
        Me.numFromHour = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeFrom = New DevComponents.DotNetBar.LabelX()
        Me.lblManualDate = New DevComponents.DotNetBar.LabelX()
        Me.lblHoursOfOvertime = New DevComponents.DotNetBar.LabelX()
        Me.lblComment = New DevComponents.DotNetBar.LabelX()
        Me.txtComment = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSaveManualOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancelManualOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.numOverTimeHours = New System.Windows.Forms.NumericUpDown()
        Me.lblManualTime = New DevComponents.DotNetBar.LabelX()
        Me.dtiManualDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.chkShowTimeInComment = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tiManageOvertime = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tlpOvertimeBasic.SuspendLayout()
        Me.flpOvertimeDefaultButtons.SuspendLayout()
        CType(Me.TabCtlOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCtlOvertime.SuspendLayout()
        Me.tcpManageOvertime.SuspendLayout()
        Me.tlpManageOvertime.SuspendLayout()
        Me.grpUserList.SuspendLayout()
        Me.grpOvertimeMade.SuspendLayout()
        Me.tlpOvertimeMade.SuspendLayout()
        Me.grpManualRecording.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.grpOvertimeTaken.SuspendLayout()
        Me.tlpOvertimeTaken.SuspendLayout()
        Me.grpAnnualOverview.SuspendLayout()
        Me.tlpAnnualOverview.SuspendLayout()
        Me.grpReports.SuspendLayout()
        Me.tlpReportButtons.SuspendLayout()
        CType(Me.dtiRangeUntil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiSelRangeFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAddEditOvertime.SuspendLayout()
        Me.tlpAddEditOvertime.SuspendLayout()
        Me.pnlFromTo.SuspendLayout()
        CType(Me.numToMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numToHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFromMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFromHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOverTimeHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiManualDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imglUserList
        '
        Me.imglUserList.ImageStream = CType(resources.GetObject("imglUserList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglUserList.TransparentColor = System.Drawing.Color.Transparent
        Me.imglUserList.Images.SetKeyName(0, "User.png")
        Me.imglUserList.Images.SetKeyName(1, "UserFem.png")
        '
        'imglAnnualView
        '
        Me.imglAnnualView.ImageStream = CType(resources.GetObject("imglAnnualView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglAnnualView.TransparentColor = System.Drawing.Color.Transparent
        Me.imglAnnualView.Images.SetKeyName(0, "Go forward.png")
        Me.imglAnnualView.Images.SetKeyName(1, "Plus.png")
        Me.imglAnnualView.Images.SetKeyName(2, "Minus.png")
        Me.imglAnnualView.Images.SetKeyName(3, "Income.png")
        '
        'tlpOvertimeBasic
        '
        Me.tlpOvertimeBasic.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOvertimeBasic, "tlpOvertimeBasic")
        Me.tlpOvertimeBasic.Controls.Add(Me.flpOvertimeDefaultButtons, 0, 1)
        Me.tlpOvertimeBasic.Controls.Add(Me.TabCtlOvertime, 0, 0)
        Me.tlpOvertimeBasic.Name = "tlpOvertimeBasic"
        '
        'flpOvertimeDefaultButtons
        '
        resources.ApplyResources(Me.flpOvertimeDefaultButtons, "flpOvertimeDefaultButtons")
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnPopUpOut)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnPopUpIn)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpOvertimeDefaultButtons.Name = "flpOvertimeDefaultButtons"
        '
        'btnPopUpOut
        '
        Me.btnPopUpOut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpOut.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPopUpOut.Image = CType(resources.GetObject("btnPopUpOut.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpOut, "btnPopUpOut")
        Me.btnPopUpOut.Name = "btnPopUpOut"
        Me.btnPopUpOut.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPopUpIn
        '
        Me.btnPopUpIn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpIn.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPopUpIn.Image = CType(resources.GetObject("btnPopUpIn.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpIn, "btnPopUpIn")
        Me.btnPopUpIn.Name = "btnPopUpIn"
        Me.btnPopUpIn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TabCtlOvertime
        '
        Me.TabCtlOvertime.BackColor = System.Drawing.Color.Transparent
        Me.TabCtlOvertime.CanReorderTabs = True
        Me.TabCtlOvertime.Controls.Add(Me.tcpManageOvertime)
        resources.ApplyResources(Me.TabCtlOvertime, "TabCtlOvertime")
        Me.TabCtlOvertime.Name = "TabCtlOvertime"
        Me.TabCtlOvertime.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabCtlOvertime.SelectedTabIndex = 1
        Me.TabCtlOvertime.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.TabCtlOvertime.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabCtlOvertime.Tabs.Add(Me.tiManageOvertime)
        '
        'tcpManageOvertime
        '
        Me.tcpManageOvertime.Controls.Add(Me.tlpManageOvertime)
        resources.ApplyResources(Me.tcpManageOvertime, "tcpManageOvertime")
        Me.tcpManageOvertime.Name = "tcpManageOvertime"
        Me.tcpManageOvertime.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpManageOvertime.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpManageOvertime.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpManageOvertime.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpManageOvertime.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpManageOvertime.Style.GradientAngle = 90
        Me.tcpManageOvertime.TabItem = Me.tiManageOvertime
        '
        'tlpManageOvertime
        '
        Me.tlpManageOvertime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpManageOvertime, "tlpManageOvertime")
        Me.tlpManageOvertime.Controls.Add(Me.organisationTreeview, 0, 0)
        Me.tlpManageOvertime.Controls.Add(Me.grpUserList, 1, 0)
        Me.tlpManageOvertime.Controls.Add(Me.grpOvertimeMade, 1, 1)
        Me.tlpManageOvertime.Controls.Add(Me.grpManualRecording, 1, 2)
        Me.tlpManageOvertime.Controls.Add(Me.grpOvertimeTaken, 2, 1)
        Me.tlpManageOvertime.Controls.Add(Me.grpAnnualOverview, 2, 0)
        Me.tlpManageOvertime.Controls.Add(Me.grpReports, 0, 2)
        Me.tlpManageOvertime.Controls.Add(Me.grpAddEditOvertime, 2, 2)
        Me.tlpManageOvertime.Name = "tlpManageOvertime"
        '
        'organisationTreeview
        '
        Me.organisationTreeview.AllowDrop = True
        resources.ApplyResources(Me.organisationTreeview, "organisationTreeview")
        Me.organisationTreeview.BackColor = System.Drawing.Color.Transparent
        Me.organisationTreeview.CanAdministrate = False
        Me.organisationTreeview.CanEditGS = False
        Me.organisationTreeview.Checkboxes = False
        Me.organisationTreeview.Name = "organisationTreeview"
        Me.organisationTreeview.ReadOnlyTree = True
        Me.tlpManageOvertime.SetRowSpan(Me.organisationTreeview, 2)
        '
        'grpUserList
        '
        Me.grpUserList.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUserList.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUserList.Controls.Add(Me.lstOvertimeUser)
        resources.ApplyResources(Me.grpUserList, "grpUserList")
        Me.grpUserList.Name = "grpUserList"
        '
        '
        '
        Me.grpUserList.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpUserList.Style.BackColorGradientAngle = 90
        Me.grpUserList.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpUserList.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserList.Style.BorderBottomWidth = 1
        Me.grpUserList.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpUserList.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserList.Style.BorderLeftWidth = 1
        Me.grpUserList.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserList.Style.BorderRightWidth = 1
        Me.grpUserList.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUserList.Style.BorderTopWidth = 1
        Me.grpUserList.Style.CornerDiameter = 4
        Me.grpUserList.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUserList.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpUserList.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpUserList.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpUserList.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpUserList.TitleImage = CType(resources.GetObject("grpUserList.TitleImage"), System.Drawing.Image)
        '
        'lstOvertimeUser
        '
        Me.lstOvertimeUser.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstOvertimeUser.Border.Class = "ListViewBorder"
        Me.lstOvertimeUser.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstOvertimeUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUID, Me.colFirstName, Me.colSurname, Me.colOrgUnit, Me.colMade, Me.colTaken, Me.colAvaliable})
        resources.ApplyResources(Me.lstOvertimeUser, "lstOvertimeUser")
        Me.lstOvertimeUser.FocusCuesEnabled = False
        Me.lstOvertimeUser.FullRowSelect = True
        Me.lstOvertimeUser.HideSelection = False
        Me.lstOvertimeUser.MultiSelect = False
        Me.lstOvertimeUser.Name = "lstOvertimeUser"
        Me.lstOvertimeUser.SmallImageList = Me.imglUserList
        Me.lstOvertimeUser.UseCompatibleStateImageBehavior = False
        Me.lstOvertimeUser.View = System.Windows.Forms.View.Details
        '
        'colUID
        '
        resources.ApplyResources(Me.colUID, "colUID")
        '
        'colFirstName
        '
        resources.ApplyResources(Me.colFirstName, "colFirstName")
        '
        'colSurname
        '
        resources.ApplyResources(Me.colSurname, "colSurname")
        '
        'colOrgUnit
        '
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        '
        'colMade
        '
        resources.ApplyResources(Me.colMade, "colMade")
        '
        'colTaken
        '
        resources.ApplyResources(Me.colTaken, "colTaken")
        '
        'colAvaliable
        '
        resources.ApplyResources(Me.colAvaliable, "colAvaliable")
        '
        'grpOvertimeMade
        '
        Me.grpOvertimeMade.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpOvertimeMade.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpOvertimeMade.Controls.Add(Me.tlpOvertimeMade)
        resources.ApplyResources(Me.grpOvertimeMade, "grpOvertimeMade")
        Me.grpOvertimeMade.Name = "grpOvertimeMade"
        '
        '
        '
        Me.grpOvertimeMade.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpOvertimeMade.Style.BackColorGradientAngle = 90
        Me.grpOvertimeMade.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpOvertimeMade.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeMade.Style.BorderBottomWidth = 1
        Me.grpOvertimeMade.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpOvertimeMade.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeMade.Style.BorderLeftWidth = 1
        Me.grpOvertimeMade.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeMade.Style.BorderRightWidth = 1
        Me.grpOvertimeMade.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeMade.Style.BorderTopWidth = 1
        Me.grpOvertimeMade.Style.CornerDiameter = 4
        Me.grpOvertimeMade.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpOvertimeMade.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpOvertimeMade.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpOvertimeMade.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpOvertimeMade.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpOvertimeMade.TitleImage = CType(resources.GetObject("grpOvertimeMade.TitleImage"), System.Drawing.Image)
        '
        'tlpOvertimeMade
        '
        Me.tlpOvertimeMade.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOvertimeMade, "tlpOvertimeMade")
        Me.tlpOvertimeMade.Controls.Add(Me.btnOverTimeMadeProperties, 0, 1)
        Me.tlpOvertimeMade.Controls.Add(Me.lstOvertimeMade, 0, 0)
        Me.tlpOvertimeMade.Controls.Add(Me.btnOverTimeMadeEdit, 1, 1)
        Me.tlpOvertimeMade.Controls.Add(Me.btnOverTimeMadeRemove, 2, 1)
        Me.tlpOvertimeMade.Name = "tlpOvertimeMade"
        '
        'btnOverTimeMadeProperties
        '
        Me.btnOverTimeMadeProperties.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverTimeMadeProperties.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOverTimeMadeProperties, "btnOverTimeMadeProperties")
        Me.btnOverTimeMadeProperties.Image = CType(resources.GetObject("btnOverTimeMadeProperties.Image"), System.Drawing.Image)
        Me.btnOverTimeMadeProperties.Name = "btnOverTimeMadeProperties"
        Me.btnOverTimeMadeProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstOvertimeMade
        '
        Me.lstOvertimeMade.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstOvertimeMade.Border.Class = "ListViewBorder"
        Me.lstOvertimeMade.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstOvertimeMade.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColOvertimeMadeHours, Me.ColOverTimeMadeWhen, Me.ColOvertimeMadeChangeDate, Me.ColOverTimeMadeStatus, Me.ColOverTimeMadeByUser})
        Me.tlpOvertimeMade.SetColumnSpan(Me.lstOvertimeMade, 3)
        resources.ApplyResources(Me.lstOvertimeMade, "lstOvertimeMade")
        Me.lstOvertimeMade.FullRowSelect = True
        Me.lstOvertimeMade.HideSelection = False
        Me.lstOvertimeMade.Name = "lstOvertimeMade"
        Me.lstOvertimeMade.UseCompatibleStateImageBehavior = False
        Me.lstOvertimeMade.View = System.Windows.Forms.View.Details
        '
        'ColOvertimeMadeHours
        '
        resources.ApplyResources(Me.ColOvertimeMadeHours, "ColOvertimeMadeHours")
        '
        'ColOverTimeMadeWhen
        '
        resources.ApplyResources(Me.ColOverTimeMadeWhen, "ColOverTimeMadeWhen")
        '
        'ColOvertimeMadeChangeDate
        '
        resources.ApplyResources(Me.ColOvertimeMadeChangeDate, "ColOvertimeMadeChangeDate")
        '
        'ColOverTimeMadeStatus
        '
        resources.ApplyResources(Me.ColOverTimeMadeStatus, "ColOverTimeMadeStatus")
        '
        'ColOverTimeMadeByUser
        '
        resources.ApplyResources(Me.ColOverTimeMadeByUser, "ColOverTimeMadeByUser")
        '
        'btnOverTimeMadeEdit
        '
        Me.btnOverTimeMadeEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverTimeMadeEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOverTimeMadeEdit, "btnOverTimeMadeEdit")
        Me.btnOverTimeMadeEdit.Image = CType(resources.GetObject("btnOverTimeMadeEdit.Image"), System.Drawing.Image)
        Me.btnOverTimeMadeEdit.Name = "btnOverTimeMadeEdit"
        Me.btnOverTimeMadeEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOverTimeMadeRemove
        '
        Me.btnOverTimeMadeRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverTimeMadeRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOverTimeMadeRemove, "btnOverTimeMadeRemove")
        Me.btnOverTimeMadeRemove.Image = CType(resources.GetObject("btnOverTimeMadeRemove.Image"), System.Drawing.Image)
        Me.btnOverTimeMadeRemove.Name = "btnOverTimeMadeRemove"
        Me.btnOverTimeMadeRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpManualRecording
        '
        Me.grpManualRecording.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpManualRecording.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpManualRecording.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        resources.ApplyResources(Me.grpManualRecording, "grpManualRecording")
        Me.grpManualRecording.Name = "grpManualRecording"
        '
        '
        '
        Me.grpManualRecording.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpManualRecording.Style.BackColorGradientAngle = 90
        Me.grpManualRecording.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpManualRecording.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpManualRecording.Style.BorderBottomWidth = 1
        Me.grpManualRecording.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpManualRecording.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpManualRecording.Style.BorderLeftWidth = 1
        Me.grpManualRecording.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpManualRecording.Style.BorderRightWidth = 1
        Me.grpManualRecording.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpManualRecording.Style.BorderTopWidth = 1
        Me.grpManualRecording.Style.CornerDiameter = 4
        Me.grpManualRecording.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpManualRecording.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpManualRecording.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpManualRecording.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpManualRecording.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpManualRecording.TitleImage = CType(resources.GetObject("grpManualRecording.TitleImage"), System.Drawing.Image)
        '
        'DoubleBufferedTableLayoutPanel1
        '
        Me.DoubleBufferedTableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.btnAddOvertime, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.btnManualEntryEdit, 1, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.btnManualEntryRemove, 2, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.lstManOvertime, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'btnAddOvertime
        '
        Me.btnAddOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnAddOvertime, "btnAddOvertime")
        Me.btnAddOvertime.Image = CType(resources.GetObject("btnAddOvertime.Image"), System.Drawing.Image)
        Me.btnAddOvertime.Name = "btnAddOvertime"
        Me.btnAddOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnManualEntryEdit
        '
        Me.btnManualEntryEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnManualEntryEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnManualEntryEdit, "btnManualEntryEdit")
        Me.btnManualEntryEdit.Image = CType(resources.GetObject("btnManualEntryEdit.Image"), System.Drawing.Image)
        Me.btnManualEntryEdit.Name = "btnManualEntryEdit"
        Me.btnManualEntryEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnManualEntryRemove
        '
        Me.btnManualEntryRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnManualEntryRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnManualEntryRemove, "btnManualEntryRemove")
        Me.btnManualEntryRemove.Image = CType(resources.GetObject("btnManualEntryRemove.Image"), System.Drawing.Image)
        Me.btnManualEntryRemove.Name = "btnManualEntryRemove"
        Me.btnManualEntryRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstManOvertime
        '
        Me.lstManOvertime.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstManOvertime.Border.Class = "ListViewBorder"
        Me.lstManOvertime.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstManOvertime.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColManualHours, Me.ColManualWhen, Me.ColManualChangeDate, Me.ColManualChangeType, Me.ColManualChangeUser})
        Me.DoubleBufferedTableLayoutPanel1.SetColumnSpan(Me.lstManOvertime, 3)
        resources.ApplyResources(Me.lstManOvertime, "lstManOvertime")
        Me.lstManOvertime.FullRowSelect = True
        Me.lstManOvertime.HideSelection = False
        Me.lstManOvertime.Name = "lstManOvertime"
        Me.lstManOvertime.UseCompatibleStateImageBehavior = False
        Me.lstManOvertime.View = System.Windows.Forms.View.Details
        '
        'ColManualHours
        '
        resources.ApplyResources(Me.ColManualHours, "ColManualHours")
        '
        'ColManualWhen
        '
        resources.ApplyResources(Me.ColManualWhen, "ColManualWhen")
        '
        'ColManualChangeDate
        '
        resources.ApplyResources(Me.ColManualChangeDate, "ColManualChangeDate")
        '
        'ColManualChangeType
        '
        resources.ApplyResources(Me.ColManualChangeType, "ColManualChangeType")
        '
        'ColManualChangeUser
        '
        resources.ApplyResources(Me.ColManualChangeUser, "ColManualChangeUser")
        '
        'grpOvertimeTaken
        '
        Me.grpOvertimeTaken.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpOvertimeTaken.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpOvertimeTaken.Controls.Add(Me.tlpOvertimeTaken)
        resources.ApplyResources(Me.grpOvertimeTaken, "grpOvertimeTaken")
        Me.grpOvertimeTaken.Name = "grpOvertimeTaken"
        '
        '
        '
        Me.grpOvertimeTaken.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpOvertimeTaken.Style.BackColorGradientAngle = 90
        Me.grpOvertimeTaken.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpOvertimeTaken.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeTaken.Style.BorderBottomWidth = 1
        Me.grpOvertimeTaken.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpOvertimeTaken.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeTaken.Style.BorderLeftWidth = 1
        Me.grpOvertimeTaken.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeTaken.Style.BorderRightWidth = 1
        Me.grpOvertimeTaken.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOvertimeTaken.Style.BorderTopWidth = 1
        Me.grpOvertimeTaken.Style.CornerDiameter = 4
        Me.grpOvertimeTaken.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpOvertimeTaken.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpOvertimeTaken.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpOvertimeTaken.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpOvertimeTaken.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpOvertimeTaken.TitleImage = CType(resources.GetObject("grpOvertimeTaken.TitleImage"), System.Drawing.Image)
        '
        'tlpOvertimeTaken
        '
        Me.tlpOvertimeTaken.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOvertimeTaken, "tlpOvertimeTaken")
        Me.tlpOvertimeTaken.Controls.Add(Me.btnOverTimeTakenProperties, 0, 1)
        Me.tlpOvertimeTaken.Controls.Add(Me.btnOvertimeTakenEdit, 1, 1)
        Me.tlpOvertimeTaken.Controls.Add(Me.btnOvertimeTakenRemove, 2, 1)
        Me.tlpOvertimeTaken.Controls.Add(Me.lstOvertimeTaken, 0, 0)
        Me.tlpOvertimeTaken.Name = "tlpOvertimeTaken"
        '
        'btnOverTimeTakenProperties
        '
        Me.btnOverTimeTakenProperties.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverTimeTakenProperties.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOverTimeTakenProperties, "btnOverTimeTakenProperties")
        Me.btnOverTimeTakenProperties.Image = CType(resources.GetObject("btnOverTimeTakenProperties.Image"), System.Drawing.Image)
        Me.btnOverTimeTakenProperties.Name = "btnOverTimeTakenProperties"
        Me.btnOverTimeTakenProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOvertimeTakenEdit
        '
        Me.btnOvertimeTakenEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOvertimeTakenEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOvertimeTakenEdit, "btnOvertimeTakenEdit")
        Me.btnOvertimeTakenEdit.Image = CType(resources.GetObject("btnOvertimeTakenEdit.Image"), System.Drawing.Image)
        Me.btnOvertimeTakenEdit.Name = "btnOvertimeTakenEdit"
        Me.btnOvertimeTakenEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOvertimeTakenRemove
        '
        Me.btnOvertimeTakenRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOvertimeTakenRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOvertimeTakenRemove, "btnOvertimeTakenRemove")
        Me.btnOvertimeTakenRemove.Image = CType(resources.GetObject("btnOvertimeTakenRemove.Image"), System.Drawing.Image)
        Me.btnOvertimeTakenRemove.Name = "btnOvertimeTakenRemove"
        Me.btnOvertimeTakenRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstOvertimeTaken
        '
        Me.lstOvertimeTaken.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstOvertimeTaken.Border.Class = "ListViewBorder"
        Me.lstOvertimeTaken.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstOvertimeTaken.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColOverTimeTakenHours, Me.ColOverTimeTakenWhen, Me.ColOverTimeTakenChangeDate, Me.ColOverTimeTakenStatus, Me.ColOverTimeTakenByUser})
        Me.tlpOvertimeTaken.SetColumnSpan(Me.lstOvertimeTaken, 3)
        resources.ApplyResources(Me.lstOvertimeTaken, "lstOvertimeTaken")
        Me.lstOvertimeTaken.FullRowSelect = True
        Me.lstOvertimeTaken.HideSelection = False
        Me.lstOvertimeTaken.Name = "lstOvertimeTaken"
        Me.lstOvertimeTaken.UseCompatibleStateImageBehavior = False
        Me.lstOvertimeTaken.View = System.Windows.Forms.View.Details
        '
        'ColOverTimeTakenHours
        '
        resources.ApplyResources(Me.ColOverTimeTakenHours, "ColOverTimeTakenHours")
        '
        'ColOverTimeTakenWhen
        '
        resources.ApplyResources(Me.ColOverTimeTakenWhen, "ColOverTimeTakenWhen")
        '
        'ColOverTimeTakenChangeDate
        '
        resources.ApplyResources(Me.ColOverTimeTakenChangeDate, "ColOverTimeTakenChangeDate")
        '
        'ColOverTimeTakenStatus
        '
        resources.ApplyResources(Me.ColOverTimeTakenStatus, "ColOverTimeTakenStatus")
        '
        'ColOverTimeTakenByUser
        '
        resources.ApplyResources(Me.ColOverTimeTakenByUser, "ColOverTimeTakenByUser")
        '
        'grpAnnualOverview
        '
        Me.grpAnnualOverview.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAnnualOverview.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAnnualOverview.Controls.Add(Me.tlpAnnualOverview)
        resources.ApplyResources(Me.grpAnnualOverview, "grpAnnualOverview")
        Me.grpAnnualOverview.Name = "grpAnnualOverview"
        '
        '
        '
        Me.grpAnnualOverview.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAnnualOverview.Style.BackColorGradientAngle = 90
        Me.grpAnnualOverview.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAnnualOverview.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAnnualOverview.Style.BorderBottomWidth = 1
        Me.grpAnnualOverview.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAnnualOverview.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAnnualOverview.Style.BorderLeftWidth = 1
        Me.grpAnnualOverview.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAnnualOverview.Style.BorderRightWidth = 1
        Me.grpAnnualOverview.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAnnualOverview.Style.BorderTopWidth = 1
        Me.grpAnnualOverview.Style.CornerDiameter = 4
        Me.grpAnnualOverview.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAnnualOverview.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAnnualOverview.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpAnnualOverview.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpAnnualOverview.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAnnualOverview.TitleImage = CType(resources.GetObject("grpAnnualOverview.TitleImage"), System.Drawing.Image)
        '
        'tlpAnnualOverview
        '
        Me.tlpAnnualOverview.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAnnualOverview, "tlpAnnualOverview")
        Me.tlpAnnualOverview.Controls.Add(Me.lstYearOverView, 0, 1)
        Me.tlpAnnualOverview.Controls.Add(Me.lblYear, 0, 0)
        Me.tlpAnnualOverview.Controls.Add(Me.cboYear, 1, 0)
        Me.tlpAnnualOverview.Controls.Add(Me.btnRefresh, 2, 0)
        Me.tlpAnnualOverview.Name = "tlpAnnualOverview"
        '
        'lstYearOverView
        '
        '
        '
        '
        Me.lstYearOverView.Border.Class = "ListViewBorder"
        Me.lstYearOverView.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstYearOverView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colOverViewYear, Me.colOverViewHours})
        Me.tlpAnnualOverview.SetColumnSpan(Me.lstYearOverView, 3)
        resources.ApplyResources(Me.lstYearOverView, "lstYearOverView")
        Me.lstYearOverView.FocusCuesEnabled = False
        Me.lstYearOverView.FullRowSelect = True
        Me.lstYearOverView.MultiSelect = False
        Me.lstYearOverView.Name = "lstYearOverView"
        Me.lstYearOverView.SmallImageList = Me.imglAnnualView
        Me.lstYearOverView.UseCompatibleStateImageBehavior = False
        Me.lstYearOverView.View = System.Windows.Forms.View.Details
        '
        'colOverViewYear
        '
        resources.ApplyResources(Me.colOverViewYear, "colOverViewYear")
        '
        'colOverViewHours
        '
        resources.ApplyResources(Me.colOverViewHours, "colOverViewHours")
        '
        'lblYear
        '
        resources.ApplyResources(Me.lblYear, "lblYear")
        '
        '
        '
        Me.lblYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblYear.Name = "lblYear"
        '
        'cboYear
        '
        resources.ApplyResources(Me.cboYear, "cboYear")
        Me.cboYear.DisplayMember = "Text"
        Me.cboYear.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.FormattingEnabled = True
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpReports
        '
        Me.grpReports.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpReports.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpReports.Controls.Add(Me.tlpReportButtons)
        resources.ApplyResources(Me.grpReports, "grpReports")
        Me.grpReports.Name = "grpReports"
        '
        '
        '
        Me.grpReports.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpReports.Style.BackColorGradientAngle = 90
        Me.grpReports.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpReports.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpReports.Style.BorderBottomWidth = 1
        Me.grpReports.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpReports.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpReports.Style.BorderLeftWidth = 1
        Me.grpReports.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpReports.Style.BorderRightWidth = 1
        Me.grpReports.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpReports.Style.BorderTopWidth = 1
        Me.grpReports.Style.CornerDiameter = 4
        Me.grpReports.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpReports.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpReports.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpReports.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpReports.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpReports.TitleImage = CType(resources.GetObject("grpReports.TitleImage"), System.Drawing.Image)
        '
        'tlpReportButtons
        '
        Me.tlpReportButtons.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpReportButtons, "tlpReportButtons")
        Me.tlpReportButtons.Controls.Add(Me.dtiRangeUntil, 3, 4)
        Me.tlpReportButtons.Controls.Add(Me.lblUntil, 2, 4)
        Me.tlpReportButtons.Controls.Add(Me.dtiSelRangeFrom, 0, 4)
        Me.tlpReportButtons.Controls.Add(Me.btnPrintOvertimeListing, 0, 0)
        Me.tlpReportButtons.Name = "tlpReportButtons"
        '
        'dtiRangeUntil
        '
        resources.ApplyResources(Me.dtiRangeUntil, "dtiRangeUntil")
        '
        '
        '
        Me.dtiRangeUntil.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiRangeUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiRangeUntil.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiRangeUntil.ButtonDropDown.Visible = True
        Me.dtiRangeUntil.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiRangeUntil.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiRangeUntil.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiRangeUntil.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiRangeUntil.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiRangeUntil.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiRangeUntil.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiRangeUntil.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiRangeUntil.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiRangeUntil.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiRangeUntil.MonthCalendar.MarkedDates"), Date())
        Me.dtiRangeUntil.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiRangeUntil.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiRangeUntil.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiRangeUntil.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiRangeUntil.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiRangeUntil.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiRangeUntil.MonthCalendar.TodayButtonVisible = True
        Me.dtiRangeUntil.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiRangeUntil.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiRangeUntil.Name = "dtiRangeUntil"
        Me.dtiRangeUntil.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblUntil
        '
        resources.ApplyResources(Me.lblUntil, "lblUntil")
        '
        '
        '
        Me.lblUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUntil.Name = "lblUntil"
        Me.lblUntil.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'dtiSelRangeFrom
        '
        resources.ApplyResources(Me.dtiSelRangeFrom, "dtiSelRangeFrom")
        '
        '
        '
        Me.dtiSelRangeFrom.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiSelRangeFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiSelRangeFrom.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiSelRangeFrom.ButtonDropDown.Visible = True
        Me.tlpReportButtons.SetColumnSpan(Me.dtiSelRangeFrom, 2)
        Me.dtiSelRangeFrom.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiSelRangeFrom.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiSelRangeFrom.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelRangeFrom.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelRangeFrom.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiSelRangeFrom.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiSelRangeFrom.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelRangeFrom.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiSelRangeFrom.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiSelRangeFrom.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiSelRangeFrom.MonthCalendar.MarkedDates"), Date())
        Me.dtiSelRangeFrom.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiSelRangeFrom.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelRangeFrom.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiSelRangeFrom.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelRangeFrom.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiSelRangeFrom.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelRangeFrom.MonthCalendar.TodayButtonVisible = True
        Me.dtiSelRangeFrom.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiSelRangeFrom.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiSelRangeFrom.Name = "dtiSelRangeFrom"
        Me.dtiSelRangeFrom.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPrintOvertimeListing
        '
        Me.btnPrintOvertimeListing.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnPrintOvertimeListing, "btnPrintOvertimeListing")
        Me.btnPrintOvertimeListing.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.tlpReportButtons.SetColumnSpan(Me.btnPrintOvertimeListing, 4)
        Me.btnPrintOvertimeListing.Image = CType(resources.GetObject("btnPrintOvertimeListing.Image"), System.Drawing.Image)
        Me.btnPrintOvertimeListing.Name = "btnPrintOvertimeListing"
        Me.btnPrintOvertimeListing.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpAddEditOvertime
        '
        Me.grpAddEditOvertime.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAddEditOvertime.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAddEditOvertime.Controls.Add(Me.tlpAddEditOvertime)
        resources.ApplyResources(Me.grpAddEditOvertime, "grpAddEditOvertime")
        Me.grpAddEditOvertime.Name = "grpAddEditOvertime"
        '
        '
        '
        Me.grpAddEditOvertime.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAddEditOvertime.Style.BackColorGradientAngle = 90
        Me.grpAddEditOvertime.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAddEditOvertime.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderBottomWidth = 1
        Me.grpAddEditOvertime.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAddEditOvertime.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderLeftWidth = 1
        Me.grpAddEditOvertime.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderRightWidth = 1
        Me.grpAddEditOvertime.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderTopWidth = 1
        Me.grpAddEditOvertime.Style.CornerDiameter = 4
        Me.grpAddEditOvertime.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAddEditOvertime.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAddEditOvertime.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpAddEditOvertime.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpAddEditOvertime.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAddEditOvertime.TitleImage = CType(resources.GetObject("grpAddEditOvertime.TitleImage"), System.Drawing.Image)
        '
        'tlpAddEditOvertime
        '
        Me.tlpAddEditOvertime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAddEditOvertime, "tlpAddEditOvertime")
        Me.tlpAddEditOvertime.Controls.Add(Me.pnlFromTo, 1, 1)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblManualDate, 0, 0)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblHoursOfOvertime, 0, 2)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblComment, 0, 3)
        Me.tlpAddEditOvertime.Controls.Add(Me.txtComment, 1, 3)
        Me.tlpAddEditOvertime.Controls.Add(Me.btnSaveManualOvertime, 0, 4)
        Me.tlpAddEditOvertime.Controls.Add(Me.btnCancelManualOvertime, 1, 4)
        Me.tlpAddEditOvertime.Controls.Add(Me.numOverTimeHours, 1, 2)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblManualTime, 0, 1)
        Me.tlpAddEditOvertime.Controls.Add(Me.dtiManualDate, 1, 0)
        Me.tlpAddEditOvertime.Controls.Add(Me.chkShowTimeInComment, 2, 0)
        Me.tlpAddEditOvertime.Name = "tlpAddEditOvertime"
        '
        'pnlFromTo
        '
        resources.ApplyResources(Me.pnlFromTo, "pnlFromTo")
        Me.tlpAddEditOvertime.SetColumnSpan(Me.pnlFromTo, 3)
        Me.pnlFromTo.Controls.Add(Me.numToMinute)
        Me.pnlFromTo.Controls.Add(Me.lblTimeToPoint)
        Me.pnlFromTo.Controls.Add(Me.numToHour)
        Me.pnlFromTo.Controls.Add(Me.lblTimeTo)
        Me.pnlFromTo.Controls.Add(Me.numFromMinute)
        Me.pnlFromTo.Controls.Add(Me.lblTimeFromPoint)
        Me.pnlFromTo.Controls.Add(Me.numFromHour)
        Me.pnlFromTo.Controls.Add(Me.lblTimeFrom)
        Me.pnlFromTo.Name = "pnlFromTo"
        '
        'numToMinute
        '
        resources.ApplyResources(Me.numToMinute, "numToMinute")
        Me.numToMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numToMinute.Name = "numToMinute"
        '
        'lblTimeToPoint
        '
        resources.ApplyResources(Me.lblTimeToPoint, "lblTimeToPoint")
        '
        '
        '
        Me.lblTimeToPoint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeToPoint.Name = "lblTimeToPoint"
        Me.lblTimeToPoint.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'numToHour
        '
        resources.ApplyResources(Me.numToHour, "numToHour")
        Me.numToHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numToHour.Name = "numToHour"
        '
        'lblTimeTo
        '
        resources.ApplyResources(Me.lblTimeTo, "lblTimeTo")
        '
        '
        '
        Me.lblTimeTo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeTo.Name = "lblTimeTo"
        Me.lblTimeTo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'numFromMinute
        '
        resources.ApplyResources(Me.numFromMinute, "numFromMinute")
        Me.numFromMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numFromMinute.Name = "numFromMinute"
        '
        'lblTimeFromPoint
        '
        resources.ApplyResources(Me.lblTimeFromPoint, "lblTimeFromPoint")
        '
        '
        '
        Me.lblTimeFromPoint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeFromPoint.Name = "lblTimeFromPoint"
        Me.lblTimeFromPoint.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'numFromHour
        '
        resources.ApplyResources(Me.numFromHour, "numFromHour")
        Me.numFromHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numFromHour.Name = "numFromHour"
        '
        'lblTimeFrom
        '
        resources.ApplyResources(Me.lblTimeFrom, "lblTimeFrom")
        '
        '
        '
        Me.lblTimeFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeFrom.Name = "lblTimeFrom"
        '
        'lblManualDate
        '
        resources.ApplyResources(Me.lblManualDate, "lblManualDate")
        '
        '
        '
        Me.lblManualDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblManualDate.Name = "lblManualDate"
        '
        'lblHoursOfOvertime
        '
        resources.ApplyResources(Me.lblHoursOfOvertime, "lblHoursOfOvertime")
        '
        '
        '
        Me.lblHoursOfOvertime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHoursOfOvertime.Name = "lblHoursOfOvertime"
        '
        'lblComment
        '
        resources.ApplyResources(Me.lblComment, "lblComment")
        '
        '
        '
        Me.lblComment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblComment.Name = "lblComment"
        '
        'txtComment
        '
        '
        '
        '
        Me.txtComment.Border.Class = "TextBoxBorder"
        Me.txtComment.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpAddEditOvertime.SetColumnSpan(Me.txtComment, 3)
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        '
        'btnSaveManualOvertime
        '
        Me.btnSaveManualOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveManualOvertime, "btnSaveManualOvertime")
        Me.btnSaveManualOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSaveManualOvertime.Image = CType(resources.GetObject("btnSaveManualOvertime.Image"), System.Drawing.Image)
        Me.btnSaveManualOvertime.Name = "btnSaveManualOvertime"
        Me.btnSaveManualOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCancelManualOvertime
        '
        Me.btnCancelManualOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancelManualOvertime, "btnCancelManualOvertime")
        Me.btnCancelManualOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancelManualOvertime.Image = CType(resources.GetObject("btnCancelManualOvertime.Image"), System.Drawing.Image)
        Me.btnCancelManualOvertime.Name = "btnCancelManualOvertime"
        Me.btnCancelManualOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'numOverTimeHours
        '
        Me.numOverTimeHours.DecimalPlaces = 2
        Me.numOverTimeHours.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        resources.ApplyResources(Me.numOverTimeHours, "numOverTimeHours")
        Me.numOverTimeHours.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.numOverTimeHours.Minimum = New Decimal(New Integer() {512, 0, 0, -2147483648})
        Me.numOverTimeHours.Name = "numOverTimeHours"
        '
        'lblManualTime
        '
        resources.ApplyResources(Me.lblManualTime, "lblManualTime")
        '
        '
        '
        Me.lblManualTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblManualTime.Name = "lblManualTime"
        '
        'dtiManualDate
        '
        resources.ApplyResources(Me.dtiManualDate, "dtiManualDate")
        '
        '
        '
        Me.dtiManualDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiManualDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiManualDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiManualDate.ButtonDropDown.Visible = True
        Me.dtiManualDate.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiManualDate.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiManualDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiManualDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiManualDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiManualDate.MonthCalendar.MarkedDates"), Date())
        Me.dtiManualDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiManualDate.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.MonthCalendar.TodayButtonVisible = True
        Me.dtiManualDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiManualDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiManualDate.Name = "dtiManualDate"
        Me.dtiManualDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkShowTimeInComment
        '
        resources.ApplyResources(Me.chkShowTimeInComment, "chkShowTimeInComment")
        '
        '
        '
        Me.chkShowTimeInComment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkShowTimeInComment.Name = "chkShowTimeInComment"
        Me.chkShowTimeInComment.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiManageOvertime
        '
        Me.tiManageOvertime.AttachedControl = Me.tcpManageOvertime
        Me.tiManageOvertime.Name = "tiManageOvertime"
        resources.ApplyResources(Me.tiManageOvertime, "tiManageOvertime")
        '
        'PanelOvertime
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tlpOvertimeBasic)
        Me.Name = "PanelOvertime"
        Me.tlpOvertimeBasic.ResumeLayout(False)
        Me.tlpOvertimeBasic.PerformLayout()
        Me.flpOvertimeDefaultButtons.ResumeLayout(False)
        CType(Me.TabCtlOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCtlOvertime.ResumeLayout(False)
        Me.tcpManageOvertime.ResumeLayout(False)
        Me.tlpManageOvertime.ResumeLayout(False)
        Me.tlpManageOvertime.PerformLayout()
        Me.grpUserList.ResumeLayout(False)
        Me.grpOvertimeMade.ResumeLayout(False)
        Me.tlpOvertimeMade.ResumeLayout(False)
        Me.grpManualRecording.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.grpOvertimeTaken.ResumeLayout(False)
        Me.tlpOvertimeTaken.ResumeLayout(False)
        Me.grpAnnualOverview.ResumeLayout(False)
        Me.tlpAnnualOverview.ResumeLayout(False)
        Me.grpReports.ResumeLayout(False)
        Me.tlpReportButtons.ResumeLayout(False)
        CType(Me.dtiRangeUntil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiSelRangeFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAddEditOvertime.ResumeLayout(False)
        Me.tlpAddEditOvertime.ResumeLayout(False)
        Me.tlpAddEditOvertime.PerformLayout()
        Me.pnlFromTo.ResumeLayout(False)
        Me.pnlFromTo.PerformLayout()
        CType(Me.numToMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numToHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFromMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFromHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOverTimeHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiManualDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
