<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMonthOverViewOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMonthOverViewOptions))
        Me.tlpOptions = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpOvertimeDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrint = New DevComponents.DotNetBar.ButtonX()
        Me.grpOptions = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOptionen = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.tlpCheckBoxes = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.chkPrintLegend = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreApplicationEntries = New System.Windows.Forms.CheckBox()
        Me.chkDisplayOrgUnits = New System.Windows.Forms.CheckBox()
        Me.chkShowHolidays = New System.Windows.Forms.CheckBox()
        Me.chkPrintProjects = New System.Windows.Forms.CheckBox()
        Me.chkPrintSickness = New System.Windows.Forms.CheckBox()
        Me.chkLeaveColumn = New System.Windows.Forms.CheckBox()
        Me.chkRemLeaveColumn = New System.Windows.Forms.CheckBox()
        Me.chkPrintDatebars = New System.Windows.Forms.CheckBox()
        Me.chkSkipUserWithoutData = New System.Windows.Forms.CheckBox()
        Me.chkPrintSubstitutes = New System.Windows.Forms.CheckBox()
        Me.chkPlain = New System.Windows.Forms.CheckBox()
        Me.chkDisplayPersonalNumber = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCellHeight = New System.Windows.Forms.Label()
        Me.numCellHeight = New System.Windows.Forms.NumericUpDown()
        Me.grpUsers = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpEmployeeList = New System.Windows.Forms.TableLayoutPanel()
        Me.lstEmployees = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSurName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colPersonalNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnAddUser = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDeleteUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnOpenEmployeeList = New DevComponents.DotNetBar.ButtonX()
        Me.btnSaveEmployeeList = New DevComponents.DotNetBar.ButtonX()
        Me.tlpHead = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitle = New DevComponents.DotNetBar.LabelX()
        Me.txtTitle = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblView = New DevComponents.DotNetBar.LabelX()
        Me.flpView = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblMonth = New DevComponents.DotNetBar.LabelX()
        Me.cboMonth = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblYear = New DevComponents.DotNetBar.LabelX()
        Me.cboYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMonthsPerPage = New DevComponents.DotNetBar.LabelX()
        Me.numMonths = New System.Windows.Forms.NumericUpDown()
        Me.flpDatebars = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDatebar = New DevComponents.DotNetBar.LabelX()
        Me.cboDatebar = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.flpColors = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblWorkDays = New DevComponents.DotNetBar.LabelX()
        Me.cpWorkDays = New DevComponents.DotNetBar.ColorPickerButton()
        Me.lblFreeDays = New DevComponents.DotNetBar.LabelX()
        Me.cpFreeDays = New DevComponents.DotNetBar.ColorPickerButton()
        Me.tlpOptions.SuspendLayout()
        Me.flpOvertimeDefaultButtons.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.tlpOptionen.SuspendLayout()
        Me.tlpCheckBoxes.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.numCellHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUsers.SuspendLayout()
        Me.tlpEmployeeList.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.tlpHead.SuspendLayout()
        Me.flpView.SuspendLayout()
        CType(Me.numMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpDatebars.SuspendLayout()
        Me.flpColors.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpOptions
        '
        Me.tlpOptions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOptions, "tlpOptions")
        Me.tlpOptions.Controls.Add(Me.flpOvertimeDefaultButtons, 0, 2)
        Me.tlpOptions.Controls.Add(Me.grpOptions, 0, 1)
        Me.tlpOptions.Controls.Add(Me.tlpHead, 0, 0)
        Me.tlpOptions.Name = "tlpOptions"
        '
        'flpOvertimeDefaultButtons
        '
        resources.ApplyResources(Me.flpOvertimeDefaultButtons, "flpOvertimeDefaultButtons")
        Me.tlpOptions.SetColumnSpan(Me.flpOvertimeDefaultButtons, 2)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnPrint)
        Me.flpOvertimeDefaultButtons.Name = "flpOvertimeDefaultButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPrint.FocusCuesEnabled = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpOptions
        '
        Me.grpOptions.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpOptions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.tlpOptions.SetColumnSpan(Me.grpOptions, 2)
        Me.grpOptions.Controls.Add(Me.tlpOptionen)
        resources.ApplyResources(Me.grpOptions, "grpOptions")
        Me.grpOptions.Name = "grpOptions"
        '
        '
        '
        Me.grpOptions.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.grpOptions.Style.BackColorGradientAngle = 90
        Me.grpOptions.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.grpOptions.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOptions.Style.BorderBottomWidth = 1
        Me.grpOptions.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.grpOptions.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOptions.Style.BorderLeftWidth = 1
        Me.grpOptions.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOptions.Style.BorderRightWidth = 1
        Me.grpOptions.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpOptions.Style.BorderTopWidth = 1
        Me.grpOptions.Style.CornerDiameter = 4
        Me.grpOptions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpOptions.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedText
        Me.grpOptions.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpOptions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpOptions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpOptionen
        '
        Me.tlpOptionen.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOptionen, "tlpOptionen")
        Me.tlpOptionen.Controls.Add(Me.tlpCheckBoxes, 0, 0)
        Me.tlpOptionen.Controls.Add(Me.grpUsers, 1, 0)
        Me.tlpOptionen.Name = "tlpOptionen"
        '
        'tlpCheckBoxes
        '
        Me.tlpCheckBoxes.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpCheckBoxes, "tlpCheckBoxes")
        Me.tlpCheckBoxes.Controls.Add(Me.chkPrintLegend, 0, 0)
        Me.tlpCheckBoxes.Controls.Add(Me.chkIgnoreApplicationEntries, 0, 1)
        Me.tlpCheckBoxes.Controls.Add(Me.chkDisplayOrgUnits, 0, 2)
        Me.tlpCheckBoxes.Controls.Add(Me.chkShowHolidays, 0, 3)
        Me.tlpCheckBoxes.Controls.Add(Me.chkPrintProjects, 0, 4)
        Me.tlpCheckBoxes.Controls.Add(Me.chkPrintSickness, 0, 5)
        Me.tlpCheckBoxes.Controls.Add(Me.chkLeaveColumn, 0, 6)
        Me.tlpCheckBoxes.Controls.Add(Me.chkRemLeaveColumn, 0, 7)
        Me.tlpCheckBoxes.Controls.Add(Me.chkPrintDatebars, 0, 8)
        Me.tlpCheckBoxes.Controls.Add(Me.chkSkipUserWithoutData, 0, 9)
        Me.tlpCheckBoxes.Controls.Add(Me.chkPrintSubstitutes, 0, 10)
        Me.tlpCheckBoxes.Controls.Add(Me.chkPlain, 0, 11)
        Me.tlpCheckBoxes.Controls.Add(Me.chkDisplayPersonalNumber, 0, 14)
        Me.tlpCheckBoxes.Controls.Add(Me.Panel1, 0, 15)
        Me.tlpCheckBoxes.Name = "tlpCheckBoxes"
        '
        'chkPrintLegend
        '
        resources.ApplyResources(Me.chkPrintLegend, "chkPrintLegend")
        Me.chkPrintLegend.Checked = True
        Me.chkPrintLegend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintLegend.Name = "chkPrintLegend"
        Me.chkPrintLegend.UseVisualStyleBackColor = True
        '
        'chkIgnoreApplicationEntries
        '
        resources.ApplyResources(Me.chkIgnoreApplicationEntries, "chkIgnoreApplicationEntries")
        Me.chkIgnoreApplicationEntries.Name = "chkIgnoreApplicationEntries"
        Me.chkIgnoreApplicationEntries.UseVisualStyleBackColor = True
        '
        'chkDisplayOrgUnits
        '
        resources.ApplyResources(Me.chkDisplayOrgUnits, "chkDisplayOrgUnits")
        Me.chkDisplayOrgUnits.Name = "chkDisplayOrgUnits"
        Me.chkDisplayOrgUnits.UseVisualStyleBackColor = True
        '
        'chkShowHolidays
        '
        resources.ApplyResources(Me.chkShowHolidays, "chkShowHolidays")
        Me.chkShowHolidays.Name = "chkShowHolidays"
        Me.chkShowHolidays.UseVisualStyleBackColor = True
        '
        'chkPrintProjects
        '
        resources.ApplyResources(Me.chkPrintProjects, "chkPrintProjects")
        Me.chkPrintProjects.Checked = True
        Me.chkPrintProjects.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintProjects.Name = "chkPrintProjects"
        Me.chkPrintProjects.UseVisualStyleBackColor = True
        '
        'chkPrintSickness
        '
        resources.ApplyResources(Me.chkPrintSickness, "chkPrintSickness")
        Me.chkPrintSickness.Checked = True
        Me.chkPrintSickness.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintSickness.Name = "chkPrintSickness"
        Me.chkPrintSickness.UseVisualStyleBackColor = True
        '
        'chkLeaveColumn
        '
        resources.ApplyResources(Me.chkLeaveColumn, "chkLeaveColumn")
        Me.chkLeaveColumn.Checked = True
        Me.chkLeaveColumn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLeaveColumn.Name = "chkLeaveColumn"
        Me.chkLeaveColumn.UseVisualStyleBackColor = True
        '
        'chkRemLeaveColumn
        '
        resources.ApplyResources(Me.chkRemLeaveColumn, "chkRemLeaveColumn")
        Me.chkRemLeaveColumn.Checked = True
        Me.chkRemLeaveColumn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemLeaveColumn.Name = "chkRemLeaveColumn"
        Me.chkRemLeaveColumn.UseVisualStyleBackColor = True
        '
        'chkPrintDatebars
        '
        resources.ApplyResources(Me.chkPrintDatebars, "chkPrintDatebars")
        Me.chkPrintDatebars.Name = "chkPrintDatebars"
        Me.chkPrintDatebars.UseVisualStyleBackColor = True
        '
        'chkSkipUserWithoutData
        '
        resources.ApplyResources(Me.chkSkipUserWithoutData, "chkSkipUserWithoutData")
        Me.chkSkipUserWithoutData.Name = "chkSkipUserWithoutData"
        Me.chkSkipUserWithoutData.UseVisualStyleBackColor = True
        '
        'chkPrintSubstitutes
        '
        resources.ApplyResources(Me.chkPrintSubstitutes, "chkPrintSubstitutes")
        Me.chkPrintSubstitutes.Checked = True
        Me.chkPrintSubstitutes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintSubstitutes.Name = "chkPrintSubstitutes"
        Me.chkPrintSubstitutes.UseVisualStyleBackColor = True
        '
        'chkPlain
        '
        resources.ApplyResources(Me.chkPlain, "chkPlain")
        Me.chkPlain.Name = "chkPlain"
        Me.chkPlain.UseVisualStyleBackColor = True
        '
        'chkDisplayPersonalNumber
        '
        resources.ApplyResources(Me.chkDisplayPersonalNumber, "chkDisplayPersonalNumber")
        Me.chkDisplayPersonalNumber.Checked = True
        Me.chkDisplayPersonalNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisplayPersonalNumber.Name = "chkDisplayPersonalNumber"
        Me.chkDisplayPersonalNumber.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.lblCellHeight)
        Me.Panel1.Controls.Add(Me.numCellHeight)
        Me.Panel1.Name = "Panel1"
        '
        'lblCellHeight
        '
        resources.ApplyResources(Me.lblCellHeight, "lblCellHeight")
        Me.lblCellHeight.Name = "lblCellHeight"
        '
        'numCellHeight
        '
        resources.ApplyResources(Me.numCellHeight, "numCellHeight")
        Me.numCellHeight.Minimum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.numCellHeight.Name = "numCellHeight"
        Me.numCellHeight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'grpUsers
        '
        Me.grpUsers.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUsers.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUsers.Controls.Add(Me.tlpEmployeeList)
        resources.ApplyResources(Me.grpUsers, "grpUsers")
        Me.grpUsers.Name = "grpUsers"
        '
        '
        '
        Me.grpUsers.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.grpUsers.Style.BackColorGradientAngle = 90
        Me.grpUsers.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.grpUsers.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUsers.Style.BorderBottomWidth = 1
        Me.grpUsers.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.grpUsers.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUsers.Style.BorderLeftWidth = 1
        Me.grpUsers.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUsers.Style.BorderRightWidth = 1
        Me.grpUsers.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUsers.Style.BorderTopWidth = 1
        Me.grpUsers.Style.CornerDiameter = 4
        Me.grpUsers.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUsers.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedText
        Me.grpUsers.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpUsers.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpUsers.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpEmployeeList
        '
        resources.ApplyResources(Me.tlpEmployeeList, "tlpEmployeeList")
        Me.tlpEmployeeList.Controls.Add(Me.lstEmployees, 0, 0)
        Me.tlpEmployeeList.Controls.Add(Me.btnAddUser, 0, 1)
        Me.tlpEmployeeList.Controls.Add(Me.FlowLayoutPanel1, 1, 1)
        Me.tlpEmployeeList.Name = "tlpEmployeeList"
        '
        'lstEmployees
        '
        '
        '
        '
        Me.lstEmployees.Border.Class = "ListViewBorder"
        Me.lstEmployees.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstEmployees.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colSurName, Me.colPersonalNumber, Me.colOrgUnit})
        Me.tlpEmployeeList.SetColumnSpan(Me.lstEmployees, 2)
        resources.ApplyResources(Me.lstEmployees, "lstEmployees")
        Me.lstEmployees.FullRowSelect = True
        Me.lstEmployees.HideSelection = False
        Me.lstEmployees.Name = "lstEmployees"
        Me.lstEmployees.UseCompatibleStateImageBehavior = False
        Me.lstEmployees.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'colSurName
        '
        resources.ApplyResources(Me.colSurName, "colSurName")
        '
        'colPersonalNumber
        '
        resources.ApplyResources(Me.colPersonalNumber, "colPersonalNumber")
        '
        'colOrgUnit
        '
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        '
        'btnAddUser
        '
        Me.btnAddUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAddUser, "btnAddUser")
        Me.btnAddUser.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAddUser.FocusCuesEnabled = False
        Me.btnAddUser.Image = CType(resources.GetObject("btnAddUser.Image"), System.Drawing.Image)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDeleteUser)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnOpenEmployeeList)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSaveEmployeeList)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDeleteUser, "btnDeleteUser")
        Me.btnDeleteUser.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnDeleteUser.FocusCuesEnabled = False
        Me.btnDeleteUser.Image = CType(resources.GetObject("btnDeleteUser.Image"), System.Drawing.Image)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOpenEmployeeList
        '
        Me.btnOpenEmployeeList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOpenEmployeeList, "btnOpenEmployeeList")
        Me.btnOpenEmployeeList.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnOpenEmployeeList.FocusCuesEnabled = False
        Me.btnOpenEmployeeList.Image = CType(resources.GetObject("btnOpenEmployeeList.Image"), System.Drawing.Image)
        Me.btnOpenEmployeeList.Name = "btnOpenEmployeeList"
        Me.btnOpenEmployeeList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSaveEmployeeList
        '
        Me.btnSaveEmployeeList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveEmployeeList, "btnSaveEmployeeList")
        Me.btnSaveEmployeeList.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSaveEmployeeList.FocusCuesEnabled = False
        Me.btnSaveEmployeeList.Image = CType(resources.GetObject("btnSaveEmployeeList.Image"), System.Drawing.Image)
        Me.btnSaveEmployeeList.Name = "btnSaveEmployeeList"
        Me.btnSaveEmployeeList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tlpHead
        '
        resources.ApplyResources(Me.tlpHead, "tlpHead")
        Me.tlpOptions.SetColumnSpan(Me.tlpHead, 2)
        Me.tlpHead.Controls.Add(Me.lblTitle, 0, 0)
        Me.tlpHead.Controls.Add(Me.txtTitle, 1, 0)
        Me.tlpHead.Controls.Add(Me.lblView, 0, 1)
        Me.tlpHead.Controls.Add(Me.flpView, 1, 1)
        Me.tlpHead.Controls.Add(Me.flpDatebars, 1, 2)
        Me.tlpHead.Controls.Add(Me.flpColors, 1, 3)
        Me.tlpHead.Name = "tlpHead"
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        '
        '
        '
        Me.lblTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitle.Name = "lblTitle"
        '
        'txtTitle
        '
        resources.ApplyResources(Me.txtTitle, "txtTitle")
        '
        '
        '
        Me.txtTitle.Border.Class = "TextBoxBorder"
        Me.txtTitle.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpHead.SetColumnSpan(Me.txtTitle, 2)
        Me.txtTitle.Name = "txtTitle"
        '
        'lblView
        '
        resources.ApplyResources(Me.lblView, "lblView")
        '
        '
        '
        Me.lblView.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblView.Name = "lblView"
        '
        'flpView
        '
        Me.tlpHead.SetColumnSpan(Me.flpView, 2)
        Me.flpView.Controls.Add(Me.lblMonth)
        Me.flpView.Controls.Add(Me.cboMonth)
        Me.flpView.Controls.Add(Me.lblYear)
        Me.flpView.Controls.Add(Me.cboYear)
        Me.flpView.Controls.Add(Me.lblMonthsPerPage)
        Me.flpView.Controls.Add(Me.numMonths)
        resources.ApplyResources(Me.flpView, "flpView")
        Me.flpView.Name = "flpView"
        '
        'lblMonth
        '
        resources.ApplyResources(Me.lblMonth, "lblMonth")
        '
        '
        '
        Me.lblMonth.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMonth.Name = "lblMonth"
        '
        'cboMonth
        '
        resources.ApplyResources(Me.cboMonth, "cboMonth")
        Me.cboMonth.DisplayMember = "Text"
        Me.cboMonth.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.FormattingEnabled = True
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'lblMonthsPerPage
        '
        resources.ApplyResources(Me.lblMonthsPerPage, "lblMonthsPerPage")
        '
        '
        '
        Me.lblMonthsPerPage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMonthsPerPage.Name = "lblMonthsPerPage"
        '
        'numMonths
        '
        resources.ApplyResources(Me.numMonths, "numMonths")
        Me.numMonths.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numMonths.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMonths.Name = "numMonths"
        Me.numMonths.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'flpDatebars
        '
        resources.ApplyResources(Me.flpDatebars, "flpDatebars")
        Me.tlpHead.SetColumnSpan(Me.flpDatebars, 2)
        Me.flpDatebars.Controls.Add(Me.lblDatebar)
        Me.flpDatebars.Controls.Add(Me.cboDatebar)
        Me.flpDatebars.Name = "flpDatebars"
        '
        'lblDatebar
        '
        resources.ApplyResources(Me.lblDatebar, "lblDatebar")
        '
        '
        '
        Me.lblDatebar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDatebar.Name = "lblDatebar"
        '
        'cboDatebar
        '
        resources.ApplyResources(Me.cboDatebar, "cboDatebar")
        Me.cboDatebar.DisplayMember = "Text"
        Me.cboDatebar.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDatebar.FormattingEnabled = True
        Me.cboDatebar.Name = "cboDatebar"
        Me.cboDatebar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'flpColors
        '
        resources.ApplyResources(Me.flpColors, "flpColors")
        Me.tlpHead.SetColumnSpan(Me.flpColors, 2)
        Me.flpColors.Controls.Add(Me.lblWorkDays)
        Me.flpColors.Controls.Add(Me.cpWorkDays)
        Me.flpColors.Controls.Add(Me.lblFreeDays)
        Me.flpColors.Controls.Add(Me.cpFreeDays)
        Me.flpColors.Name = "flpColors"
        '
        'lblWorkDays
        '
        '
        '
        '
        Me.lblWorkDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWorkDays, "lblWorkDays")
        Me.lblWorkDays.Name = "lblWorkDays"
        '
        'cpWorkDays
        '
        Me.cpWorkDays.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpWorkDays.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cpWorkDays.Image = CType(resources.GetObject("cpWorkDays.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpWorkDays, "cpWorkDays")
        Me.cpWorkDays.Name = "cpWorkDays"
        Me.cpWorkDays.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpWorkDays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblFreeDays
        '
        '
        '
        '
        Me.lblFreeDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblFreeDays, "lblFreeDays")
        Me.lblFreeDays.Name = "lblFreeDays"
        '
        'cpFreeDays
        '
        Me.cpFreeDays.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpFreeDays.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cpFreeDays.Image = CType(resources.GetObject("cpFreeDays.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpFreeDays, "cpFreeDays")
        Me.cpFreeDays.Name = "cpFreeDays"
        Me.cpFreeDays.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpFreeDays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormMonthOverViewOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpOptions)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Name = "FormMonthOverViewOptions"
        Me.tlpOptions.ResumeLayout(False)
        Me.tlpOptions.PerformLayout()
        Me.flpOvertimeDefaultButtons.ResumeLayout(False)
        Me.grpOptions.ResumeLayout(False)
        Me.tlpOptionen.ResumeLayout(False)
        Me.tlpCheckBoxes.ResumeLayout(False)
        Me.tlpCheckBoxes.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.numCellHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUsers.ResumeLayout(False)
        Me.tlpEmployeeList.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.tlpHead.ResumeLayout(False)
        Me.tlpHead.PerformLayout()
        Me.flpView.ResumeLayout(False)
        Me.flpView.PerformLayout()
        CType(Me.numMonths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpDatebars.ResumeLayout(False)
        Me.flpDatebars.PerformLayout()
        Me.flpColors.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpOptions As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents flpOvertimeDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tlpCheckBoxes As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents chkPrintLegend As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreApplicationEntries As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayOrgUnits As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowHolidays As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintProjects As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSickness As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeaveColumn As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemLeaveColumn As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintDatebars As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipUserWithoutData As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSubstitutes As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlain As System.Windows.Forms.CheckBox
    Friend WithEvents grpUsers As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpHead As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtTitle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblView As DevComponents.DotNetBar.LabelX
    Friend WithEvents flpView As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblMonth As DevComponents.DotNetBar.LabelX
    Friend WithEvents cboMonth As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblYear As DevComponents.DotNetBar.LabelX
    Friend WithEvents cboYear As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkDisplayPersonalNumber As System.Windows.Forms.CheckBox
    Friend WithEvents grpOptions As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpOptionen As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents flpDatebars As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDatebar As DevComponents.DotNetBar.LabelX
    Friend WithEvents cboDatebar As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents tlpEmployeeList As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstEmployees As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddUser As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDeleteUser As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOpenEmployeeList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSaveEmployeeList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCellHeight As System.Windows.Forms.Label
    Friend WithEvents numCellHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMonthsPerPage As DevComponents.DotNetBar.LabelX
    Friend WithEvents numMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents cpFreeDays As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents lblFreeDays As DevComponents.DotNetBar.LabelX
    Friend WithEvents flpColors As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblWorkDays As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpWorkDays As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents colPersonalNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSurName As System.Windows.Forms.ColumnHeader
End Class
