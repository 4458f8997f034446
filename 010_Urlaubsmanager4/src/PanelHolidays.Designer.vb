<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelHolidays
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelHolidays))
		Me.tlpHolidays = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.grpHolidays = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpHolydays = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.pnlYearPicker = New System.Windows.Forms.Panel()
		Me.numPreviewYear = New System.Windows.Forms.NumericUpDown()
		Me.lblPreviewYear = New DevComponents.DotNetBar.LabelX()
		Me.flpHolidayListButtons = New System.Windows.Forms.FlowLayoutPanel()
		Me.btnDateNew = New DevComponents.DotNetBar.ButtonX()
		Me.btnDateEdit = New DevComponents.DotNetBar.ButtonX()
		Me.btnDateDelete = New DevComponents.DotNetBar.ButtonX()
		Me.lstvHolidays = New DevComponents.DotNetBar.Controls.ListViewEx()
		Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColHoliday = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colInheritance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.grpCountriesRegions = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpCountriesRegions = New System.Windows.Forms.TableLayoutPanel()
		Me.flpRegionButtons = New System.Windows.Forms.FlowLayoutPanel()
		Me.btnRegNew = New DevComponents.DotNetBar.ButtonX()
		Me.btnRegEdit = New DevComponents.DotNetBar.ButtonX()
		Me.btnRegDelete = New DevComponents.DotNetBar.ButtonX()
		Me.tvCountriesRegions = New DevComponents.AdvTree.AdvTree()
		Me.Node1 = New DevComponents.AdvTree.Node()
		Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
		Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
		Me.grpAddEditHoliday = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpEditHolidays = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.grpClass = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpHolidayClass = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.rbtnFixedDate = New System.Windows.Forms.RadioButton()
		Me.rbtnCycle = New System.Windows.Forms.RadioButton()
		Me.rbtnEaster = New System.Windows.Forms.RadioButton()
		Me.rbtnRelation = New System.Windows.Forms.RadioButton()
		Me.rbtnComplex = New System.Windows.Forms.RadioButton()
		Me.grpDeductionFromAnnualLeave = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpDeduction = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.rbtnHolidayNoDeduction = New System.Windows.Forms.RadioButton()
		Me.rbtnHalfDay = New System.Windows.Forms.RadioButton()
		Me.rbtnNoHoliday = New System.Windows.Forms.RadioButton()
		Me.grpClassProperties = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpRelation = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.cboRelation = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.sbtnRelationPlusMinus = New DevComponents.DotNetBar.Controls.SwitchButton()
		Me.numRelationDays = New System.Windows.Forms.NumericUpDown()
		Me.lblRelationDays = New DevComponents.DotNetBar.LabelX()
		Me.tlpCycle = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.chkCase2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.cboCase2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.sbtnCase2PlusMinus = New DevComponents.DotNetBar.Controls.SwitchButton()
		Me.numDaysCase2 = New System.Windows.Forms.NumericUpDown()
		Me.lblDaysCase2 = New DevComponents.DotNetBar.LabelX()
		Me.chkCase1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.cboCase1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.sbtnCase1PlusMinus = New DevComponents.DotNetBar.Controls.SwitchButton()
		Me.numDaysCase1 = New System.Windows.Forms.NumericUpDown()
		Me.lblDaysCase1 = New DevComponents.DotNetBar.LabelX()
		Me.dtiCycle = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
		Me.lblOfTheYear = New DevComponents.DotNetBar.LabelX()
		Me.tlpEaster = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.sbtnEasterPlusMinus = New DevComponents.DotNetBar.Controls.SwitchButton()
		Me.numEasterDays = New System.Windows.Forms.NumericUpDown()
		Me.lblEasterDays = New DevComponents.DotNetBar.LabelX()
		Me.lblEasterSunday = New DevComponents.DotNetBar.LabelX()
		Me.tlpComplex = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.rbtnIn = New System.Windows.Forms.RadioButton()
		Me.rbtnAfter = New System.Windows.Forms.RadioButton()
		Me.cboHolidayList = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.rbtnBefore = New System.Windows.Forms.RadioButton()
		Me.cboComplexWeekDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.pnlOffsetDays = New System.Windows.Forms.Panel()
		Me.numComplexOffsetDays = New System.Windows.Forms.NumericUpDown()
		Me.sbtnComplexPlusMinus = New DevComponents.DotNetBar.Controls.SwitchButton()
		Me.lblOffsetDays = New DevComponents.DotNetBar.LabelX()
		Me.tlpComplexXDay = New System.Windows.Forms.TableLayoutPanel()
		Me.lblComplexTH = New System.Windows.Forms.Label()
		Me.numComplexWeek = New System.Windows.Forms.NumericUpDown()
		Me.tlpFixesDate = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.dtiFixesDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
		Me.flpSingleDateButtons = New System.Windows.Forms.FlowLayoutPanel()
		Me.btnImportiCal = New DevComponents.DotNetBar.ButtonX()
		Me.btnCancelHoliday = New DevComponents.DotNetBar.ButtonX()
		Me.btnSaveHoliday = New DevComponents.DotNetBar.ButtonX()
		Me.pnlNameLayouter = New System.Windows.Forms.Panel()
		Me.lblName = New DevComponents.DotNetBar.LabelX()
		Me.txtName = New DevComponents.DotNetBar.Controls.TextBoxX()
		Me.flpHolidaysDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
		Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
		Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
		Me.btnClose = New DevComponents.DotNetBar.ButtonX()
		Me.tlpHolidays.SuspendLayout()
		Me.grpHolidays.SuspendLayout()
		Me.tlpHolydays.SuspendLayout()
		Me.pnlYearPicker.SuspendLayout()
		CType(Me.numPreviewYear, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.flpHolidayListButtons.SuspendLayout()
		Me.grpCountriesRegions.SuspendLayout()
		Me.tlpCountriesRegions.SuspendLayout()
		Me.flpRegionButtons.SuspendLayout()
		CType(Me.tvCountriesRegions, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpAddEditHoliday.SuspendLayout()
		Me.tlpEditHolidays.SuspendLayout()
		Me.grpClass.SuspendLayout()
		Me.tlpHolidayClass.SuspendLayout()
		Me.grpDeductionFromAnnualLeave.SuspendLayout()
		Me.tlpDeduction.SuspendLayout()
		Me.grpClassProperties.SuspendLayout()
		Me.tlpRelation.SuspendLayout()
		CType(Me.numRelationDays, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpCycle.SuspendLayout()
		CType(Me.numDaysCase2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.numDaysCase1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dtiCycle, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpEaster.SuspendLayout()
		CType(Me.numEasterDays, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpComplex.SuspendLayout()
		Me.pnlOffsetDays.SuspendLayout()
		CType(Me.numComplexOffsetDays, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpComplexXDay.SuspendLayout()
		CType(Me.numComplexWeek, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpFixesDate.SuspendLayout()
		CType(Me.dtiFixesDate, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.flpSingleDateButtons.SuspendLayout()
		Me.pnlNameLayouter.SuspendLayout()
		Me.flpHolidaysDefaultButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'tlpHolidays
		'
		Me.tlpHolidays.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpHolidays, "tlpHolidays")
		Me.tlpHolidays.Controls.Add(Me.grpHolidays, 1, 0)
		Me.tlpHolidays.Controls.Add(Me.grpCountriesRegions, 0, 0)
		Me.tlpHolidays.Controls.Add(Me.grpAddEditHoliday, 0, 1)
		Me.tlpHolidays.Controls.Add(Me.flpHolidaysDefaultButtons, 0, 2)
		Me.tlpHolidays.Name = "tlpHolidays"
		'
		'grpHolidays
		'
		Me.grpHolidays.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpHolidays.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpHolidays.Controls.Add(Me.tlpHolydays)
		resources.ApplyResources(Me.grpHolidays, "grpHolidays")
		Me.grpHolidays.Name = "grpHolidays"
		'
		'
		'
		Me.grpHolidays.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpHolidays.Style.BackColorGradientAngle = 90
		Me.grpHolidays.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpHolidays.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpHolidays.Style.BorderBottomWidth = 1
		Me.grpHolidays.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpHolidays.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpHolidays.Style.BorderLeftWidth = 1
		Me.grpHolidays.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpHolidays.Style.BorderRightWidth = 1
		Me.grpHolidays.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpHolidays.Style.BorderTopWidth = 1
		Me.grpHolidays.Style.CornerDiameter = 4
		Me.grpHolidays.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpHolidays.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpHolidays.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpHolidays.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpHolidays.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.grpHolidays.TitleImage = CType(resources.GetObject("grpHolidays.TitleImage"), System.Drawing.Image)
		'
		'tlpHolydays
		'
		Me.tlpHolydays.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpHolydays, "tlpHolydays")
		Me.tlpHolydays.Controls.Add(Me.pnlYearPicker, 1, 1)
		Me.tlpHolydays.Controls.Add(Me.flpHolidayListButtons, 0, 1)
		Me.tlpHolydays.Controls.Add(Me.lstvHolidays, 0, 0)
		Me.tlpHolydays.Name = "tlpHolydays"
		'
		'pnlYearPicker
		'
		resources.ApplyResources(Me.pnlYearPicker, "pnlYearPicker")
		Me.pnlYearPicker.Controls.Add(Me.numPreviewYear)
		Me.pnlYearPicker.Controls.Add(Me.lblPreviewYear)
		Me.pnlYearPicker.Name = "pnlYearPicker"
		'
		'numPreviewYear
		'
		resources.ApplyResources(Me.numPreviewYear, "numPreviewYear")
		Me.numPreviewYear.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
		Me.numPreviewYear.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
		Me.numPreviewYear.Name = "numPreviewYear"
		Me.numPreviewYear.Value = New Decimal(New Integer() {2000, 0, 0, 0})
		'
		'lblPreviewYear
		'
		resources.ApplyResources(Me.lblPreviewYear, "lblPreviewYear")
		'
		'
		'
		Me.lblPreviewYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblPreviewYear.Name = "lblPreviewYear"
		'
		'flpHolidayListButtons
		'
		Me.flpHolidayListButtons.Controls.Add(Me.btnDateNew)
		Me.flpHolidayListButtons.Controls.Add(Me.btnDateEdit)
		Me.flpHolidayListButtons.Controls.Add(Me.btnDateDelete)
		resources.ApplyResources(Me.flpHolidayListButtons, "flpHolidayListButtons")
		Me.flpHolidayListButtons.Name = "flpHolidayListButtons"
		'
		'btnDateNew
		'
		Me.btnDateNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnDateNew.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnDateNew, "btnDateNew")
		Me.btnDateNew.Image = CType(resources.GetObject("btnDateNew.Image"), System.Drawing.Image)
		Me.btnDateNew.Name = "btnDateNew"
		Me.btnDateNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnDateEdit
		'
		Me.btnDateEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnDateEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnDateEdit, "btnDateEdit")
		Me.btnDateEdit.Image = CType(resources.GetObject("btnDateEdit.Image"), System.Drawing.Image)
		Me.btnDateEdit.Name = "btnDateEdit"
		Me.btnDateEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnDateDelete
		'
		Me.btnDateDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnDateDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnDateDelete, "btnDateDelete")
		Me.btnDateDelete.Image = CType(resources.GetObject("btnDateDelete.Image"), System.Drawing.Image)
		Me.btnDateDelete.Name = "btnDateDelete"
		Me.btnDateDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lstvHolidays
		'
		'
		'
		'
		Me.lstvHolidays.Border.Class = "ListViewBorder"
		Me.lstvHolidays.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lstvHolidays.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColClass, Me.ColDate, Me.ColHoliday, Me.colInheritance})
		Me.tlpHolydays.SetColumnSpan(Me.lstvHolidays, 2)
		resources.ApplyResources(Me.lstvHolidays, "lstvHolidays")
		Me.lstvHolidays.FullRowSelect = True
		Me.lstvHolidays.HideSelection = False
		Me.lstvHolidays.Name = "lstvHolidays"
		Me.lstvHolidays.UseCompatibleStateImageBehavior = False
		Me.lstvHolidays.View = System.Windows.Forms.View.Details
		'
		'ColName
		'
		resources.ApplyResources(Me.ColName, "ColName")
		'
		'ColClass
		'
		resources.ApplyResources(Me.ColClass, "ColClass")
		'
		'ColDate
		'
		resources.ApplyResources(Me.ColDate, "ColDate")
		'
		'ColHoliday
		'
		resources.ApplyResources(Me.ColHoliday, "ColHoliday")
		'
		'colInheritance
		'
		resources.ApplyResources(Me.colInheritance, "colInheritance")
		'
		'grpCountriesRegions
		'
		Me.grpCountriesRegions.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpCountriesRegions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpCountriesRegions.Controls.Add(Me.tlpCountriesRegions)
		resources.ApplyResources(Me.grpCountriesRegions, "grpCountriesRegions")
		Me.grpCountriesRegions.Name = "grpCountriesRegions"
		'
		'
		'
		Me.grpCountriesRegions.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpCountriesRegions.Style.BackColorGradientAngle = 90
		Me.grpCountriesRegions.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpCountriesRegions.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpCountriesRegions.Style.BorderBottomWidth = 1
		Me.grpCountriesRegions.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpCountriesRegions.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpCountriesRegions.Style.BorderLeftWidth = 1
		Me.grpCountriesRegions.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpCountriesRegions.Style.BorderRightWidth = 1
		Me.grpCountriesRegions.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpCountriesRegions.Style.BorderTopWidth = 1
		Me.grpCountriesRegions.Style.CornerDiameter = 4
		Me.grpCountriesRegions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpCountriesRegions.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpCountriesRegions.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpCountriesRegions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpCountriesRegions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.grpCountriesRegions.TitleImage = CType(resources.GetObject("grpCountriesRegions.TitleImage"), System.Drawing.Image)
		'
		'tlpCountriesRegions
		'
		resources.ApplyResources(Me.tlpCountriesRegions, "tlpCountriesRegions")
		Me.tlpCountriesRegions.Controls.Add(Me.flpRegionButtons, 0, 1)
		Me.tlpCountriesRegions.Controls.Add(Me.tvCountriesRegions, 0, 0)
		Me.tlpCountriesRegions.Name = "tlpCountriesRegions"
		'
		'flpRegionButtons
		'
		Me.flpRegionButtons.Controls.Add(Me.btnRegNew)
		Me.flpRegionButtons.Controls.Add(Me.btnRegEdit)
		Me.flpRegionButtons.Controls.Add(Me.btnRegDelete)
		resources.ApplyResources(Me.flpRegionButtons, "flpRegionButtons")
		Me.flpRegionButtons.Name = "flpRegionButtons"
		'
		'btnRegNew
		'
		Me.btnRegNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnRegNew.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnRegNew, "btnRegNew")
		Me.btnRegNew.Image = CType(resources.GetObject("btnRegNew.Image"), System.Drawing.Image)
		Me.btnRegNew.Name = "btnRegNew"
		Me.btnRegNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnRegEdit
		'
		Me.btnRegEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnRegEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnRegEdit, "btnRegEdit")
		Me.btnRegEdit.Image = CType(resources.GetObject("btnRegEdit.Image"), System.Drawing.Image)
		Me.btnRegEdit.Name = "btnRegEdit"
		Me.btnRegEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnRegDelete
		'
		Me.btnRegDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnRegDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnRegDelete, "btnRegDelete")
		Me.btnRegDelete.Image = CType(resources.GetObject("btnRegDelete.Image"), System.Drawing.Image)
		Me.btnRegDelete.Name = "btnRegDelete"
		Me.btnRegDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'tvCountriesRegions
		'
		Me.tvCountriesRegions.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
		Me.tvCountriesRegions.AllowDrop = True
		Me.tvCountriesRegions.BackColor = System.Drawing.SystemColors.Window
		'
		'
		'
		Me.tvCountriesRegions.BackgroundStyle.Class = "TreeBorderKey"
		Me.tvCountriesRegions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.tvCountriesRegions, "tvCountriesRegions")
		Me.tvCountriesRegions.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
		Me.tvCountriesRegions.Name = "tvCountriesRegions"
		Me.tvCountriesRegions.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
		Me.tvCountriesRegions.NodesConnector = Me.NodeConnector1
		Me.tvCountriesRegions.NodeStyle = Me.ElementStyle1
		Me.tvCountriesRegions.PathSeparator = ";"
		Me.tvCountriesRegions.Styles.Add(Me.ElementStyle1)
		'
		'Node1
		'
		Me.Node1.Expanded = True
		Me.Node1.Name = "Node1"
		resources.ApplyResources(Me.Node1, "Node1")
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
		'grpAddEditHoliday
		'
		Me.grpAddEditHoliday.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpAddEditHoliday.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.tlpHolidays.SetColumnSpan(Me.grpAddEditHoliday, 2)
		Me.grpAddEditHoliday.Controls.Add(Me.tlpEditHolidays)
		resources.ApplyResources(Me.grpAddEditHoliday, "grpAddEditHoliday")
		Me.grpAddEditHoliday.Name = "grpAddEditHoliday"
		'
		'
		'
		Me.grpAddEditHoliday.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpAddEditHoliday.Style.BackColorGradientAngle = 90
		Me.grpAddEditHoliday.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpAddEditHoliday.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAddEditHoliday.Style.BorderBottomWidth = 1
		Me.grpAddEditHoliday.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpAddEditHoliday.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAddEditHoliday.Style.BorderLeftWidth = 1
		Me.grpAddEditHoliday.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAddEditHoliday.Style.BorderRightWidth = 1
		Me.grpAddEditHoliday.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAddEditHoliday.Style.BorderTopWidth = 1
		Me.grpAddEditHoliday.Style.CornerDiameter = 4
		Me.grpAddEditHoliday.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpAddEditHoliday.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpAddEditHoliday.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpAddEditHoliday.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.grpAddEditHoliday.TitleImage = CType(resources.GetObject("grpAddEditHoliday.TitleImage"), System.Drawing.Image)
		'
		'tlpEditHolidays
		'
		resources.ApplyResources(Me.tlpEditHolidays, "tlpEditHolidays")
		Me.tlpEditHolidays.BackColor = System.Drawing.Color.Transparent
		Me.tlpEditHolidays.Controls.Add(Me.grpClass, 0, 1)
		Me.tlpEditHolidays.Controls.Add(Me.grpDeductionFromAnnualLeave, 0, 2)
		Me.tlpEditHolidays.Controls.Add(Me.grpClassProperties, 1, 1)
		Me.tlpEditHolidays.Controls.Add(Me.flpSingleDateButtons, 0, 3)
		Me.tlpEditHolidays.Controls.Add(Me.pnlNameLayouter, 0, 0)
		Me.tlpEditHolidays.Name = "tlpEditHolidays"
		'
		'grpClass
		'
		resources.ApplyResources(Me.grpClass, "grpClass")
		Me.grpClass.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpClass.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpClass.Controls.Add(Me.tlpHolidayClass)
		Me.grpClass.Name = "grpClass"
		'
		'
		'
		Me.grpClass.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpClass.Style.BackColorGradientAngle = 90
		Me.grpClass.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpClass.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClass.Style.BorderBottomWidth = 1
		Me.grpClass.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpClass.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClass.Style.BorderLeftWidth = 1
		Me.grpClass.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClass.Style.BorderRightWidth = 1
		Me.grpClass.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClass.Style.BorderTopWidth = 1
		Me.grpClass.Style.CornerDiameter = 4
		Me.grpClass.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpClass.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpClass.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpClass.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpClass.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.grpClass.TitleImage = CType(resources.GetObject("grpClass.TitleImage"), System.Drawing.Image)
		'
		'tlpHolidayClass
		'
		resources.ApplyResources(Me.tlpHolidayClass, "tlpHolidayClass")
		Me.tlpHolidayClass.BackColor = System.Drawing.Color.Transparent
		Me.tlpHolidayClass.Controls.Add(Me.rbtnFixedDate, 1, 0)
		Me.tlpHolidayClass.Controls.Add(Me.rbtnCycle, 1, 1)
		Me.tlpHolidayClass.Controls.Add(Me.rbtnEaster, 1, 2)
		Me.tlpHolidayClass.Controls.Add(Me.rbtnRelation, 1, 3)
		Me.tlpHolidayClass.Controls.Add(Me.rbtnComplex, 1, 4)
		Me.tlpHolidayClass.Name = "tlpHolidayClass"
		'
		'rbtnFixedDate
		'
		resources.ApplyResources(Me.rbtnFixedDate, "rbtnFixedDate")
		Me.rbtnFixedDate.Name = "rbtnFixedDate"
		Me.rbtnFixedDate.TabStop = True
		Me.rbtnFixedDate.UseVisualStyleBackColor = True
		'
		'rbtnCycle
		'
		resources.ApplyResources(Me.rbtnCycle, "rbtnCycle")
		Me.rbtnCycle.Name = "rbtnCycle"
		Me.rbtnCycle.TabStop = True
		Me.rbtnCycle.UseVisualStyleBackColor = True
		'
		'rbtnEaster
		'
		resources.ApplyResources(Me.rbtnEaster, "rbtnEaster")
		Me.rbtnEaster.Name = "rbtnEaster"
		Me.rbtnEaster.TabStop = True
		Me.rbtnEaster.UseVisualStyleBackColor = True
		'
		'rbtnRelation
		'
		resources.ApplyResources(Me.rbtnRelation, "rbtnRelation")
		Me.rbtnRelation.Name = "rbtnRelation"
		Me.rbtnRelation.TabStop = True
		Me.rbtnRelation.UseVisualStyleBackColor = True
		'
		'rbtnComplex
		'
		resources.ApplyResources(Me.rbtnComplex, "rbtnComplex")
		Me.rbtnComplex.Name = "rbtnComplex"
		Me.rbtnComplex.TabStop = True
		Me.rbtnComplex.UseVisualStyleBackColor = True
		'
		'grpDeductionFromAnnualLeave
		'
		resources.ApplyResources(Me.grpDeductionFromAnnualLeave, "grpDeductionFromAnnualLeave")
		Me.grpDeductionFromAnnualLeave.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpDeductionFromAnnualLeave.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpDeductionFromAnnualLeave.Controls.Add(Me.tlpDeduction)
		Me.grpDeductionFromAnnualLeave.Name = "grpDeductionFromAnnualLeave"
		'
		'
		'
		Me.grpDeductionFromAnnualLeave.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpDeductionFromAnnualLeave.Style.BackColorGradientAngle = 90
		Me.grpDeductionFromAnnualLeave.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpDeductionFromAnnualLeave.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDeductionFromAnnualLeave.Style.BorderBottomWidth = 1
		Me.grpDeductionFromAnnualLeave.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpDeductionFromAnnualLeave.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDeductionFromAnnualLeave.Style.BorderLeftWidth = 1
		Me.grpDeductionFromAnnualLeave.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDeductionFromAnnualLeave.Style.BorderRightWidth = 1
		Me.grpDeductionFromAnnualLeave.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDeductionFromAnnualLeave.Style.BorderTopWidth = 1
		Me.grpDeductionFromAnnualLeave.Style.CornerDiameter = 4
		Me.grpDeductionFromAnnualLeave.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpDeductionFromAnnualLeave.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpDeductionFromAnnualLeave.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpDeductionFromAnnualLeave.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpDeductionFromAnnualLeave.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.grpDeductionFromAnnualLeave.TitleImage = CType(resources.GetObject("grpDeductionFromAnnualLeave.TitleImage"), System.Drawing.Image)
		'
		'tlpDeduction
		'
		Me.tlpDeduction.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpDeduction, "tlpDeduction")
		Me.tlpDeduction.Controls.Add(Me.rbtnHolidayNoDeduction, 1, 0)
		Me.tlpDeduction.Controls.Add(Me.rbtnHalfDay, 1, 1)
		Me.tlpDeduction.Controls.Add(Me.rbtnNoHoliday, 1, 2)
		Me.tlpDeduction.Name = "tlpDeduction"
		'
		'rbtnHolidayNoDeduction
		'
		resources.ApplyResources(Me.rbtnHolidayNoDeduction, "rbtnHolidayNoDeduction")
		Me.rbtnHolidayNoDeduction.Name = "rbtnHolidayNoDeduction"
		Me.rbtnHolidayNoDeduction.TabStop = True
		Me.rbtnHolidayNoDeduction.UseVisualStyleBackColor = True
		'
		'rbtnHalfDay
		'
		resources.ApplyResources(Me.rbtnHalfDay, "rbtnHalfDay")
		Me.rbtnHalfDay.Name = "rbtnHalfDay"
		Me.rbtnHalfDay.TabStop = True
		Me.rbtnHalfDay.UseVisualStyleBackColor = True
		'
		'rbtnNoHoliday
		'
		resources.ApplyResources(Me.rbtnNoHoliday, "rbtnNoHoliday")
		Me.rbtnNoHoliday.Name = "rbtnNoHoliday"
		Me.rbtnNoHoliday.TabStop = True
		Me.rbtnNoHoliday.UseVisualStyleBackColor = True
		'
		'grpClassProperties
		'
		Me.grpClassProperties.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpClassProperties.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpClassProperties.Controls.Add(Me.tlpRelation)
		Me.grpClassProperties.Controls.Add(Me.tlpCycle)
		Me.grpClassProperties.Controls.Add(Me.tlpEaster)
		Me.grpClassProperties.Controls.Add(Me.tlpComplex)
		Me.grpClassProperties.Controls.Add(Me.tlpFixesDate)
		resources.ApplyResources(Me.grpClassProperties, "grpClassProperties")
		Me.grpClassProperties.Name = "grpClassProperties"
		Me.tlpEditHolidays.SetRowSpan(Me.grpClassProperties, 2)
		'
		'
		'
		Me.grpClassProperties.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpClassProperties.Style.BackColorGradientAngle = 90
		Me.grpClassProperties.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpClassProperties.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClassProperties.Style.BorderBottomWidth = 1
		Me.grpClassProperties.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpClassProperties.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClassProperties.Style.BorderLeftWidth = 1
		Me.grpClassProperties.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClassProperties.Style.BorderRightWidth = 1
		Me.grpClassProperties.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpClassProperties.Style.BorderTopWidth = 1
		Me.grpClassProperties.Style.CornerDiameter = 4
		Me.grpClassProperties.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpClassProperties.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpClassProperties.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpClassProperties.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpClassProperties.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'tlpRelation
		'
		Me.tlpRelation.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpRelation, "tlpRelation")
		Me.tlpRelation.Controls.Add(Me.cboRelation, 0, 0)
		Me.tlpRelation.Controls.Add(Me.sbtnRelationPlusMinus, 0, 1)
		Me.tlpRelation.Controls.Add(Me.numRelationDays, 1, 1)
		Me.tlpRelation.Controls.Add(Me.lblRelationDays, 2, 1)
		Me.tlpRelation.Name = "tlpRelation"
		'
		'cboRelation
		'
		resources.ApplyResources(Me.cboRelation, "cboRelation")
		Me.tlpRelation.SetColumnSpan(Me.cboRelation, 3)
		Me.cboRelation.DisplayMember = "Text"
		Me.cboRelation.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboRelation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboRelation.FormattingEnabled = True
		Me.cboRelation.Name = "cboRelation"
		Me.cboRelation.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'sbtnRelationPlusMinus
		'
		'
		'
		'
		Me.sbtnRelationPlusMinus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.sbtnRelationPlusMinus, "sbtnRelationPlusMinus")
		Me.sbtnRelationPlusMinus.Name = "sbtnRelationPlusMinus"
		Me.sbtnRelationPlusMinus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'numRelationDays
		'
		resources.ApplyResources(Me.numRelationDays, "numRelationDays")
		Me.numRelationDays.Name = "numRelationDays"
		'
		'lblRelationDays
		'
		resources.ApplyResources(Me.lblRelationDays, "lblRelationDays")
		'
		'
		'
		Me.lblRelationDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblRelationDays.Name = "lblRelationDays"
		'
		'tlpCycle
		'
		Me.tlpCycle.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpCycle, "tlpCycle")
		Me.tlpCycle.Controls.Add(Me.chkCase2, 0, 3)
		Me.tlpCycle.Controls.Add(Me.cboCase2, 1, 3)
		Me.tlpCycle.Controls.Add(Me.sbtnCase2PlusMinus, 2, 3)
		Me.tlpCycle.Controls.Add(Me.numDaysCase2, 3, 3)
		Me.tlpCycle.Controls.Add(Me.lblDaysCase2, 4, 3)
		Me.tlpCycle.Controls.Add(Me.chkCase1, 0, 1)
		Me.tlpCycle.Controls.Add(Me.cboCase1, 1, 1)
		Me.tlpCycle.Controls.Add(Me.sbtnCase1PlusMinus, 2, 1)
		Me.tlpCycle.Controls.Add(Me.numDaysCase1, 3, 1)
		Me.tlpCycle.Controls.Add(Me.lblDaysCase1, 4, 1)
		Me.tlpCycle.Controls.Add(Me.dtiCycle, 1, 0)
		Me.tlpCycle.Controls.Add(Me.lblOfTheYear, 2, 0)
		Me.tlpCycle.Name = "tlpCycle"
		'
		'chkCase2
		'
		resources.ApplyResources(Me.chkCase2, "chkCase2")
		'
		'
		'
		Me.chkCase2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkCase2.Name = "chkCase2"
		Me.chkCase2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'cboCase2
		'
		resources.ApplyResources(Me.cboCase2, "cboCase2")
		Me.cboCase2.DisplayMember = "Text"
		Me.cboCase2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboCase2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCase2.FormattingEnabled = True
		Me.cboCase2.Name = "cboCase2"
		Me.cboCase2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'sbtnCase2PlusMinus
		'
		resources.ApplyResources(Me.sbtnCase2PlusMinus, "sbtnCase2PlusMinus")
		'
		'
		'
		Me.sbtnCase2PlusMinus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.sbtnCase2PlusMinus.Name = "sbtnCase2PlusMinus"
		Me.sbtnCase2PlusMinus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'numDaysCase2
		'
		resources.ApplyResources(Me.numDaysCase2, "numDaysCase2")
		Me.numDaysCase2.Name = "numDaysCase2"
		'
		'lblDaysCase2
		'
		resources.ApplyResources(Me.lblDaysCase2, "lblDaysCase2")
		'
		'
		'
		Me.lblDaysCase2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblDaysCase2.Name = "lblDaysCase2"
		'
		'chkCase1
		'
		resources.ApplyResources(Me.chkCase1, "chkCase1")
		'
		'
		'
		Me.chkCase1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkCase1.Name = "chkCase1"
		Me.chkCase1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'cboCase1
		'
		resources.ApplyResources(Me.cboCase1, "cboCase1")
		Me.cboCase1.DisplayMember = "Text"
		Me.cboCase1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboCase1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCase1.FormattingEnabled = True
		Me.cboCase1.Name = "cboCase1"
		Me.cboCase1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'sbtnCase1PlusMinus
		'
		resources.ApplyResources(Me.sbtnCase1PlusMinus, "sbtnCase1PlusMinus")
		'
		'
		'
		Me.sbtnCase1PlusMinus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.sbtnCase1PlusMinus.Name = "sbtnCase1PlusMinus"
		Me.sbtnCase1PlusMinus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'numDaysCase1
		'
		resources.ApplyResources(Me.numDaysCase1, "numDaysCase1")
		Me.numDaysCase1.Name = "numDaysCase1"
		'
		'lblDaysCase1
		'
		resources.ApplyResources(Me.lblDaysCase1, "lblDaysCase1")
		'
		'
		'
		Me.lblDaysCase1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblDaysCase1.Name = "lblDaysCase1"
		'
		'dtiCycle
		'
		resources.ApplyResources(Me.dtiCycle, "dtiCycle")
		'
		'
		'
		Me.dtiCycle.BackgroundStyle.Class = "DateTimeInputBackground"
		Me.dtiCycle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.dtiCycle.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
		Me.dtiCycle.ButtonDropDown.Visible = True
		Me.dtiCycle.IsPopupCalendarOpen = False
		Me.dtiCycle.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiCycle.MonthCalendar.AnnuallyMarkedDates"), Date())
		'
		'
		'
		Me.dtiCycle.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiCycle.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
		Me.dtiCycle.MonthCalendar.ClearButtonVisible = True
		'
		'
		'
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
		Me.dtiCycle.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiCycle.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
		Me.dtiCycle.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
		Me.dtiCycle.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiCycle.MonthCalendar.MarkedDates"), Date())
		Me.dtiCycle.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiCycle.MonthCalendar.MonthlyMarkedDates"), Date())
		'
		'
		'
		Me.dtiCycle.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.dtiCycle.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiCycle.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.dtiCycle.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiCycle.MonthCalendar.TodayButtonVisible = True
		Me.dtiCycle.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiCycle.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
		Me.dtiCycle.Name = "dtiCycle"
		Me.dtiCycle.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblOfTheYear
		'
		resources.ApplyResources(Me.lblOfTheYear, "lblOfTheYear")
		'
		'
		'
		Me.lblOfTheYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblOfTheYear.Name = "lblOfTheYear"
		'
		'tlpEaster
		'
		Me.tlpEaster.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpEaster, "tlpEaster")
		Me.tlpEaster.Controls.Add(Me.sbtnEasterPlusMinus, 0, 1)
		Me.tlpEaster.Controls.Add(Me.numEasterDays, 1, 1)
		Me.tlpEaster.Controls.Add(Me.lblEasterDays, 2, 1)
		Me.tlpEaster.Controls.Add(Me.lblEasterSunday, 0, 0)
		Me.tlpEaster.Name = "tlpEaster"
		'
		'sbtnEasterPlusMinus
		'
		resources.ApplyResources(Me.sbtnEasterPlusMinus, "sbtnEasterPlusMinus")
		'
		'
		'
		Me.sbtnEasterPlusMinus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.sbtnEasterPlusMinus.Name = "sbtnEasterPlusMinus"
		Me.sbtnEasterPlusMinus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'numEasterDays
		'
		resources.ApplyResources(Me.numEasterDays, "numEasterDays")
		Me.numEasterDays.Name = "numEasterDays"
		'
		'lblEasterDays
		'
		resources.ApplyResources(Me.lblEasterDays, "lblEasterDays")
		'
		'
		'
		Me.lblEasterDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblEasterDays.Name = "lblEasterDays"
		'
		'lblEasterSunday
		'
		resources.ApplyResources(Me.lblEasterSunday, "lblEasterSunday")
		'
		'
		'
		Me.lblEasterSunday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.tlpEaster.SetColumnSpan(Me.lblEasterSunday, 2)
		Me.lblEasterSunday.Name = "lblEasterSunday"
		'
		'tlpComplex
		'
		Me.tlpComplex.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpComplex, "tlpComplex")
		Me.tlpComplex.Controls.Add(Me.rbtnIn, 0, 3)
		Me.tlpComplex.Controls.Add(Me.rbtnAfter, 0, 2)
		Me.tlpComplex.Controls.Add(Me.cboHolidayList, 1, 2)
		Me.tlpComplex.Controls.Add(Me.rbtnBefore, 0, 1)
		Me.tlpComplex.Controls.Add(Me.cboComplexWeekDay, 2, 0)
		Me.tlpComplex.Controls.Add(Me.pnlOffsetDays, 1, 5)
		Me.tlpComplex.Controls.Add(Me.tlpComplexXDay, 1, 0)
		Me.tlpComplex.Name = "tlpComplex"
		'
		'rbtnIn
		'
		resources.ApplyResources(Me.rbtnIn, "rbtnIn")
		Me.rbtnIn.Name = "rbtnIn"
		Me.rbtnIn.TabStop = True
		Me.rbtnIn.UseVisualStyleBackColor = True
		'
		'rbtnAfter
		'
		resources.ApplyResources(Me.rbtnAfter, "rbtnAfter")
		Me.rbtnAfter.Name = "rbtnAfter"
		Me.rbtnAfter.TabStop = True
		Me.rbtnAfter.UseVisualStyleBackColor = True
		'
		'cboHolidayList
		'
		resources.ApplyResources(Me.cboHolidayList, "cboHolidayList")
		Me.tlpComplex.SetColumnSpan(Me.cboHolidayList, 2)
		Me.cboHolidayList.DisplayMember = "Text"
		Me.cboHolidayList.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboHolidayList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboHolidayList.FormattingEnabled = True
		Me.cboHolidayList.Name = "cboHolidayList"
		Me.cboHolidayList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'rbtnBefore
		'
		resources.ApplyResources(Me.rbtnBefore, "rbtnBefore")
		Me.rbtnBefore.Name = "rbtnBefore"
		Me.rbtnBefore.TabStop = True
		Me.rbtnBefore.UseVisualStyleBackColor = True
		'
		'cboComplexWeekDay
		'
		resources.ApplyResources(Me.cboComplexWeekDay, "cboComplexWeekDay")
		Me.cboComplexWeekDay.DisplayMember = "Text"
		Me.cboComplexWeekDay.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboComplexWeekDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboComplexWeekDay.FormattingEnabled = True
		Me.cboComplexWeekDay.Name = "cboComplexWeekDay"
		Me.cboComplexWeekDay.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'pnlOffsetDays
		'
		resources.ApplyResources(Me.pnlOffsetDays, "pnlOffsetDays")
		Me.tlpComplex.SetColumnSpan(Me.pnlOffsetDays, 2)
		Me.pnlOffsetDays.Controls.Add(Me.numComplexOffsetDays)
		Me.pnlOffsetDays.Controls.Add(Me.sbtnComplexPlusMinus)
		Me.pnlOffsetDays.Controls.Add(Me.lblOffsetDays)
		Me.pnlOffsetDays.Name = "pnlOffsetDays"
		'
		'numComplexOffsetDays
		'
		resources.ApplyResources(Me.numComplexOffsetDays, "numComplexOffsetDays")
		Me.numComplexOffsetDays.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
		Me.numComplexOffsetDays.Name = "numComplexOffsetDays"
		'
		'sbtnComplexPlusMinus
		'
		resources.ApplyResources(Me.sbtnComplexPlusMinus, "sbtnComplexPlusMinus")
		'
		'
		'
		Me.sbtnComplexPlusMinus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.sbtnComplexPlusMinus.Name = "sbtnComplexPlusMinus"
		Me.sbtnComplexPlusMinus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblOffsetDays
		'
		resources.ApplyResources(Me.lblOffsetDays, "lblOffsetDays")
		'
		'
		'
		Me.lblOffsetDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblOffsetDays.Name = "lblOffsetDays"
		'
		'tlpComplexXDay
		'
		resources.ApplyResources(Me.tlpComplexXDay, "tlpComplexXDay")
		Me.tlpComplexXDay.Controls.Add(Me.lblComplexTH, 1, 0)
		Me.tlpComplexXDay.Controls.Add(Me.numComplexWeek, 0, 0)
		Me.tlpComplexXDay.Name = "tlpComplexXDay"
		'
		'lblComplexTH
		'
		resources.ApplyResources(Me.lblComplexTH, "lblComplexTH")
		Me.lblComplexTH.Name = "lblComplexTH"
		'
		'numComplexWeek
		'
		resources.ApplyResources(Me.numComplexWeek, "numComplexWeek")
		Me.numComplexWeek.Maximum = New Decimal(New Integer() {53, 0, 0, 0})
		Me.numComplexWeek.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numComplexWeek.Name = "numComplexWeek"
		Me.numComplexWeek.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'tlpFixesDate
		'
		Me.tlpFixesDate.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpFixesDate, "tlpFixesDate")
		Me.tlpFixesDate.Controls.Add(Me.dtiFixesDate, 0, 0)
		Me.tlpFixesDate.Name = "tlpFixesDate"
		'
		'dtiFixesDate
		'
		resources.ApplyResources(Me.dtiFixesDate, "dtiFixesDate")
		'
		'
		'
		Me.dtiFixesDate.BackgroundStyle.Class = "DateTimeInputBackground"
		Me.dtiFixesDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.dtiFixesDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
		Me.dtiFixesDate.ButtonDropDown.Visible = True
		Me.dtiFixesDate.IsPopupCalendarOpen = False
		Me.dtiFixesDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiFixesDate.MonthCalendar.AnnuallyMarkedDates"), Date())
		'
		'
		'
		Me.dtiFixesDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiFixesDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
		Me.dtiFixesDate.MonthCalendar.ClearButtonVisible = True
		'
		'
		'
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
		Me.dtiFixesDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiFixesDate.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
		Me.dtiFixesDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
		Me.dtiFixesDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiFixesDate.MonthCalendar.MarkedDates"), Date())
		Me.dtiFixesDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiFixesDate.MonthCalendar.MonthlyMarkedDates"), Date())
		'
		'
		'
		Me.dtiFixesDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.dtiFixesDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiFixesDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.dtiFixesDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiFixesDate.MonthCalendar.TodayButtonVisible = True
		Me.dtiFixesDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiFixesDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
		Me.dtiFixesDate.Name = "dtiFixesDate"
		Me.dtiFixesDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'flpSingleDateButtons
		'
		resources.ApplyResources(Me.flpSingleDateButtons, "flpSingleDateButtons")
		Me.tlpEditHolidays.SetColumnSpan(Me.flpSingleDateButtons, 2)
		Me.flpSingleDateButtons.Controls.Add(Me.btnImportiCal)
		Me.flpSingleDateButtons.Controls.Add(Me.btnCancelHoliday)
		Me.flpSingleDateButtons.Controls.Add(Me.btnSaveHoliday)
		Me.flpSingleDateButtons.Name = "flpSingleDateButtons"
		'
		'btnImportiCal
		'
		Me.btnImportiCal.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnImportiCal.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		resources.ApplyResources(Me.btnImportiCal, "btnImportiCal")
		Me.btnImportiCal.Name = "btnImportiCal"
		Me.btnImportiCal.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnCancelHoliday
		'
		Me.btnCancelHoliday.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnCancelHoliday.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		Me.btnCancelHoliday.Image = CType(resources.GetObject("btnCancelHoliday.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnCancelHoliday, "btnCancelHoliday")
		Me.btnCancelHoliday.Name = "btnCancelHoliday"
		Me.btnCancelHoliday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnSaveHoliday
		'
		Me.btnSaveHoliday.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnSaveHoliday.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		Me.btnSaveHoliday.Image = CType(resources.GetObject("btnSaveHoliday.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnSaveHoliday, "btnSaveHoliday")
		Me.btnSaveHoliday.Name = "btnSaveHoliday"
		Me.btnSaveHoliday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'pnlNameLayouter
		'
		resources.ApplyResources(Me.pnlNameLayouter, "pnlNameLayouter")
		Me.pnlNameLayouter.Controls.Add(Me.lblName)
		Me.pnlNameLayouter.Controls.Add(Me.txtName)
		Me.pnlNameLayouter.Name = "pnlNameLayouter"
		'
		'lblName
		'
		resources.ApplyResources(Me.lblName, "lblName")
		'
		'
		'
		Me.lblName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblName.Name = "lblName"
		'
		'txtName
		'
		resources.ApplyResources(Me.txtName, "txtName")
		'
		'
		'
		Me.txtName.Border.Class = "TextBoxBorder"
		Me.txtName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.txtName.Name = "txtName"
		'
		'flpHolidaysDefaultButtons
		'
		resources.ApplyResources(Me.flpHolidaysDefaultButtons, "flpHolidaysDefaultButtons")
		Me.tlpHolidays.SetColumnSpan(Me.flpHolidaysDefaultButtons, 2)
		Me.flpHolidaysDefaultButtons.Controls.Add(Me.btnPopUpOut)
		Me.flpHolidaysDefaultButtons.Controls.Add(Me.btnPopUpIn)
		Me.flpHolidaysDefaultButtons.Controls.Add(Me.btnClose)
		Me.flpHolidaysDefaultButtons.Name = "flpHolidaysDefaultButtons"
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
		'btnClose
		'
		Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
		Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnClose, "btnClose")
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'PanelHolidays
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Transparent
		Me.Controls.Add(Me.tlpHolidays)
		Me.Name = "PanelHolidays"
		Me.tlpHolidays.ResumeLayout(False)
		Me.tlpHolidays.PerformLayout()
		Me.grpHolidays.ResumeLayout(False)
		Me.tlpHolydays.ResumeLayout(False)
		Me.tlpHolydays.PerformLayout()
		Me.pnlYearPicker.ResumeLayout(False)
		Me.pnlYearPicker.PerformLayout()
		CType(Me.numPreviewYear, System.ComponentModel.ISupportInitialize).EndInit()
		Me.flpHolidayListButtons.ResumeLayout(False)
		Me.grpCountriesRegions.ResumeLayout(False)
		Me.tlpCountriesRegions.ResumeLayout(False)
		Me.flpRegionButtons.ResumeLayout(False)
		CType(Me.tvCountriesRegions, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpAddEditHoliday.ResumeLayout(False)
		Me.grpAddEditHoliday.PerformLayout()
		Me.tlpEditHolidays.ResumeLayout(False)
		Me.tlpEditHolidays.PerformLayout()
		Me.grpClass.ResumeLayout(False)
		Me.grpClass.PerformLayout()
		Me.tlpHolidayClass.ResumeLayout(False)
		Me.tlpHolidayClass.PerformLayout()
		Me.grpDeductionFromAnnualLeave.ResumeLayout(False)
		Me.tlpDeduction.ResumeLayout(False)
		Me.tlpDeduction.PerformLayout()
		Me.grpClassProperties.ResumeLayout(False)
		Me.tlpRelation.ResumeLayout(False)
		CType(Me.numRelationDays, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpCycle.ResumeLayout(False)
		CType(Me.numDaysCase2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.numDaysCase1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dtiCycle, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpEaster.ResumeLayout(False)
		CType(Me.numEasterDays, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpComplex.ResumeLayout(False)
		Me.tlpComplex.PerformLayout()
		Me.pnlOffsetDays.ResumeLayout(False)
		Me.pnlOffsetDays.PerformLayout()
		CType(Me.numComplexOffsetDays, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpComplexXDay.ResumeLayout(False)
		Me.tlpComplexXDay.PerformLayout()
		CType(Me.numComplexWeek, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpFixesDate.ResumeLayout(False)
		CType(Me.dtiFixesDate, System.ComponentModel.ISupportInitialize).EndInit()
		Me.flpSingleDateButtons.ResumeLayout(False)
		Me.pnlNameLayouter.ResumeLayout(False)
		Me.pnlNameLayouter.PerformLayout()
		Me.flpHolidaysDefaultButtons.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents tlpHolidays As DoubleBufferedTableLayoutPanel
	Friend WithEvents tvCountriesRegions As DevComponents.AdvTree.AdvTree
	Friend WithEvents Node1 As DevComponents.AdvTree.Node
	Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
	Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
	Friend WithEvents tlpHolydays As DoubleBufferedTableLayoutPanel
	Friend WithEvents lstvHolidays As DevComponents.DotNetBar.Controls.ListViewEx
	Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColClass As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColDate As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColHoliday As System.Windows.Forms.ColumnHeader
	Friend WithEvents grpClass As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents tlpEditHolidays As DoubleBufferedTableLayoutPanel
	Friend WithEvents lblName As DevComponents.DotNetBar.LabelX
	Friend WithEvents txtName As DevComponents.DotNetBar.Controls.TextBoxX
	Friend WithEvents tlpHolidayClass As DoubleBufferedTableLayoutPanel
	Friend WithEvents rbtnFixedDate As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnCycle As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnEaster As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnRelation As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnComplex As System.Windows.Forms.RadioButton
	Friend WithEvents grpHolidays As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents grpCountriesRegions As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents grpAddEditHoliday As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents grpDeductionFromAnnualLeave As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents tlpDeduction As DoubleBufferedTableLayoutPanel
	Friend WithEvents rbtnHolidayNoDeduction As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnHalfDay As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnNoHoliday As System.Windows.Forms.RadioButton
	Friend WithEvents grpClassProperties As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents flpHolidaysDefaultButtons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
	Friend WithEvents tlpFixesDate As DoubleBufferedTableLayoutPanel
	Friend WithEvents dtiFixesDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
	Friend WithEvents btnSaveHoliday As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnCancelHoliday As DevComponents.DotNetBar.ButtonX
	Friend WithEvents tlpCycle As DoubleBufferedTableLayoutPanel
	Friend WithEvents chkCase1 As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents cboCase1 As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents sbtnCase1PlusMinus As DevComponents.DotNetBar.Controls.SwitchButton
	Friend WithEvents numDaysCase1 As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblDaysCase1 As DevComponents.DotNetBar.LabelX
	Friend WithEvents chkCase2 As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents cboCase2 As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents sbtnCase2PlusMinus As DevComponents.DotNetBar.Controls.SwitchButton
	Friend WithEvents numDaysCase2 As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblDaysCase2 As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblOfTheYear As DevComponents.DotNetBar.LabelX
	Friend WithEvents dtiCycle As DevComponents.Editors.DateTimeAdv.DateTimeInput
	Friend WithEvents tlpEaster As DoubleBufferedTableLayoutPanel
	Friend WithEvents sbtnEasterPlusMinus As DevComponents.DotNetBar.Controls.SwitchButton
	Friend WithEvents numEasterDays As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblEasterDays As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblEasterSunday As DevComponents.DotNetBar.LabelX
	Friend WithEvents tlpRelation As DoubleBufferedTableLayoutPanel
	Friend WithEvents cboRelation As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents sbtnRelationPlusMinus As DevComponents.DotNetBar.Controls.SwitchButton
	Friend WithEvents numRelationDays As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblRelationDays As DevComponents.DotNetBar.LabelX
	Friend WithEvents tlpComplex As DoubleBufferedTableLayoutPanel
	Friend WithEvents rbtnIn As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnAfter As System.Windows.Forms.RadioButton
	Friend WithEvents cboHolidayList As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents sbtnComplexPlusMinus As DevComponents.DotNetBar.Controls.SwitchButton
	Friend WithEvents rbtnBefore As System.Windows.Forms.RadioButton
	Friend WithEvents cboComplexWeekDay As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents tlpComplexXDay As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents lblComplexTH As System.Windows.Forms.Label
	Friend WithEvents tlpCountriesRegions As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents flpRegionButtons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents btnRegNew As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnRegEdit As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnRegDelete As DevComponents.DotNetBar.ButtonX
	Friend WithEvents flpHolidayListButtons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents btnDateNew As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnDateEdit As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnDateDelete As DevComponents.DotNetBar.ButtonX
	Friend WithEvents numComplexOffsetDays As System.Windows.Forms.NumericUpDown
	Friend WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnImportiCal As DevComponents.DotNetBar.ButtonX
	Friend WithEvents flpSingleDateButtons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents pnlNameLayouter As System.Windows.Forms.Panel
	Friend WithEvents numComplexWeek As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblOffsetDays As DevComponents.DotNetBar.LabelX
	Friend WithEvents pnlOffsetDays As System.Windows.Forms.Panel
	Friend WithEvents colInheritance As System.Windows.Forms.ColumnHeader
	Friend WithEvents pnlYearPicker As System.Windows.Forms.Panel
	Friend WithEvents numPreviewYear As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblPreviewYear As DevComponents.DotNetBar.LabelX

End Class
