<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEntryTypeManagement
	Inherits DevComponents.DotNetBar.Office2007Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEntryTypeManagement))
        Me.lblColorPreview = New DevComponents.DotNetBar.LabelX()
        Me.txtAbbreviation = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblAbbreviation = New System.Windows.Forms.Label()
        Me.colorBackground = New DevComponents.DotNetBar.ColorPickerButton()
        Me.swAbsPresence = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.btnEditCustomFields = New DevComponents.DotNetBar.ButtonX()
        Me.colorText = New DevComponents.DotNetBar.ColorPickerButton()
        Me.lblBackgroundColor = New System.Windows.Forms.Label()
        Me.lblTextColor = New System.Windows.Forms.Label()
        Me.lblTypeName = New System.Windows.Forms.Label()
        Me.txtTypeName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.gpProperties = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.chkVisibleForAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTAFullAccess = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRequireApproval = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboCollisionDetection = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbiOff = New DevComponents.Editors.ComboItem()
        Me.cbiWarning = New DevComponents.Editors.ComboItem()
        Me.cbiCritical = New DevComponents.Editors.ComboItem()
        Me.chkMultiApproval = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHasPlan = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHasApplication = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.gpExchange = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.sbEWSOutOutOffice = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbEWSCalendar = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbSendMail = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gpClasses = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.chkClassZEDays = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassUserDef = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassFlexi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassLeavesub = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassSick = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassLock = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassModify = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassOvertimeSub = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkClassOvertimeAdd = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.gpCalculation = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpLeaveDataModification = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.numDaysEachDay = New System.Windows.Forms.NumericUpDown()
        Me.lblDaysEachDay = New DevComponents.DotNetBar.LabelX()
        Me.rbtnEveryDay = New System.Windows.Forms.RadioButton()
        Me.rbtnEveryWorkDay = New System.Windows.Forms.RadioButton()
        Me.rbtnEveryFreeDay = New System.Windows.Forms.RadioButton()
        Me.lblModiSign = New DevComponents.DotNetBar.LabelX()
        Me.gpRestrict = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.chkRestrict = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkUnrestrict = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkUnrestrictALTA = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.gpProperties.SuspendLayout()
        Me.gpExchange.SuspendLayout()
        Me.gpClasses.SuspendLayout()
        Me.gpCalculation.SuspendLayout()
        Me.tlpLeaveDataModification.SuspendLayout()
        CType(Me.numDaysEachDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpRestrict.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblColorPreview
        '
        Me.lblColorPreview.BackColor = System.Drawing.Color.Aqua
        '
        '
        '
        Me.lblColorPreview.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblColorPreview.ForeColor = System.Drawing.Color.Fuchsia
        resources.ApplyResources(Me.lblColorPreview, "lblColorPreview")
        Me.lblColorPreview.Name = "lblColorPreview"
        '
        'txtAbbreviation
        '
        '
        '
        '
        Me.txtAbbreviation.Border.Class = "TextBoxBorder"
        Me.txtAbbreviation.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtAbbreviation, "txtAbbreviation")
        Me.txtAbbreviation.Name = "txtAbbreviation"
        '
        'lblAbbreviation
        '
        resources.ApplyResources(Me.lblAbbreviation, "lblAbbreviation")
        Me.lblAbbreviation.Name = "lblAbbreviation"
        '
        'colorBackground
        '
        Me.colorBackground.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.colorBackground.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.colorBackground.Image = CType(resources.GetObject("colorBackground.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.colorBackground, "colorBackground")
        Me.colorBackground.Name = "colorBackground"
        Me.colorBackground.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.colorBackground.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'swAbsPresence
        '
        '
        '
        '
        Me.swAbsPresence.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.swAbsPresence, "swAbsPresence")
        Me.swAbsPresence.Name = "swAbsPresence"
        Me.swAbsPresence.OffBackColor = System.Drawing.Color.HotPink
        Me.swAbsPresence.OnBackColor = System.Drawing.Color.LightGreen
        Me.swAbsPresence.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.swAbsPresence.SwitchWidth = 125
        Me.swAbsPresence.Value = True
        Me.swAbsPresence.ValueObject = "Y"
        '
        'btnEditCustomFields
        '
        Me.btnEditCustomFields.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditCustomFields, "btnEditCustomFields")
        Me.btnEditCustomFields.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnEditCustomFields.Image = CType(resources.GetObject("btnEditCustomFields.Image"), System.Drawing.Image)
        Me.btnEditCustomFields.Name = "btnEditCustomFields"
        Me.btnEditCustomFields.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEditCustomFields.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'colorText
        '
        Me.colorText.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.colorText.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.colorText.Image = CType(resources.GetObject("colorText.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.colorText, "colorText")
        Me.colorText.Name = "colorText"
        Me.colorText.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.colorText.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblBackgroundColor
        '
        resources.ApplyResources(Me.lblBackgroundColor, "lblBackgroundColor")
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        '
        'lblTextColor
        '
        resources.ApplyResources(Me.lblTextColor, "lblTextColor")
        Me.lblTextColor.Name = "lblTextColor"
        '
        'lblTypeName
        '
        resources.ApplyResources(Me.lblTypeName, "lblTypeName")
        Me.lblTypeName.Name = "lblTypeName"
        '
        'txtTypeName
        '
        '
        '
        '
        Me.txtTypeName.Border.Class = "TextBoxBorder"
        Me.txtTypeName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtTypeName, "txtTypeName")
        Me.txtTypeName.Name = "txtTypeName"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnEditCustomFields)
        Me.Panel1.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel1.Controls.Add(Me.swAbsPresence)
        Me.Panel1.Controls.Add(Me.colorBackground)
        Me.Panel1.Controls.Add(Me.colorText)
        Me.Panel1.Controls.Add(Me.lblColorPreview)
        Me.Panel1.Controls.Add(Me.txtAbbreviation)
        Me.Panel1.Controls.Add(Me.lblAbbreviation)
        Me.Panel1.Controls.Add(Me.lblBackgroundColor)
        Me.Panel1.Controls.Add(Me.lblTextColor)
        Me.Panel1.Controls.Add(Me.lblTypeName)
        Me.Panel1.Controls.Add(Me.txtTypeName)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.gpProperties, 1, 0)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.gpExchange, 2, 0)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.gpClasses, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.gpCalculation, 2, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.gpRestrict, 1, 1)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'gpProperties
        '
        Me.gpProperties.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpProperties.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpProperties.Controls.Add(Me.chkVisibleForAll)
        Me.gpProperties.Controls.Add(Me.chkTAFullAccess)
        Me.gpProperties.Controls.Add(Me.chkRequireApproval)
        Me.gpProperties.Controls.Add(Me.Label8)
        Me.gpProperties.Controls.Add(Me.cboCollisionDetection)
        Me.gpProperties.Controls.Add(Me.chkMultiApproval)
        Me.gpProperties.Controls.Add(Me.chkHasPlan)
        Me.gpProperties.Controls.Add(Me.chkHasApplication)
        resources.ApplyResources(Me.gpProperties, "gpProperties")
        Me.gpProperties.Name = "gpProperties"
        '
        '
        '
        Me.gpProperties.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpProperties.Style.BackColorGradientAngle = 90
        Me.gpProperties.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpProperties.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpProperties.Style.BorderBottomWidth = 1
        Me.gpProperties.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpProperties.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpProperties.Style.BorderLeftWidth = 1
        Me.gpProperties.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpProperties.Style.BorderRightWidth = 1
        Me.gpProperties.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpProperties.Style.BorderTopWidth = 1
        Me.gpProperties.Style.CornerDiameter = 4
        Me.gpProperties.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpProperties.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpProperties.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpProperties.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpProperties.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpProperties.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'chkVisibleForAll
        '
        Me.chkVisibleForAll.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkVisibleForAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkVisibleForAll, "chkVisibleForAll")
        Me.chkVisibleForAll.Name = "chkVisibleForAll"
        Me.chkVisibleForAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkTAFullAccess
        '
        Me.chkTAFullAccess.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkTAFullAccess.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkTAFullAccess, "chkTAFullAccess")
        Me.chkTAFullAccess.Name = "chkTAFullAccess"
        Me.chkTAFullAccess.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkRequireApproval
        '
        Me.chkRequireApproval.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkRequireApproval.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRequireApproval.Checked = True
        Me.chkRequireApproval.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRequireApproval.CheckValue = "Y"
        resources.ApplyResources(Me.chkRequireApproval, "chkRequireApproval")
        Me.chkRequireApproval.Name = "chkRequireApproval"
        Me.chkRequireApproval.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'cboCollisionDetection
        '
        Me.cboCollisionDetection.DisplayMember = "Text"
        Me.cboCollisionDetection.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboCollisionDetection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCollisionDetection.FormattingEnabled = True
        resources.ApplyResources(Me.cboCollisionDetection, "cboCollisionDetection")
        Me.cboCollisionDetection.Items.AddRange(New Object() {Me.cbiOff, Me.cbiWarning, Me.cbiCritical})
        Me.cboCollisionDetection.Name = "cboCollisionDetection"
        Me.cboCollisionDetection.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cbiOff
        '
        resources.ApplyResources(Me.cbiOff, "cbiOff")
        '
        'cbiWarning
        '
        resources.ApplyResources(Me.cbiWarning, "cbiWarning")
        '
        'cbiCritical
        '
        resources.ApplyResources(Me.cbiCritical, "cbiCritical")
        '
        'chkMultiApproval
        '
        Me.chkMultiApproval.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkMultiApproval.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkMultiApproval, "chkMultiApproval")
        Me.chkMultiApproval.Name = "chkMultiApproval"
        Me.chkMultiApproval.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkHasPlan
        '
        Me.chkHasPlan.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkHasPlan.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkHasPlan, "chkHasPlan")
        Me.chkHasPlan.Name = "chkHasPlan"
        Me.chkHasPlan.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkHasApplication
        '
        Me.chkHasApplication.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkHasApplication.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHasApplication.Checked = True
        Me.chkHasApplication.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHasApplication.CheckValue = "Y"
        resources.ApplyResources(Me.chkHasApplication, "chkHasApplication")
        Me.chkHasApplication.Name = "chkHasApplication"
        Me.chkHasApplication.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'gpExchange
        '
        Me.gpExchange.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpExchange.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpExchange.Controls.Add(Me.sbEWSOutOutOffice)
        Me.gpExchange.Controls.Add(Me.sbEWSCalendar)
        Me.gpExchange.Controls.Add(Me.sbSendMail)
        Me.gpExchange.Controls.Add(Me.Label7)
        Me.gpExchange.Controls.Add(Me.Label6)
        Me.gpExchange.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.gpExchange, "gpExchange")
        Me.gpExchange.Name = "gpExchange"
        '
        '
        '
        Me.gpExchange.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpExchange.Style.BackColorGradientAngle = 90
        Me.gpExchange.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpExchange.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpExchange.Style.BorderBottomWidth = 1
        Me.gpExchange.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpExchange.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpExchange.Style.BorderLeftWidth = 1
        Me.gpExchange.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpExchange.Style.BorderRightWidth = 1
        Me.gpExchange.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpExchange.Style.BorderTopWidth = 1
        Me.gpExchange.Style.CornerDiameter = 4
        Me.gpExchange.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpExchange.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpExchange.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpExchange.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpExchange.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpExchange.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'sbEWSOutOutOffice
        '
        '
        '
        '
        Me.sbEWSOutOutOffice.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbEWSOutOutOffice, "sbEWSOutOutOffice")
        Me.sbEWSOutOutOffice.Name = "sbEWSOutOutOffice"
        Me.sbEWSOutOutOffice.OffBackColor = System.Drawing.Color.HotPink
        Me.sbEWSOutOutOffice.OnBackColor = System.Drawing.Color.LightGreen
        Me.sbEWSOutOutOffice.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbEWSCalendar
        '
        '
        '
        '
        Me.sbEWSCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbEWSCalendar, "sbEWSCalendar")
        Me.sbEWSCalendar.Name = "sbEWSCalendar"
        Me.sbEWSCalendar.OffBackColor = System.Drawing.Color.HotPink
        Me.sbEWSCalendar.OnBackColor = System.Drawing.Color.LightGreen
        Me.sbEWSCalendar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbSendMail
        '
        '
        '
        '
        Me.sbSendMail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sbSendMail, "sbSendMail")
        Me.sbSendMail.Name = "sbSendMail"
        Me.sbSendMail.OffBackColor = System.Drawing.Color.HotPink
        Me.sbSendMail.OnBackColor = System.Drawing.Color.LightGreen
        Me.sbSendMail.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.sbSendMail.Value = True
        Me.sbSendMail.ValueObject = "Y"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'gpClasses
        '
        Me.gpClasses.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpClasses.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpClasses.Controls.Add(Me.chkClassZEDays)
        Me.gpClasses.Controls.Add(Me.chkClassUserDef)
        Me.gpClasses.Controls.Add(Me.chkClassFlexi)
        Me.gpClasses.Controls.Add(Me.chkClassLeavesub)
        Me.gpClasses.Controls.Add(Me.chkClassSick)
        Me.gpClasses.Controls.Add(Me.chkClassLock)
        Me.gpClasses.Controls.Add(Me.chkClassModify)
        Me.gpClasses.Controls.Add(Me.chkClassOvertimeSub)
        Me.gpClasses.Controls.Add(Me.chkClassOvertimeAdd)
        resources.ApplyResources(Me.gpClasses, "gpClasses")
        Me.gpClasses.Name = "gpClasses"
        Me.DoubleBufferedTableLayoutPanel1.SetRowSpan(Me.gpClasses, 2)
        '
        '
        '
        Me.gpClasses.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpClasses.Style.BackColorGradientAngle = 90
        Me.gpClasses.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpClasses.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpClasses.Style.BorderBottomWidth = 1
        Me.gpClasses.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpClasses.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpClasses.Style.BorderLeftWidth = 1
        Me.gpClasses.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpClasses.Style.BorderRightWidth = 1
        Me.gpClasses.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpClasses.Style.BorderTopWidth = 1
        Me.gpClasses.Style.CornerDiameter = 4
        Me.gpClasses.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpClasses.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpClasses.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpClasses.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpClasses.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpClasses.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'chkClassZEDays
        '
        resources.ApplyResources(Me.chkClassZEDays, "chkClassZEDays")
        Me.chkClassZEDays.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassZEDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassZEDays.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassZEDays.Name = "chkClassZEDays"
        Me.chkClassZEDays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassUserDef
        '
        resources.ApplyResources(Me.chkClassUserDef, "chkClassUserDef")
        Me.chkClassUserDef.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassUserDef.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassUserDef.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassUserDef.Checked = True
        Me.chkClassUserDef.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClassUserDef.CheckValue = "Y"
        Me.chkClassUserDef.Name = "chkClassUserDef"
        Me.chkClassUserDef.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassFlexi
        '
        resources.ApplyResources(Me.chkClassFlexi, "chkClassFlexi")
        Me.chkClassFlexi.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassFlexi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassFlexi.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassFlexi.Name = "chkClassFlexi"
        Me.chkClassFlexi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassLeavesub
        '
        resources.ApplyResources(Me.chkClassLeavesub, "chkClassLeavesub")
        Me.chkClassLeavesub.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassLeavesub.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassLeavesub.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassLeavesub.Name = "chkClassLeavesub"
        Me.chkClassLeavesub.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassSick
        '
        resources.ApplyResources(Me.chkClassSick, "chkClassSick")
        Me.chkClassSick.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassSick.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassSick.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassSick.Name = "chkClassSick"
        Me.chkClassSick.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassLock
        '
        resources.ApplyResources(Me.chkClassLock, "chkClassLock")
        Me.chkClassLock.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassLock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassLock.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassLock.Name = "chkClassLock"
        Me.chkClassLock.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassModify
        '
        resources.ApplyResources(Me.chkClassModify, "chkClassModify")
        Me.chkClassModify.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassModify.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassModify.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassModify.Name = "chkClassModify"
        Me.chkClassModify.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassOvertimeSub
        '
        resources.ApplyResources(Me.chkClassOvertimeSub, "chkClassOvertimeSub")
        Me.chkClassOvertimeSub.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassOvertimeSub.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassOvertimeSub.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassOvertimeSub.Name = "chkClassOvertimeSub"
        Me.chkClassOvertimeSub.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkClassOvertimeAdd
        '
        resources.ApplyResources(Me.chkClassOvertimeAdd, "chkClassOvertimeAdd")
        Me.chkClassOvertimeAdd.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkClassOvertimeAdd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassOvertimeAdd.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkClassOvertimeAdd.Name = "chkClassOvertimeAdd"
        Me.chkClassOvertimeAdd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'gpCalculation
        '
        Me.gpCalculation.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpCalculation.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpCalculation.Controls.Add(Me.tlpLeaveDataModification)
        resources.ApplyResources(Me.gpCalculation, "gpCalculation")
        Me.gpCalculation.Name = "gpCalculation"
        '
        '
        '
        Me.gpCalculation.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpCalculation.Style.BackColorGradientAngle = 90
        Me.gpCalculation.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpCalculation.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCalculation.Style.BorderBottomWidth = 1
        Me.gpCalculation.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpCalculation.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCalculation.Style.BorderLeftWidth = 1
        Me.gpCalculation.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCalculation.Style.BorderRightWidth = 1
        Me.gpCalculation.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCalculation.Style.BorderTopWidth = 1
        Me.gpCalculation.Style.CornerDiameter = 4
        Me.gpCalculation.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpCalculation.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpCalculation.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpCalculation.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpCalculation.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpCalculation.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpLeaveDataModification
        '
        Me.tlpLeaveDataModification.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpLeaveDataModification, "tlpLeaveDataModification")
        Me.tlpLeaveDataModification.Controls.Add(Me.numDaysEachDay, 1, 1)
        Me.tlpLeaveDataModification.Controls.Add(Me.lblDaysEachDay, 2, 1)
        Me.tlpLeaveDataModification.Controls.Add(Me.rbtnEveryDay, 3, 1)
        Me.tlpLeaveDataModification.Controls.Add(Me.rbtnEveryWorkDay, 3, 2)
        Me.tlpLeaveDataModification.Controls.Add(Me.rbtnEveryFreeDay, 3, 3)
        Me.tlpLeaveDataModification.Controls.Add(Me.lblModiSign, 0, 1)
        Me.tlpLeaveDataModification.Name = "tlpLeaveDataModification"
        '
        'numDaysEachDay
        '
        resources.ApplyResources(Me.numDaysEachDay, "numDaysEachDay")
        Me.numDaysEachDay.DecimalPlaces = 1
        Me.numDaysEachDay.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.numDaysEachDay.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numDaysEachDay.Name = "numDaysEachDay"
        '
        'lblDaysEachDay
        '
        resources.ApplyResources(Me.lblDaysEachDay, "lblDaysEachDay")
        '
        '
        '
        Me.lblDaysEachDay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDaysEachDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lblDaysEachDay.Name = "lblDaysEachDay"
        '
        'rbtnEveryDay
        '
        resources.ApplyResources(Me.rbtnEveryDay, "rbtnEveryDay")
        Me.rbtnEveryDay.Checked = True
        Me.rbtnEveryDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.rbtnEveryDay.Name = "rbtnEveryDay"
        Me.rbtnEveryDay.TabStop = True
        Me.rbtnEveryDay.UseVisualStyleBackColor = True
        '
        'rbtnEveryWorkDay
        '
        resources.ApplyResources(Me.rbtnEveryWorkDay, "rbtnEveryWorkDay")
        Me.rbtnEveryWorkDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.rbtnEveryWorkDay.Name = "rbtnEveryWorkDay"
        Me.rbtnEveryWorkDay.UseVisualStyleBackColor = True
        '
        'rbtnEveryFreeDay
        '
        resources.ApplyResources(Me.rbtnEveryFreeDay, "rbtnEveryFreeDay")
        Me.rbtnEveryFreeDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.rbtnEveryFreeDay.Name = "rbtnEveryFreeDay"
        Me.rbtnEveryFreeDay.UseVisualStyleBackColor = True
        '
        'lblModiSign
        '
        resources.ApplyResources(Me.lblModiSign, "lblModiSign")
        '
        '
        '
        Me.lblModiSign.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblModiSign.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lblModiSign.Name = "lblModiSign"
        '
        'gpRestrict
        '
        Me.gpRestrict.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpRestrict.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpRestrict.Controls.Add(Me.chkRestrict)
        Me.gpRestrict.Controls.Add(Me.chkUnrestrict)
        Me.gpRestrict.Controls.Add(Me.chkUnrestrictALTA)
        resources.ApplyResources(Me.gpRestrict, "gpRestrict")
        Me.gpRestrict.Name = "gpRestrict"
        '
        '
        '
        Me.gpRestrict.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpRestrict.Style.BackColorGradientAngle = 90
        Me.gpRestrict.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpRestrict.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpRestrict.Style.BorderBottomWidth = 1
        Me.gpRestrict.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpRestrict.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpRestrict.Style.BorderLeftWidth = 1
        Me.gpRestrict.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpRestrict.Style.BorderRightWidth = 1
        Me.gpRestrict.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpRestrict.Style.BorderTopWidth = 1
        Me.gpRestrict.Style.CornerDiameter = 4
        Me.gpRestrict.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpRestrict.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpRestrict.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpRestrict.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpRestrict.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpRestrict.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'chkRestrict
        '
        Me.chkRestrict.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkRestrict.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRestrict.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.chkRestrict, "chkRestrict")
        Me.chkRestrict.Name = "chkRestrict"
        Me.chkRestrict.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkUnrestrict
        '
        Me.chkUnrestrict.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkUnrestrict.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUnrestrict.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkUnrestrict.Checked = True
        Me.chkUnrestrict.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnrestrict.CheckValue = "Y"
        resources.ApplyResources(Me.chkUnrestrict, "chkUnrestrict")
        Me.chkUnrestrict.Name = "chkUnrestrict"
        Me.chkUnrestrict.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkUnrestrictALTA
        '
        Me.chkUnrestrictALTA.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkUnrestrictALTA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkUnrestrictALTA, "chkUnrestrictALTA")
        Me.chkUnrestrictALTA.Name = "chkUnrestrictALTA"
        Me.chkUnrestrictALTA.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnSave)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormEntryTypeManagement
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormEntryTypeManagement"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.gpProperties.ResumeLayout(False)
        Me.gpProperties.PerformLayout()
        Me.gpExchange.ResumeLayout(False)
        Me.gpExchange.PerformLayout()
        Me.gpClasses.ResumeLayout(False)
        Me.gpClasses.PerformLayout()
        Me.gpCalculation.ResumeLayout(False)
        Me.tlpLeaveDataModification.ResumeLayout(False)
        Me.tlpLeaveDataModification.PerformLayout()
        CType(Me.numDaysEachDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpRestrict.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblColorPreview As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtAbbreviation As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents chkClassLeavesub As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents colorBackground As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents chkClassUserDef As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents swAbsPresence As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbEWSOutOutOffice As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents gpClasses As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents chkClassModify As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkClassFlexi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkClassOvertimeSub As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkClassOvertimeAdd As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkClassLock As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkClassSick As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents sbEWSCalendar As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents gpCalculation As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpLeaveDataModification As DoubleBufferedTableLayoutPanel
    Friend WithEvents numDaysEachDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDaysEachDay As DevComponents.DotNetBar.LabelX
    Friend WithEvents rbtnEveryDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEveryWorkDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEveryFreeDay As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnEditCustomFields As DevComponents.DotNetBar.ButtonX
    Friend WithEvents gpExchange As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents sbSendMail As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents gpProperties As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents colorText As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents lblBackgroundColor As System.Windows.Forms.Label
    Friend WithEvents lblTextColor As System.Windows.Forms.Label
    Friend WithEvents lblTypeName As System.Windows.Forms.Label
    Friend WithEvents txtTypeName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkMultiApproval As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHasPlan As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHasApplication As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRequireApproval As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboCollisionDetection As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbiOff As DevComponents.Editors.ComboItem
    Friend WithEvents cbiWarning As DevComponents.Editors.ComboItem
    Friend WithEvents cbiCritical As DevComponents.Editors.ComboItem
    Friend WithEvents gpRestrict As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents chkRestrict As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUnrestrict As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUnrestrictALTA As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkTAFullAccess As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblModiSign As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkClassZEDays As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents chkVisibleForAll As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
