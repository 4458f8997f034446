Partial Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUrlaubsmanager))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ribControlMain = New DevComponents.DotNetBar.RibbonControl()
        Me.ribbPanelAdministration = New DevComponents.DotNetBar.RibbonPanel()
        Me.ribbLicenses = New DevComponents.DotNetBar.RibbonBar()
        Me.btnLicenses = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbDatabase = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDatabaseOptions = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbLogin = New DevComponents.DotNetBar.RibbonBar()
        Me.btnAuth = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbSettings = New DevComponents.DotNetBar.RibbonBar()
        Me.btnGlobal = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLocalSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbAdminSections = New DevComponents.DotNetBar.RibbonBar()
        Me.btnUserManagement = New DevComponents.DotNetBar.ButtonItem()
        Me.btnAbsences = New DevComponents.DotNetBar.ButtonItem()
        Me.btnProjects = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOvertime = New DevComponents.DotNetBar.ButtonItem()
        Me.btnGSHolidays = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbPanelOptions = New DevComponents.DotNetBar.RibbonPanel()
        Me.rbarRefresh = New DevComponents.DotNetBar.RibbonBar()
        Me.btnReload = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnReports = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContPrintCalendar = New DevComponents.DotNetBar.ItemContainer()
        Me.btnPrintYear = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnPrintMonth = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnShowUser = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContUser2 = New DevComponents.DotNetBar.ItemContainer()
        Me.txtSearchUser = New DevComponents.DotNetBar.TextBoxItem()
        Me.btnSearch = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbMyActions = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContApplicate = New DevComponents.DotNetBar.ItemContainer()
        Me.btnApplicationFor = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEntries = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSubstituteAppointments = New DevComponents.DotNetBar.ButtonItem()
        Me.btnMessages = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDateBars = New DevComponents.DotNetBar.ButtonItem()
        Me.rpThemeEditor = New DevComponents.DotNetBar.RibbonPanel()
        Me.rbSliders = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.sldPrimaryHue = New DevComponents.DotNetBar.SliderItem()
        Me.sldPrimarySaturation = New DevComponents.DotNetBar.SliderItem()
        Me.sldPrimaryLuma = New DevComponents.DotNetBar.SliderItem()
        Me.ItemContainer11 = New DevComponents.DotNetBar.ItemContainer()
        Me.sldSecondaryHue = New DevComponents.DotNetBar.SliderItem()
        Me.sldSecondarySaturation = New DevComponents.DotNetBar.SliderItem()
        Me.sldSecondaryLuma = New DevComponents.DotNetBar.SliderItem()
        Me.chkLivePreview = New DevComponents.DotNetBar.CheckBoxItem()
        Me.rbTheme = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblBaseStyle = New DevComponents.DotNetBar.LabelItem()
        Me.cboStyleBase = New DevComponents.DotNetBar.ComboBoxItem()
        Me.ci_theme_2010Blue = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2010Silver = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2010Black = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2007Blue = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2007Silver = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2007Black = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2007Glass = New DevComponents.Editors.ComboItem()
        Me.ci_theme_2013 = New DevComponents.Editors.ComboItem()
        Me.ci_theme_7 = New DevComponents.Editors.ComboItem()
        Me.ci_theme_Metro = New DevComponents.Editors.ComboItem()
        Me.ci_theme_VS = New DevComponents.Editors.ComboItem()
        Me.cbiLegacyHeaderButtons = New DevComponents.DotNetBar.CheckBoxItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.colorPrimary = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.colorSecondary = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblPrimaryPreview = New DevComponents.DotNetBar.LabelItem()
        Me.lblSecondaryPreview = New DevComponents.DotNetBar.LabelItem()
        Me.btnPreview = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelHelp = New DevComponents.DotNetBar.RibbonPanel()
        Me.ribbUpdate = New DevComponents.DotNetBar.RibbonBar()
        Me.btnUpdate = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbInfo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnAbout = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDatabaseInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.ribbSupport = New DevComponents.DotNetBar.RibbonBar()
        Me.btnEmailToSupport = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHomepage = New DevComponents.DotNetBar.ButtonItem()
        Me.btnMailToSupport = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFile = New DevComponents.DotNetBar.Office2007StartButton()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnSwitchUser = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChangePassword = New DevComponents.DotNetBar.ButtonItem()
        Me.btnExit = New DevComponents.DotNetBar.ButtonItem()
        Me.ribView = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ribAdminstration = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ribHelp = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ribThemeEditor = New DevComponents.DotNetBar.RibbonTabItem()
        Me.biHome = New DevComponents.DotNetBar.ButtonItem()
        Me.biFullscreen = New DevComponents.DotNetBar.ButtonItem()
        Me.qciUrlaubsmanager = New DevComponents.DotNetBar.QatCustomizeItem()
        Me.pnlOrganisation = New System.Windows.Forms.Panel()
        Me.dtlpOrgUserInfo = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpPopUpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
        Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
        Me.pnlSideBar = New System.Windows.Forms.Panel()
        Me.pnlEmployeeInformation = New Urlaubsmanager4.PanelEmployeeInformation()
        Me.esplSideBar = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.pnlTreeLayouter = New System.Windows.Forms.Panel()
        Me.pnlOrganisationTreeview = New Urlaubsmanager4.PanelOrganisationalUnits()
        Me.esplOrganisation = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.pnlCurrentEntries = New System.Windows.Forms.Panel()
        Me.pnlCurrentEntryList = New Urlaubsmanager4.PanelCurrentEntries()
        Me.esplCurrentEntries = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.sttFormUrlaubsmanager = New DevComponents.DotNetBar.SuperTooltip()
        Me.pbPhoto = New System.Windows.Forms.PictureBox()
        Me.menuPhoto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuItemPhoto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpCalendarControl = New System.Windows.Forms.TableLayoutPanel()
        Me.timeLineMain = New EvroLor.Controls.TimeLine()
        Me.btnPrintCalendar = New DevComponents.DotNetBar.ButtonItem()
        Me.ribControlMain.SuspendLayout()
        Me.ribbPanelAdministration.SuspendLayout()
        Me.RibbPanelOptions.SuspendLayout()
        Me.rpThemeEditor.SuspendLayout()
        Me.RibbonPanelHelp.SuspendLayout()
        Me.pnlOrganisation.SuspendLayout()
        Me.dtlpOrgUserInfo.SuspendLayout()
        Me.flpPopUpButtons.SuspendLayout()
        Me.pnlSideBar.SuspendLayout()
        Me.pnlTreeLayouter.SuspendLayout()
        Me.pnlCurrentEntries.SuspendLayout()
        CType(Me.pbPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuPhoto.SuspendLayout()
        Me.tlpCalendarControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.Indigo
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer)))
        '
        'GalleryContainer2
        '
        Me.GalleryContainer2.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer2.EnableGalleryPopup = False
        Me.GalleryContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer2.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer2.MultiLine = False
        Me.GalleryContainer2.Name = "GalleryContainer2"
        Me.GalleryContainer2.PopupUsesStandardScrollbars = False
        Me.GalleryContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem1.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.LabelItem1.CanCustomize = False
        Me.LabelItem1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelItem1.Name = "LabelItem1"
        '
        'ribControlMain
        '
        Me.ribControlMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribControlMain.CaptionVisible = True
        Me.ribControlMain.Controls.Add(Me.RibbPanelOptions)
        Me.ribControlMain.Controls.Add(Me.ribbPanelAdministration)
        Me.ribControlMain.Controls.Add(Me.rpThemeEditor)
        Me.ribControlMain.Controls.Add(Me.RibbonPanelHelp)
        resources.ApplyResources(Me.ribControlMain, "ribControlMain")
        Me.ribControlMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFile, Me.ribView, Me.ribAdminstration, Me.ribHelp, Me.ribThemeEditor, Me.biHome, Me.biFullscreen})
        Me.ribControlMain.KeyTipsFont = New System.Drawing.Font("Tahoma", 7.0!)
        Me.ribControlMain.Name = "ribControlMain"
        Me.ribControlMain.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.qciUrlaubsmanager})
        Me.ribControlMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribControlMain.SystemText.MaximizeRibbonText = resources.GetString("ribControlMain.SystemText.MaximizeRibbonText")
        Me.ribControlMain.SystemText.MinimizeRibbonText = resources.GetString("ribControlMain.SystemText.MinimizeRibbonText")
        Me.ribControlMain.SystemText.QatAddItemText = resources.GetString("ribControlMain.SystemText.QatAddItemText")
        Me.ribControlMain.SystemText.QatCustomizeMenuLabel = resources.GetString("ribControlMain.SystemText.QatCustomizeMenuLabel")
        Me.ribControlMain.SystemText.QatCustomizeText = resources.GetString("ribControlMain.SystemText.QatCustomizeText")
        Me.ribControlMain.SystemText.QatDialogAddButton = resources.GetString("ribControlMain.SystemText.QatDialogAddButton")
        Me.ribControlMain.SystemText.QatDialogCancelButton = resources.GetString("ribControlMain.SystemText.QatDialogCancelButton")
        Me.ribControlMain.SystemText.QatDialogCaption = resources.GetString("ribControlMain.SystemText.QatDialogCaption")
        Me.ribControlMain.SystemText.QatDialogCategoriesLabel = resources.GetString("ribControlMain.SystemText.QatDialogCategoriesLabel")
        Me.ribControlMain.SystemText.QatDialogOkButton = resources.GetString("ribControlMain.SystemText.QatDialogOkButton")
        Me.ribControlMain.SystemText.QatDialogPlacementCheckbox = resources.GetString("ribControlMain.SystemText.QatDialogPlacementCheckbox")
        Me.ribControlMain.SystemText.QatDialogRemoveButton = resources.GetString("ribControlMain.SystemText.QatDialogRemoveButton")
        Me.ribControlMain.SystemText.QatPlaceAboveRibbonText = resources.GetString("ribControlMain.SystemText.QatPlaceAboveRibbonText")
        Me.ribControlMain.SystemText.QatPlaceBelowRibbonText = resources.GetString("ribControlMain.SystemText.QatPlaceBelowRibbonText")
        Me.ribControlMain.SystemText.QatRemoveItemText = resources.GetString("ribControlMain.SystemText.QatRemoveItemText")
        Me.ribControlMain.TabGroupHeight = 14
        '
        'ribbPanelAdministration
        '
        Me.ribbPanelAdministration.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbPanelAdministration.Controls.Add(Me.ribbLicenses)
        Me.ribbPanelAdministration.Controls.Add(Me.ribbDatabase)
        Me.ribbPanelAdministration.Controls.Add(Me.ribbLogin)
        Me.ribbPanelAdministration.Controls.Add(Me.ribbSettings)
        Me.ribbPanelAdministration.Controls.Add(Me.ribbAdminSections)
        resources.ApplyResources(Me.ribbPanelAdministration, "ribbPanelAdministration")
        Me.ribbPanelAdministration.Name = "ribbPanelAdministration"
        Me.ribbPanelAdministration.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbPanelAdministration.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbPanelAdministration.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ribbLicenses
        '
        Me.ribbLicenses.AutoOverflowEnabled = True
        Me.ribbLicenses.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLicenses.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLicenses.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbLicenses, "ribbLicenses")
        Me.ribbLicenses.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLicenses})
        Me.ribbLicenses.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbLicenses.Name = "ribbLicenses"
        Me.ribbLicenses.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbLicenses.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLicenses.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLicenses.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnLicenses
        '
        Me.btnLicenses.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLicenses.Image = CType(resources.GetObject("btnLicenses.Image"), System.Drawing.Image)
        Me.btnLicenses.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnLicenses.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLicenses.Name = "btnLicenses"
        Me.btnLicenses.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnLicenses, "btnLicenses")
        '
        'ribbDatabase
        '
        Me.ribbDatabase.AutoOverflowEnabled = True
        Me.ribbDatabase.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbDatabase.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbDatabase.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbDatabase, "ribbDatabase")
        Me.ribbDatabase.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDatabaseOptions})
        Me.ribbDatabase.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbDatabase.Name = "ribbDatabase"
        Me.ribbDatabase.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbDatabase.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbDatabase.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbDatabase.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnDatabaseOptions
        '
        Me.btnDatabaseOptions.Image = CType(resources.GetObject("btnDatabaseOptions.Image"), System.Drawing.Image)
        Me.btnDatabaseOptions.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnDatabaseOptions.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDatabaseOptions.Name = "btnDatabaseOptions"
        Me.btnDatabaseOptions.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDatabaseOptions, "btnDatabaseOptions")
        '
        'ribbLogin
        '
        Me.ribbLogin.AutoOverflowEnabled = True
        Me.ribbLogin.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLogin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLogin.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbLogin, "ribbLogin")
        Me.ribbLogin.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAuth})
        Me.ribbLogin.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbLogin.Name = "ribbLogin"
        Me.ribbLogin.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbLogin.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLogin.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbLogin.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnAuth
        '
        Me.btnAuth.Image = CType(resources.GetObject("btnAuth.Image"), System.Drawing.Image)
        Me.btnAuth.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnAuth.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAuth.Name = "btnAuth"
        Me.btnAuth.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnAuth, "btnAuth")
        '
        'ribbSettings
        '
        Me.ribbSettings.AutoOverflowEnabled = True
        Me.ribbSettings.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSettings.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSettings.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbSettings, "ribbSettings")
        Me.ribbSettings.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnGlobal, Me.btnLocalSettings})
        Me.ribbSettings.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbSettings.Name = "ribbSettings"
        Me.ribbSettings.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbSettings.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSettings.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSettings.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnGlobal
        '
        Me.btnGlobal.AutoCollapseOnClick = False
        Me.btnGlobal.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnGlobal.Image = CType(resources.GetObject("btnGlobal.Image"), System.Drawing.Image)
        Me.btnGlobal.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnGlobal.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnGlobal.Name = "btnGlobal"
        Me.btnGlobal.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnGlobal, "btnGlobal")
        '
        'btnLocalSettings
        '
        Me.btnLocalSettings.Image = CType(resources.GetObject("btnLocalSettings.Image"), System.Drawing.Image)
        Me.btnLocalSettings.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnLocalSettings.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLocalSettings.Name = "btnLocalSettings"
        Me.btnLocalSettings.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnLocalSettings, "btnLocalSettings")
        '
        'ribbAdminSections
        '
        Me.ribbAdminSections.AutoOverflowEnabled = True
        Me.ribbAdminSections.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbAdminSections.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbAdminSections.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbAdminSections, "ribbAdminSections")
        Me.ribbAdminSections.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnUserManagement, Me.btnAbsences, Me.btnProjects, Me.btnOvertime, Me.btnGSHolidays})
        Me.ribbAdminSections.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbAdminSections.Name = "ribbAdminSections"
        Me.ribbAdminSections.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbAdminSections.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbAdminSections.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbAdminSections.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnUserManagement
        '
        Me.btnUserManagement.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUserManagement.Image = CType(resources.GetObject("btnUserManagement.Image"), System.Drawing.Image)
        Me.btnUserManagement.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnUserManagement.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUserManagement.Name = "btnUserManagement"
        Me.btnUserManagement.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnUserManagement, "btnUserManagement")
        '
        'btnAbsences
        '
        Me.btnAbsences.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAbsences.Image = CType(resources.GetObject("btnAbsences.Image"), System.Drawing.Image)
        Me.btnAbsences.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnAbsences.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAbsences.Name = "btnAbsences"
        Me.btnAbsences.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnAbsences, "btnAbsences")
        '
        'btnProjects
        '
        Me.btnProjects.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnProjects.Image = CType(resources.GetObject("btnProjects.Image"), System.Drawing.Image)
        Me.btnProjects.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnProjects.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnProjects.Name = "btnProjects"
        Me.btnProjects.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnProjects, "btnProjects")
        '
        'btnOvertime
        '
        Me.btnOvertime.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnOvertime.Image = CType(resources.GetObject("btnOvertime.Image"), System.Drawing.Image)
        Me.btnOvertime.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnOvertime.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnOvertime.Name = "btnOvertime"
        Me.btnOvertime.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnOvertime, "btnOvertime")
        '
        'btnGSHolidays
        '
        Me.btnGSHolidays.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnGSHolidays.Image = CType(resources.GetObject("btnGSHolidays.Image"), System.Drawing.Image)
        Me.btnGSHolidays.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.btnGSHolidays.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnGSHolidays.Name = "btnGSHolidays"
        Me.btnGSHolidays.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnGSHolidays, "btnGSHolidays")
        '
        'RibbPanelOptions
        '
        Me.RibbPanelOptions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbPanelOptions.Controls.Add(Me.rbarRefresh)
        Me.RibbPanelOptions.Controls.Add(Me.RibbonBar3)
        Me.RibbPanelOptions.Controls.Add(Me.RibbonBar1)
        Me.RibbPanelOptions.Controls.Add(Me.ribbMyActions)
        resources.ApplyResources(Me.RibbPanelOptions, "RibbPanelOptions")
        Me.RibbPanelOptions.Name = "RibbPanelOptions"
        Me.RibbPanelOptions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbPanelOptions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbPanelOptions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'rbarRefresh
        '
        Me.rbarRefresh.AutoOverflowEnabled = True
        Me.rbarRefresh.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbarRefresh.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbarRefresh.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.rbarRefresh, "rbarRefresh")
        Me.rbarRefresh.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnReload})
        Me.rbarRefresh.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.rbarRefresh.Name = "rbarRefresh"
        Me.rbarRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.rbarRefresh.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbarRefresh.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnReload
        '
        Me.btnReload.Image = CType(resources.GetObject("btnReload.Image"), System.Drawing.Image)
        Me.btnReload.Name = "btnReload"
        resources.ApplyResources(Me.btnReload, "btnReload")
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = True
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar3, "RibbonBar3")
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer4, Me.ItemContPrintCalendar, Me.ItemContainer3})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnReports})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnReports
        '
        Me.btnReports.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnReports.Image = CType(resources.GetObject("btnReports.Image"), System.Drawing.Image)
        Me.btnReports.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnReports.Name = "btnReports"
        resources.ApplyResources(Me.btnReports, "btnReports")
        '
        'ItemContPrintCalendar
        '
        Me.ItemContPrintCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContPrintCalendar.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContPrintCalendar.Name = "ItemContPrintCalendar"
        Me.ItemContPrintCalendar.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrintYear})
        Me.ItemContPrintCalendar.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContPrintCalendar.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnPrintYear
        '
        Me.btnPrintYear.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPrintYear.Image = CType(resources.GetObject("btnPrintYear.Image"), System.Drawing.Image)
        Me.btnPrintYear.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPrintYear.Name = "btnPrintYear"
        resources.ApplyResources(Me.btnPrintYear, "btnPrintYear")
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrintMonth})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnPrintMonth
        '
        Me.btnPrintMonth.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPrintMonth.Image = CType(resources.GetObject("btnPrintMonth.Image"), System.Drawing.Image)
        Me.btnPrintMonth.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPrintMonth.Name = "btnPrintMonth"
        Me.btnPrintMonth.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnPrintMonth, "btnPrintMonth")
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContUser2})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnShowUser})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnShowUser
        '
        Me.btnShowUser.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnShowUser.Image = CType(resources.GetObject("btnShowUser.Image"), System.Drawing.Image)
        Me.btnShowUser.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnShowUser.Name = "btnShowUser"
        resources.ApplyResources(Me.btnShowUser, "btnShowUser")
        '
        'ItemContUser2
        '
        Me.ItemContUser2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContUser2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContUser2.Name = "ItemContUser2"
        Me.ItemContUser2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.txtSearchUser, Me.btnSearch})
        Me.ItemContUser2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContUser2.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'txtSearchUser
        '
        Me.txtSearchUser.Name = "txtSearchUser"
        Me.txtSearchUser.TextBoxWidth = 150
        Me.txtSearchUser.WatermarkColor = System.Drawing.SystemColors.GrayText
        '
        'btnSearch
        '
        Me.btnSearch.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Name = "btnSearch"
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        '
        'ribbMyActions
        '
        Me.ribbMyActions.AutoOverflowEnabled = True
        Me.ribbMyActions.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbMyActions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbMyActions.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbMyActions, "ribbMyActions")
        Me.ribbMyActions.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContApplicate})
        Me.ribbMyActions.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbMyActions.Name = "ribbMyActions"
        Me.ribbMyActions.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbMyActions.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbMyActions.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContApplicate
        '
        Me.ItemContApplicate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContApplicate.Name = "ItemContApplicate"
        Me.ItemContApplicate.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnApplicationFor, Me.btnEntries, Me.btnSubstituteAppointments, Me.btnMessages, Me.btnDateBars})
        Me.ItemContApplicate.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContApplicate.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnApplicationFor
        '
        Me.btnApplicationFor.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnApplicationFor.Image = CType(resources.GetObject("btnApplicationFor.Image"), System.Drawing.Image)
        Me.btnApplicationFor.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnApplicationFor.Name = "btnApplicationFor"
        resources.ApplyResources(Me.btnApplicationFor, "btnApplicationFor")
        '
        'btnEntries
        '
        Me.btnEntries.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEntries.Image = CType(resources.GetObject("btnEntries.Image"), System.Drawing.Image)
        Me.btnEntries.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEntries.Name = "btnEntries"
        resources.ApplyResources(Me.btnEntries, "btnEntries")
        '
        'btnSubstituteAppointments
        '
        Me.btnSubstituteAppointments.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSubstituteAppointments.Image = CType(resources.GetObject("btnSubstituteAppointments.Image"), System.Drawing.Image)
        Me.btnSubstituteAppointments.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSubstituteAppointments.Name = "btnSubstituteAppointments"
        resources.ApplyResources(Me.btnSubstituteAppointments, "btnSubstituteAppointments")
        '
        'btnMessages
        '
        Me.btnMessages.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMessages.Image = CType(resources.GetObject("btnMessages.Image"), System.Drawing.Image)
        Me.btnMessages.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnMessages.Name = "btnMessages"
        resources.ApplyResources(Me.btnMessages, "btnMessages")
        '
        'btnDateBars
        '
        Me.btnDateBars.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDateBars.Image = CType(resources.GetObject("btnDateBars.Image"), System.Drawing.Image)
        Me.btnDateBars.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDateBars.Name = "btnDateBars"
        resources.ApplyResources(Me.btnDateBars, "btnDateBars")
        '
        'rpThemeEditor
        '
        Me.rpThemeEditor.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.rpThemeEditor.Controls.Add(Me.rbSliders)
        Me.rpThemeEditor.Controls.Add(Me.rbTheme)
        resources.ApplyResources(Me.rpThemeEditor, "rpThemeEditor")
        Me.rpThemeEditor.Name = "rpThemeEditor"
        Me.rpThemeEditor.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rpThemeEditor.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rpThemeEditor.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'rbSliders
        '
        Me.rbSliders.AutoOverflowEnabled = True
        Me.rbSliders.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbSliders.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbSliders.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.rbSliders, "rbSliders")
        Me.rbSliders.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7, Me.ItemContainer11, Me.chkLivePreview})
        Me.rbSliders.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.rbSliders.Name = "rbSliders"
        Me.rbSliders.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.rbSliders.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbSliders.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.sldPrimaryHue, Me.sldPrimarySaturation, Me.sldPrimaryLuma})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'sldPrimaryHue
        '
        Me.sldPrimaryHue.Maximum = 240
        Me.sldPrimaryHue.Name = "sldPrimaryHue"
        resources.ApplyResources(Me.sldPrimaryHue, "sldPrimaryHue")
        Me.sldPrimaryHue.Value = 0
        '
        'sldPrimarySaturation
        '
        Me.sldPrimarySaturation.Maximum = 240
        Me.sldPrimarySaturation.Name = "sldPrimarySaturation"
        resources.ApplyResources(Me.sldPrimarySaturation, "sldPrimarySaturation")
        Me.sldPrimarySaturation.Value = 0
        '
        'sldPrimaryLuma
        '
        Me.sldPrimaryLuma.Maximum = 240
        Me.sldPrimaryLuma.Name = "sldPrimaryLuma"
        resources.ApplyResources(Me.sldPrimaryLuma, "sldPrimaryLuma")
        Me.sldPrimaryLuma.Value = 0
        '
        'ItemContainer11
        '
        Me.ItemContainer11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer11.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer11.Name = "ItemContainer11"
        Me.ItemContainer11.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.sldSecondaryHue, Me.sldSecondarySaturation, Me.sldSecondaryLuma})
        Me.ItemContainer11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer11.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'sldSecondaryHue
        '
        Me.sldSecondaryHue.Maximum = 240
        Me.sldSecondaryHue.Name = "sldSecondaryHue"
        resources.ApplyResources(Me.sldSecondaryHue, "sldSecondaryHue")
        Me.sldSecondaryHue.Value = 0
        '
        'sldSecondarySaturation
        '
        Me.sldSecondarySaturation.Maximum = 240
        Me.sldSecondarySaturation.Name = "sldSecondarySaturation"
        resources.ApplyResources(Me.sldSecondarySaturation, "sldSecondarySaturation")
        Me.sldSecondarySaturation.Value = 0
        '
        'sldSecondaryLuma
        '
        Me.sldSecondaryLuma.Maximum = 240
        Me.sldSecondaryLuma.Name = "sldSecondaryLuma"
        resources.ApplyResources(Me.sldSecondaryLuma, "sldSecondaryLuma")
        Me.sldSecondaryLuma.Value = 0
        '
        'chkLivePreview
        '
        Me.chkLivePreview.Name = "chkLivePreview"
        resources.ApplyResources(Me.chkLivePreview, "chkLivePreview")
        '
        'rbTheme
        '
        Me.rbTheme.AutoOverflowEnabled = True
        Me.rbTheme.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbTheme.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbTheme.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.rbTheme, "rbTheme")
        Me.rbTheme.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer6, Me.ItemContainer1, Me.ItemContainer5, Me.btnPreview})
        Me.rbTheme.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.rbTheme.Name = "rbTheme"
        Me.rbTheme.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.rbTheme.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbTheme.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblBaseStyle, Me.cboStyleBase, Me.cbiLegacyHeaderButtons})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'lblBaseStyle
        '
        Me.lblBaseStyle.Name = "lblBaseStyle"
        resources.ApplyResources(Me.lblBaseStyle, "lblBaseStyle")
        '
        'cboStyleBase
        '
        resources.ApplyResources(Me.cboStyleBase, "cboStyleBase")
        Me.cboStyleBase.DropDownHeight = 106
        Me.cboStyleBase.Items.AddRange(New Object() {Me.ci_theme_2010Blue, Me.ci_theme_2010Silver, Me.ci_theme_2010Black, Me.ci_theme_2007Blue, Me.ci_theme_2007Silver, Me.ci_theme_2007Black, Me.ci_theme_2007Glass, Me.ci_theme_2013, Me.ci_theme_7, Me.ci_theme_Metro, Me.ci_theme_VS})
        Me.cboStyleBase.Name = "cboStyleBase"
        '
        'ci_theme_2010Blue
        '
        resources.ApplyResources(Me.ci_theme_2010Blue, "ci_theme_2010Blue")
        '
        'ci_theme_2010Silver
        '
        resources.ApplyResources(Me.ci_theme_2010Silver, "ci_theme_2010Silver")
        '
        'ci_theme_2010Black
        '
        resources.ApplyResources(Me.ci_theme_2010Black, "ci_theme_2010Black")
        '
        'ci_theme_2007Blue
        '
        resources.ApplyResources(Me.ci_theme_2007Blue, "ci_theme_2007Blue")
        '
        'ci_theme_2007Silver
        '
        resources.ApplyResources(Me.ci_theme_2007Silver, "ci_theme_2007Silver")
        '
        'ci_theme_2007Black
        '
        resources.ApplyResources(Me.ci_theme_2007Black, "ci_theme_2007Black")
        '
        'ci_theme_2007Glass
        '
        resources.ApplyResources(Me.ci_theme_2007Glass, "ci_theme_2007Glass")
        '
        'ci_theme_2013
        '
        resources.ApplyResources(Me.ci_theme_2013, "ci_theme_2013")
        '
        'ci_theme_7
        '
        resources.ApplyResources(Me.ci_theme_7, "ci_theme_7")
        '
        'ci_theme_Metro
        '
        resources.ApplyResources(Me.ci_theme_Metro, "ci_theme_Metro")
        '
        'ci_theme_VS
        '
        resources.ApplyResources(Me.ci_theme_VS, "ci_theme_VS")
        '
        'cbiLegacyHeaderButtons
        '
        Me.cbiLegacyHeaderButtons.Name = "cbiLegacyHeaderButtons"
        resources.ApplyResources(Me.cbiLegacyHeaderButtons, "cbiLegacyHeaderButtons")
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.colorPrimary, Me.colorSecondary})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'colorPrimary
        '
        Me.colorPrimary.Name = "colorPrimary"
        resources.ApplyResources(Me.colorPrimary, "colorPrimary")
        '
        'colorSecondary
        '
        Me.colorSecondary.Name = "colorSecondary"
        resources.ApplyResources(Me.colorSecondary, "colorSecondary")
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblPrimaryPreview, Me.lblSecondaryPreview})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'lblPrimaryPreview
        '
        Me.lblPrimaryPreview.Height = 22
        Me.lblPrimaryPreview.Name = "lblPrimaryPreview"
        Me.lblPrimaryPreview.Width = 30
        '
        'lblSecondaryPreview
        '
        Me.lblSecondaryPreview.Height = 22
        Me.lblSecondaryPreview.Name = "lblSecondaryPreview"
        Me.lblSecondaryPreview.Width = 30
        '
        'btnPreview
        '
        Me.btnPreview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnPreview, "btnPreview")
        '
        'RibbonPanelHelp
        '
        Me.RibbonPanelHelp.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonPanelHelp.Controls.Add(Me.ribbUpdate)
        Me.RibbonPanelHelp.Controls.Add(Me.ribbInfo)
        Me.RibbonPanelHelp.Controls.Add(Me.ribbSupport)
        resources.ApplyResources(Me.RibbonPanelHelp, "RibbonPanelHelp")
        Me.RibbonPanelHelp.Name = "RibbonPanelHelp"
        Me.RibbonPanelHelp.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelHelp.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelHelp.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ribbUpdate
        '
        Me.ribbUpdate.AutoOverflowEnabled = True
        Me.ribbUpdate.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbUpdate.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbUpdate, "ribbUpdate")
        Me.ribbUpdate.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnUpdate})
        Me.ribbUpdate.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbUpdate.Name = "ribbUpdate"
        Me.ribbUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbUpdate.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbUpdate.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbUpdate.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnUpdate
        '
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnUpdate, "btnUpdate")
        '
        'ribbInfo
        '
        Me.ribbInfo.AutoOverflowEnabled = True
        Me.ribbInfo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbInfo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbInfo, "ribbInfo")
        Me.ribbInfo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAbout, Me.btnDatabaseInfo})
        Me.ribbInfo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbInfo.Name = "ribbInfo"
        Me.ribbInfo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbInfo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbInfo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbInfo.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnAbout
        '
        Me.btnAbout.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnAbout, "btnAbout")
        '
        'btnDatabaseInfo
        '
        Me.btnDatabaseInfo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDatabaseInfo.Image = CType(resources.GetObject("btnDatabaseInfo.Image"), System.Drawing.Image)
        Me.btnDatabaseInfo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDatabaseInfo.Name = "btnDatabaseInfo"
        Me.btnDatabaseInfo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDatabaseInfo, "btnDatabaseInfo")
        '
        'ribbSupport
        '
        Me.ribbSupport.AutoOverflowEnabled = True
        Me.ribbSupport.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSupport.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSupport.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ribbSupport, "ribbSupport")
        Me.ribbSupport.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEmailToSupport, Me.btnHomepage, Me.btnMailToSupport})
        Me.ribbSupport.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ribbSupport.Name = "ribbSupport"
        Me.ribbSupport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbSupport.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSupport.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSupport.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnEmailToSupport
        '
        Me.btnEmailToSupport.Name = "btnEmailToSupport"
        Me.btnEmailToSupport.SubItemsExpandWidth = 14
        '
        'btnHomepage
        '
        Me.btnHomepage.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHomepage.Image = CType(resources.GetObject("btnHomepage.Image"), System.Drawing.Image)
        Me.btnHomepage.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHomepage.Name = "btnHomepage"
        Me.btnHomepage.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHomepage, "btnHomepage")
        '
        'btnMailToSupport
        '
        Me.btnMailToSupport.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMailToSupport.Image = CType(resources.GetObject("btnMailToSupport.Image"), System.Drawing.Image)
        Me.btnMailToSupport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnMailToSupport.Name = "btnMailToSupport"
        Me.btnMailToSupport.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnMailToSupport, "btnMailToSupport")
        '
        'btnFile
        '
        Me.btnFile.AutoExpandOnClick = True
        Me.btnFile.CanCustomize = False
        Me.btnFile.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnFile.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.btnFile.ImagePaddingHorizontal = 0
        Me.btnFile.ImagePaddingVertical = 0
        Me.btnFile.Name = "btnFile"
        Me.btnFile.ShowSubItems = False
        Me.btnFile.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer8})
        resources.ApplyResources(Me.btnFile, "btnFile")
        '
        'ItemContainer8
        '
        Me.ItemContainer8.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer9, Me.btnExit})
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.ItemSpacing = 0
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer10})
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer10
        '
        Me.ItemContainer10.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer10.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer10.Name = "ItemContainer10"
        Me.ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSwitchUser, Me.btnChangePassword})
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnSwitchUser
        '
        Me.btnSwitchUser.BeginGroup = True
        Me.btnSwitchUser.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSwitchUser.Name = "btnSwitchUser"
        Me.btnSwitchUser.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.btnSwitchUser, "btnSwitchUser")
        '
        'btnChangePassword
        '
        Me.btnChangePassword.BeginGroup = True
        Me.btnChangePassword.Name = "btnChangePassword"
        resources.ApplyResources(Me.btnChangePassword, "btnChangePassword")
        '
        'btnExit
        '
        Me.btnExit.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnExit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.btnExit, "btnExit")
        '
        'ribView
        '
        Me.ribView.Checked = True
        Me.ribView.Name = "ribView"
        Me.ribView.Panel = Me.RibbPanelOptions
        resources.ApplyResources(Me.ribView, "ribView")
        '
        'ribAdminstration
        '
        Me.ribAdminstration.Name = "ribAdminstration"
        Me.ribAdminstration.Panel = Me.ribbPanelAdministration
        resources.ApplyResources(Me.ribAdminstration, "ribAdminstration")
        '
        'ribHelp
        '
        Me.ribHelp.Name = "ribHelp"
        Me.ribHelp.Panel = Me.RibbonPanelHelp
        resources.ApplyResources(Me.ribHelp, "ribHelp")
        '
        'ribThemeEditor
        '
        Me.ribThemeEditor.Name = "ribThemeEditor"
        Me.ribThemeEditor.Panel = Me.rpThemeEditor
        resources.ApplyResources(Me.ribThemeEditor, "ribThemeEditor")
        Me.ribThemeEditor.Visible = False
        '
        'biHome
        '
        Me.biHome.Image = CType(resources.GetObject("biHome.Image"), System.Drawing.Image)
        Me.biHome.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.biHome.Name = "biHome"
        resources.ApplyResources(Me.biHome, "biHome")
        '
        'biFullscreen
        '
        Me.biFullscreen.Image = CType(resources.GetObject("biFullscreen.Image"), System.Drawing.Image)
        Me.biFullscreen.Name = "biFullscreen"
        resources.ApplyResources(Me.biFullscreen, "biFullscreen")
        '
        'qciUrlaubsmanager
        '
        Me.qciUrlaubsmanager.Name = "qciUrlaubsmanager"
        '
        'pnlOrganisation
        '
        Me.pnlOrganisation.Controls.Add(Me.dtlpOrgUserInfo)
        resources.ApplyResources(Me.pnlOrganisation, "pnlOrganisation")
        Me.pnlOrganisation.Name = "pnlOrganisation"
        '
        'dtlpOrgUserInfo
        '
        resources.ApplyResources(Me.dtlpOrgUserInfo, "dtlpOrgUserInfo")
        Me.dtlpOrgUserInfo.Controls.Add(Me.flpPopUpButtons, 0, 1)
        Me.dtlpOrgUserInfo.Controls.Add(Me.pnlSideBar, 0, 0)
        Me.dtlpOrgUserInfo.Name = "dtlpOrgUserInfo"
        '
        'flpPopUpButtons
        '
        resources.ApplyResources(Me.flpPopUpButtons, "flpPopUpButtons")
        Me.flpPopUpButtons.Controls.Add(Me.btnPopUpIn)
        Me.flpPopUpButtons.Controls.Add(Me.btnPopUpOut)
        Me.flpPopUpButtons.Name = "flpPopUpButtons"
        '
        'btnPopUpIn
        '
        Me.btnPopUpIn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpIn.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPopUpIn.Image = CType(resources.GetObject("btnPopUpIn.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpIn, "btnPopUpIn")
        Me.btnPopUpIn.Name = "btnPopUpIn"
        Me.btnPopUpIn.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnPopUpOut
        '
        Me.btnPopUpOut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpOut.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPopUpOut.Image = CType(resources.GetObject("btnPopUpOut.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpOut, "btnPopUpOut")
        Me.btnPopUpOut.Name = "btnPopUpOut"
        Me.btnPopUpOut.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'pnlSideBar
        '
        Me.pnlSideBar.Controls.Add(Me.pnlEmployeeInformation)
        Me.pnlSideBar.Controls.Add(Me.esplSideBar)
        Me.pnlSideBar.Controls.Add(Me.pnlTreeLayouter)
        resources.ApplyResources(Me.pnlSideBar, "pnlSideBar")
        Me.pnlSideBar.Name = "pnlSideBar"
        '
        'pnlEmployeeInformation
        '
        resources.ApplyResources(Me.pnlEmployeeInformation, "pnlEmployeeInformation")
        Me.pnlEmployeeInformation.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmployeeInformation.Name = "pnlEmployeeInformation"
        Me.pnlEmployeeInformation.SelectedUser = Nothing
        '
        'esplSideBar
        '
        Me.esplSideBar.BackColor = System.Drawing.SystemColors.ControlLight
        Me.esplSideBar.BackColor2 = System.Drawing.Color.Empty
        Me.esplSideBar.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplSideBar.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        resources.ApplyResources(Me.esplSideBar, "esplSideBar")
        Me.esplSideBar.Expandable = False
        Me.esplSideBar.ExpandableControl = Me.pnlTreeLayouter
        Me.esplSideBar.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.esplSideBar.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.esplSideBar.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplSideBar.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplSideBar.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplSideBar.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplSideBar.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.esplSideBar.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        Me.esplSideBar.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.esplSideBar.HotBackColor2 = System.Drawing.Color.Empty
        Me.esplSideBar.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplSideBar.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.esplSideBar.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.esplSideBar.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.esplSideBar.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplSideBar.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplSideBar.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplSideBar.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplSideBar.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.esplSideBar.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        Me.esplSideBar.Name = "esplSideBar"
        Me.esplSideBar.Style = DevComponents.DotNetBar.eSplitterStyle.Mozilla
        Me.esplSideBar.TabStop = False
        '
        'pnlTreeLayouter
        '
        resources.ApplyResources(Me.pnlTreeLayouter, "pnlTreeLayouter")
        Me.pnlTreeLayouter.Controls.Add(Me.pnlOrganisationTreeview)
        Me.pnlTreeLayouter.Name = "pnlTreeLayouter"
        '
        'pnlOrganisationTreeview
        '
        Me.pnlOrganisationTreeview.AllowDrop = True
        resources.ApplyResources(Me.pnlOrganisationTreeview, "pnlOrganisationTreeview")
        Me.pnlOrganisationTreeview.BackColor = System.Drawing.Color.Transparent
        Me.pnlOrganisationTreeview.CanAdministrate = False
        Me.pnlOrganisationTreeview.CanEditGS = False
        Me.pnlOrganisationTreeview.Checkboxes = True
        Me.pnlOrganisationTreeview.Name = "pnlOrganisationTreeview"
        Me.pnlOrganisationTreeview.ReadOnlyTree = True
        '
        'esplOrganisation
        '
        Me.esplOrganisation.BackColor = System.Drawing.SystemColors.ControlLight
        Me.esplOrganisation.BackColor2 = System.Drawing.Color.Empty
        Me.esplOrganisation.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplOrganisation.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplOrganisation.ExpandableControl = Me.pnlOrganisation
        Me.esplOrganisation.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.esplOrganisation.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.esplOrganisation.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplOrganisation.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplOrganisation.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplOrganisation.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplOrganisation.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.esplOrganisation.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        Me.esplOrganisation.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.esplOrganisation.HotBackColor2 = System.Drawing.Color.Empty
        Me.esplOrganisation.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplOrganisation.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.esplOrganisation.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.esplOrganisation.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.esplOrganisation.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplOrganisation.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplOrganisation.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplOrganisation.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplOrganisation.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.esplOrganisation.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        resources.ApplyResources(Me.esplOrganisation, "esplOrganisation")
        Me.esplOrganisation.Name = "esplOrganisation"
        Me.esplOrganisation.Style = DevComponents.DotNetBar.eSplitterStyle.Mozilla
        Me.esplOrganisation.TabStop = False
        '
        'pnlCurrentEntries
        '
        Me.pnlCurrentEntries.BackColor = System.Drawing.Color.Transparent
        Me.pnlCurrentEntries.Controls.Add(Me.pnlCurrentEntryList)
        resources.ApplyResources(Me.pnlCurrentEntries, "pnlCurrentEntries")
        Me.pnlCurrentEntries.Name = "pnlCurrentEntries"
        '
        'pnlCurrentEntryList
        '
        resources.ApplyResources(Me.pnlCurrentEntryList, "pnlCurrentEntryList")
        Me.pnlCurrentEntryList.Name = "pnlCurrentEntryList"
        Me.pnlCurrentEntryList.SelectedYear = 0
        Me.pnlCurrentEntryList.ShowSelectedYearOnly = False
        Me.pnlCurrentEntryList.ShowTimelineOnly = False
        '
        'esplCurrentEntries
        '
        Me.esplCurrentEntries.BackColor = System.Drawing.SystemColors.ControlLight
        Me.esplCurrentEntries.BackColor2 = System.Drawing.Color.Empty
        Me.esplCurrentEntries.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplCurrentEntries.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        resources.ApplyResources(Me.esplCurrentEntries, "esplCurrentEntries")
        Me.esplCurrentEntries.ExpandableControl = Me.pnlCurrentEntries
        Me.esplCurrentEntries.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.esplCurrentEntries.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.esplCurrentEntries.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplCurrentEntries.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplCurrentEntries.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplCurrentEntries.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplCurrentEntries.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.esplCurrentEntries.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        Me.esplCurrentEntries.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.esplCurrentEntries.HotBackColor2 = System.Drawing.Color.Empty
        Me.esplCurrentEntries.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.esplCurrentEntries.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.esplCurrentEntries.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.esplCurrentEntries.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.esplCurrentEntries.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplCurrentEntries.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplCurrentEntries.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.esplCurrentEntries.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.esplCurrentEntries.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.esplCurrentEntries.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        Me.esplCurrentEntries.Name = "esplCurrentEntries"
        Me.esplCurrentEntries.Style = DevComponents.DotNetBar.eSplitterStyle.Mozilla
        Me.esplCurrentEntries.TabStop = False
        '
        'sttFormUrlaubsmanager
        '
        Me.sttFormUrlaubsmanager.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'pbPhoto
        '
        resources.ApplyResources(Me.pbPhoto, "pbPhoto")
        Me.pbPhoto.BackColor = System.Drawing.Color.Transparent
        Me.pbPhoto.ContextMenuStrip = Me.menuPhoto
        Me.pbPhoto.Name = "pbPhoto"
        Me.sttFormUrlaubsmanager.SetSuperTooltip(Me.pbPhoto, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("pbPhoto.SuperTooltip"), resources.GetString("pbPhoto.SuperTooltip1"), resources.GetString("pbPhoto.SuperTooltip2"), CType(resources.GetObject("pbPhoto.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("pbPhoto.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("pbPhoto.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor)))
        Me.pbPhoto.TabStop = False
        '
        'menuPhoto
        '
        Me.menuPhoto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemPhoto})
        Me.menuPhoto.Name = "menuPhoto"
        resources.ApplyResources(Me.menuPhoto, "menuPhoto")
        '
        'menuItemPhoto
        '
        Me.menuItemPhoto.Name = "menuItemPhoto"
        resources.ApplyResources(Me.menuItemPhoto, "menuItemPhoto")
        '
        'tlpCalendarControl
        '
        resources.ApplyResources(Me.tlpCalendarControl, "tlpCalendarControl")
        Me.tlpCalendarControl.Controls.Add(Me.timeLineMain, 0, 0)
        Me.tlpCalendarControl.Name = "tlpCalendarControl"
        '
        'timeLineMain
        '
        Me.timeLineMain.AutoLoad = False
        Me.timeLineMain.CalcApplicatedAvailability = False
        Me.timeLineMain.CalcHalfDaysAvailability = False
        resources.ApplyResources(Me.timeLineMain, "timeLineMain")
        Me.timeLineMain.FreeDayColor = System.Drawing.Color.LemonChiffon
        Me.timeLineMain.LineColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.timeLineMain.Manager = Nothing
        Me.timeLineMain.MarkEntryAndExpiry = False
        Me.timeLineMain.MassUpdate = False
        Me.timeLineMain.Name = "timeLineMain"
        Me.timeLineMain.SelectionLineColor = System.Drawing.Color.Blue
        Me.timeLineMain.ShowAvailability = False
        Me.timeLineMain.ShowBirthdays = True
        Me.timeLineMain.ShowCommentMarkers = True
        Me.timeLineMain.ShowDismissed = False
        Me.timeLineMain.ShowJubilees = True
        Me.timeLineMain.ShowPersonalNr = False
        Me.timeLineMain.ShowProjects = True
        Me.timeLineMain.ShowSubstitutions = False
        Me.timeLineMain.SurnameFirst = False
        Me.timeLineMain.UserFilter = ""
        Me.timeLineMain.WorkDayColor = System.Drawing.Color.Beige
        Me.timeLineMain.YearsDate = New Date(2016, 1, 1, 0, 0, 0, 0)
        '
        'btnPrintCalendar
        '
        Me.btnPrintCalendar.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPrintCalendar.Image = CType(resources.GetObject("btnPrintCalendar.Image"), System.Drawing.Image)
        Me.btnPrintCalendar.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPrintCalendar.Name = "btnPrintCalendar"
        resources.ApplyResources(Me.btnPrintCalendar, "btnPrintCalendar")
        '
        'FormUrlaubsmanager
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbPhoto)
        Me.Controls.Add(Me.tlpCalendarControl)
        Me.Controls.Add(Me.esplCurrentEntries)
        Me.Controls.Add(Me.pnlCurrentEntries)
        Me.Controls.Add(Me.esplOrganisation)
        Me.Controls.Add(Me.pnlOrganisation)
        Me.Controls.Add(Me.ribControlMain)
        Me.KeyPreview = True
        Me.Name = "FormUrlaubsmanager"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ribControlMain.ResumeLayout(False)
        Me.ribControlMain.PerformLayout()
        Me.ribbPanelAdministration.ResumeLayout(False)
        Me.RibbPanelOptions.ResumeLayout(False)
        Me.rpThemeEditor.ResumeLayout(False)
        Me.RibbonPanelHelp.ResumeLayout(False)
        Me.pnlOrganisation.ResumeLayout(False)
        Me.dtlpOrgUserInfo.ResumeLayout(False)
        Me.dtlpOrgUserInfo.PerformLayout()
        Me.flpPopUpButtons.ResumeLayout(False)
        Me.pnlSideBar.ResumeLayout(False)
        Me.pnlTreeLayouter.ResumeLayout(False)
        Me.pnlTreeLayouter.PerformLayout()
        Me.pnlCurrentEntries.ResumeLayout(False)
        CType(Me.pbPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuPhoto.ResumeLayout(False)
        Me.tlpCalendarControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
