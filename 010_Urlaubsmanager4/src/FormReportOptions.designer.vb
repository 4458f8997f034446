Partial Class FormReportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReportOptions))
        Me.ImageListReports = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.rbtnPlanned = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnCancelled = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnDismissed = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnApproved = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnRequested = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblSelectionUntil = New DevComponents.DotNetBar.LabelX()
        Me.dtiSelectionTo = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtiSelectionFrom = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LinkLblAbsence = New System.Windows.Forms.LinkLabel()
        Me.LinkLblEmployee = New System.Windows.Forms.LinkLabel()
        Me.LinkLblOrgUnit = New System.Windows.Forms.LinkLabel()
        Me.chkStatus = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTimeSpan = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAbsence = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEmployee = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOrgUnit = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblDescription = New DevComponents.DotNetBar.LabelX()
        Me.lblSelectionEntries = New DevComponents.DotNetBar.LabelX()
        Me.tiSelectionSettings = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrint = New DevComponents.DotNetBar.ButtonX()
        Me.btnContinue = New DevComponents.DotNetBar.ButtonX()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.tcReportOptions = New DevComponents.DotNetBar.TabControl()
        Me.tcpReportName = New DevComponents.DotNetBar.TabControlPanel()
        Me.lstReportList = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colImage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colReportName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tiReportName = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpSettings = New DevComponents.DotNetBar.TabControlPanel()
        Me.DoubleBufferedTableLayoutPanel2 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnAddUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnDeleteUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnOpenEmployeeList = New DevComponents.DotNetBar.ButtonX()
        Me.btnSaveEmployeeList = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.lblReportName = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblReportYear = New DevComponents.DotNetBar.LabelX()
        Me.cboReportYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblDeadline = New DevComponents.DotNetBar.LabelX()
        Me.dtiDeadLine = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtiFrom = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblUntil = New DevComponents.DotNetBar.LabelX()
        Me.dtiUntil = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.cboOrgUnits = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnAddEmployees = New DevComponents.DotNetBar.ButtonX()
        Me.lstEmployees = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tiSettings = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1.SuspendLayout()
        CType(Me.dtiSelectionTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiSelectionFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        CType(Me.tcReportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcReportOptions.SuspendLayout()
        Me.tcpReportName.SuspendLayout()
        Me.tcpSettings.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.dtiDeadLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiUntil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageListReports
        '
        Me.ImageListReports.ImageStream = CType(resources.GetObject("ImageListReports.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListReports.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListReports.Images.SetKeyName(0, "Reports 3d.png")
        Me.ImageListReports.Images.SetKeyName(1, "Word.png")
        Me.ImageListReports.Images.SetKeyName(2, "Excel.png")
        '
        'TabControlPanel1
        '
        resources.ApplyResources(Me.TabControlPanel1, "TabControlPanel1")
        Me.TabControlPanel1.Controls.Add(Me.rbtnPlanned)
        Me.TabControlPanel1.Controls.Add(Me.rbtnCancelled)
        Me.TabControlPanel1.Controls.Add(Me.rbtnDismissed)
        Me.TabControlPanel1.Controls.Add(Me.rbtnApproved)
        Me.TabControlPanel1.Controls.Add(Me.rbtnRequested)
        Me.TabControlPanel1.Controls.Add(Me.rbtnAll)
        Me.TabControlPanel1.Controls.Add(Me.lblSelectionUntil)
        Me.TabControlPanel1.Controls.Add(Me.dtiSelectionTo)
        Me.TabControlPanel1.Controls.Add(Me.dtiSelectionFrom)
        Me.TabControlPanel1.Controls.Add(Me.LinkLblAbsence)
        Me.TabControlPanel1.Controls.Add(Me.LinkLblEmployee)
        Me.TabControlPanel1.Controls.Add(Me.LinkLblOrgUnit)
        Me.TabControlPanel1.Controls.Add(Me.chkStatus)
        Me.TabControlPanel1.Controls.Add(Me.chkTimeSpan)
        Me.TabControlPanel1.Controls.Add(Me.chkAbsence)
        Me.TabControlPanel1.Controls.Add(Me.chkEmployee)
        Me.TabControlPanel1.Controls.Add(Me.chkOrgUnit)
        Me.TabControlPanel1.Controls.Add(Me.lblDescription)
        Me.TabControlPanel1.Controls.Add(Me.lblSelectionEntries)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabItem = Me.tiSelectionSettings
        '
        'rbtnPlanned
        '
        resources.ApplyResources(Me.rbtnPlanned, "rbtnPlanned")
        Me.rbtnPlanned.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnPlanned.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnPlanned.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnPlanned.FocusCuesEnabled = False
        Me.rbtnPlanned.Name = "rbtnPlanned"
        Me.rbtnPlanned.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'rbtnCancelled
        '
        resources.ApplyResources(Me.rbtnCancelled, "rbtnCancelled")
        Me.rbtnCancelled.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnCancelled.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnCancelled.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnCancelled.FocusCuesEnabled = False
        Me.rbtnCancelled.Name = "rbtnCancelled"
        Me.rbtnCancelled.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'rbtnDismissed
        '
        resources.ApplyResources(Me.rbtnDismissed, "rbtnDismissed")
        Me.rbtnDismissed.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnDismissed.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnDismissed.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnDismissed.FocusCuesEnabled = False
        Me.rbtnDismissed.Name = "rbtnDismissed"
        Me.rbtnDismissed.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'rbtnApproved
        '
        resources.ApplyResources(Me.rbtnApproved, "rbtnApproved")
        Me.rbtnApproved.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnApproved.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnApproved.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnApproved.FocusCuesEnabled = False
        Me.rbtnApproved.Name = "rbtnApproved"
        Me.rbtnApproved.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'rbtnRequested
        '
        resources.ApplyResources(Me.rbtnRequested, "rbtnRequested")
        Me.rbtnRequested.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnRequested.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnRequested.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnRequested.FocusCuesEnabled = False
        Me.rbtnRequested.Name = "rbtnRequested"
        Me.rbtnRequested.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'rbtnAll
        '
        resources.ApplyResources(Me.rbtnAll, "rbtnAll")
        Me.rbtnAll.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnAll.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnAll.FocusCuesEnabled = False
        Me.rbtnAll.Name = "rbtnAll"
        Me.rbtnAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblSelectionUntil
        '
        resources.ApplyResources(Me.lblSelectionUntil, "lblSelectionUntil")
        Me.lblSelectionUntil.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblSelectionUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSelectionUntil.Name = "lblSelectionUntil"
        '
        'dtiSelectionTo
        '
        resources.ApplyResources(Me.dtiSelectionTo, "dtiSelectionTo")
        '
        '
        '
        Me.dtiSelectionTo.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiSelectionTo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiSelectionTo.ButtonClear.DisplayPosition = CType(resources.GetObject("dtiSelectionTo.ButtonClear.DisplayPosition"), Integer)
        Me.dtiSelectionTo.ButtonClear.Image = CType(resources.GetObject("dtiSelectionTo.ButtonClear.Image"), System.Drawing.Image)
        Me.dtiSelectionTo.ButtonClear.Text = resources.GetString("dtiSelectionTo.ButtonClear.Text")
        '
        '
        '
        Me.dtiSelectionTo.ButtonCustom.DisplayPosition = CType(resources.GetObject("dtiSelectionTo.ButtonCustom.DisplayPosition"), Integer)
        Me.dtiSelectionTo.ButtonCustom.Image = CType(resources.GetObject("dtiSelectionTo.ButtonCustom.Image"), System.Drawing.Image)
        Me.dtiSelectionTo.ButtonCustom.Text = resources.GetString("dtiSelectionTo.ButtonCustom.Text")
        '
        '
        '
        Me.dtiSelectionTo.ButtonCustom2.DisplayPosition = CType(resources.GetObject("dtiSelectionTo.ButtonCustom2.DisplayPosition"), Integer)
        Me.dtiSelectionTo.ButtonCustom2.Image = CType(resources.GetObject("dtiSelectionTo.ButtonCustom2.Image"), System.Drawing.Image)
        Me.dtiSelectionTo.ButtonCustom2.Text = resources.GetString("dtiSelectionTo.ButtonCustom2.Text")
        Me.dtiSelectionTo.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiSelectionTo.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiSelectionTo.ButtonDropDown.Image = CType(resources.GetObject("dtiSelectionTo.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiSelectionTo.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiSelectionTo.ButtonDropDown.Text = resources.GetString("dtiSelectionTo.ButtonDropDown.Text")
        Me.dtiSelectionTo.ButtonDropDown.Visible = True
        Me.dtiSelectionTo.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiSelectionTo.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiSelectionTo.ButtonFreeText.Image = CType(resources.GetObject("dtiSelectionTo.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiSelectionTo.ButtonFreeText.Text = resources.GetString("dtiSelectionTo.ButtonFreeText.Text")
        Me.dtiSelectionTo.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiSelectionTo.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiSelectionTo.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelectionTo.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectionTo.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiSelectionTo.MonthCalendar.Category = resources.GetString("dtiSelectionTo.MonthCalendar.Category")
        Me.dtiSelectionTo.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiSelectionTo.MonthCalendar.CommandParameter = resources.GetObject("dtiSelectionTo.MonthCalendar.CommandParameter")
        '
        '
        '
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiSelectionTo.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectionTo.MonthCalendar.DayNames = CType(resources.GetObject("dtiSelectionTo.MonthCalendar.DayNames"), String())
        Me.dtiSelectionTo.MonthCalendar.Description = resources.GetString("dtiSelectionTo.MonthCalendar.Description")
        Me.dtiSelectionTo.MonthCalendar.DisplayMonth = New Date(2014, 10, 1, 0, 0, 0, 0)
        Me.dtiSelectionTo.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiSelectionTo.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiSelectionTo.MonthCalendar.MarkedDates"), Date())
        Me.dtiSelectionTo.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiSelectionTo.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelectionTo.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiSelectionTo.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelectionTo.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiSelectionTo.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectionTo.MonthCalendar.Tag = resources.GetString("dtiSelectionTo.MonthCalendar.Tag")
        Me.dtiSelectionTo.MonthCalendar.Text = resources.GetString("dtiSelectionTo.MonthCalendar.Text")
        Me.dtiSelectionTo.MonthCalendar.TodayButtonVisible = True
        Me.dtiSelectionTo.MonthCalendar.Tooltip = resources.GetString("dtiSelectionTo.MonthCalendar.Tooltip")
        Me.dtiSelectionTo.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiSelectionTo.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiSelectionTo.Name = "dtiSelectionTo"
        Me.dtiSelectionTo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'dtiSelectionFrom
        '
        resources.ApplyResources(Me.dtiSelectionFrom, "dtiSelectionFrom")
        '
        '
        '
        Me.dtiSelectionFrom.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiSelectionFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiSelectionFrom.ButtonClear.DisplayPosition = CType(resources.GetObject("dtiSelectionFrom.ButtonClear.DisplayPosition"), Integer)
        Me.dtiSelectionFrom.ButtonClear.Image = CType(resources.GetObject("dtiSelectionFrom.ButtonClear.Image"), System.Drawing.Image)
        Me.dtiSelectionFrom.ButtonClear.Text = resources.GetString("dtiSelectionFrom.ButtonClear.Text")
        '
        '
        '
        Me.dtiSelectionFrom.ButtonCustom.DisplayPosition = CType(resources.GetObject("dtiSelectionFrom.ButtonCustom.DisplayPosition"), Integer)
        Me.dtiSelectionFrom.ButtonCustom.Image = CType(resources.GetObject("dtiSelectionFrom.ButtonCustom.Image"), System.Drawing.Image)
        Me.dtiSelectionFrom.ButtonCustom.Text = resources.GetString("dtiSelectionFrom.ButtonCustom.Text")
        '
        '
        '
        Me.dtiSelectionFrom.ButtonCustom2.DisplayPosition = CType(resources.GetObject("dtiSelectionFrom.ButtonCustom2.DisplayPosition"), Integer)
        Me.dtiSelectionFrom.ButtonCustom2.Image = CType(resources.GetObject("dtiSelectionFrom.ButtonCustom2.Image"), System.Drawing.Image)
        Me.dtiSelectionFrom.ButtonCustom2.Text = resources.GetString("dtiSelectionFrom.ButtonCustom2.Text")
        Me.dtiSelectionFrom.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiSelectionFrom.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiSelectionFrom.ButtonDropDown.Image = CType(resources.GetObject("dtiSelectionFrom.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiSelectionFrom.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiSelectionFrom.ButtonDropDown.Text = resources.GetString("dtiSelectionFrom.ButtonDropDown.Text")
        Me.dtiSelectionFrom.ButtonDropDown.Visible = True
        Me.dtiSelectionFrom.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiSelectionFrom.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiSelectionFrom.ButtonFreeText.Image = CType(resources.GetObject("dtiSelectionFrom.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiSelectionFrom.ButtonFreeText.Text = resources.GetString("dtiSelectionFrom.ButtonFreeText.Text")
        Me.dtiSelectionFrom.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiSelectionFrom.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiSelectionFrom.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelectionFrom.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectionFrom.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiSelectionFrom.MonthCalendar.Category = resources.GetString("dtiSelectionFrom.MonthCalendar.Category")
        Me.dtiSelectionFrom.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiSelectionFrom.MonthCalendar.CommandParameter = resources.GetObject("dtiSelectionFrom.MonthCalendar.CommandParameter")
        '
        '
        '
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiSelectionFrom.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectionFrom.MonthCalendar.DayNames = CType(resources.GetObject("dtiSelectionFrom.MonthCalendar.DayNames"), String())
        Me.dtiSelectionFrom.MonthCalendar.Description = resources.GetString("dtiSelectionFrom.MonthCalendar.Description")
        Me.dtiSelectionFrom.MonthCalendar.DisplayMonth = New Date(2014, 10, 1, 0, 0, 0, 0)
        Me.dtiSelectionFrom.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiSelectionFrom.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiSelectionFrom.MonthCalendar.MarkedDates"), Date())
        Me.dtiSelectionFrom.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiSelectionFrom.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelectionFrom.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiSelectionFrom.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelectionFrom.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiSelectionFrom.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectionFrom.MonthCalendar.Tag = resources.GetString("dtiSelectionFrom.MonthCalendar.Tag")
        Me.dtiSelectionFrom.MonthCalendar.Text = resources.GetString("dtiSelectionFrom.MonthCalendar.Text")
        Me.dtiSelectionFrom.MonthCalendar.TodayButtonVisible = True
        Me.dtiSelectionFrom.MonthCalendar.Tooltip = resources.GetString("dtiSelectionFrom.MonthCalendar.Tooltip")
        Me.dtiSelectionFrom.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiSelectionFrom.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiSelectionFrom.Name = "dtiSelectionFrom"
        Me.dtiSelectionFrom.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'LinkLblAbsence
        '
        resources.ApplyResources(Me.LinkLblAbsence, "LinkLblAbsence")
        Me.LinkLblAbsence.BackColor = System.Drawing.Color.Transparent
        Me.LinkLblAbsence.Name = "LinkLblAbsence"
        Me.LinkLblAbsence.TabStop = True
        '
        'LinkLblEmployee
        '
        resources.ApplyResources(Me.LinkLblEmployee, "LinkLblEmployee")
        Me.LinkLblEmployee.BackColor = System.Drawing.Color.Transparent
        Me.LinkLblEmployee.Name = "LinkLblEmployee"
        Me.LinkLblEmployee.TabStop = True
        '
        'LinkLblOrgUnit
        '
        resources.ApplyResources(Me.LinkLblOrgUnit, "LinkLblOrgUnit")
        Me.LinkLblOrgUnit.BackColor = System.Drawing.Color.Transparent
        Me.LinkLblOrgUnit.Name = "LinkLblOrgUnit"
        Me.LinkLblOrgUnit.TabStop = True
        '
        'chkStatus
        '
        resources.ApplyResources(Me.chkStatus, "chkStatus")
        Me.chkStatus.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkStatus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStatus.FocusCuesEnabled = False
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkTimeSpan
        '
        resources.ApplyResources(Me.chkTimeSpan, "chkTimeSpan")
        Me.chkTimeSpan.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkTimeSpan.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTimeSpan.FocusCuesEnabled = False
        Me.chkTimeSpan.Name = "chkTimeSpan"
        Me.chkTimeSpan.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkAbsence
        '
        resources.ApplyResources(Me.chkAbsence, "chkAbsence")
        Me.chkAbsence.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkAbsence.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAbsence.FocusCuesEnabled = False
        Me.chkAbsence.Name = "chkAbsence"
        Me.chkAbsence.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEmployee
        '
        resources.ApplyResources(Me.chkEmployee, "chkEmployee")
        Me.chkEmployee.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkEmployee.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEmployee.FocusCuesEnabled = False
        Me.chkEmployee.Name = "chkEmployee"
        Me.chkEmployee.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkOrgUnit
        '
        resources.ApplyResources(Me.chkOrgUnit, "chkOrgUnit")
        Me.chkOrgUnit.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkOrgUnit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOrgUnit.FocusCuesEnabled = False
        Me.chkOrgUnit.Name = "chkOrgUnit"
        Me.chkOrgUnit.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblDescription.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescription.Name = "lblDescription"
        '
        'lblSelectionEntries
        '
        resources.ApplyResources(Me.lblSelectionEntries, "lblSelectionEntries")
        Me.lblSelectionEntries.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblSelectionEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSelectionEntries.Name = "lblSelectionEntries"
        '
        'tiSelectionSettings
        '
        Me.tiSelectionSettings.AttachedControl = Me.TabControlPanel1
        Me.tiSelectionSettings.Name = "tiSelectionSettings"
        resources.ApplyResources(Me.tiSelectionSettings, "tiSelectionSettings")
        Me.tiSelectionSettings.Visible = False
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.flpButtons, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.tcReportOptions, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'flpButtons
        '
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.flpButtons.Controls.Add(Me.btnClose)
        Me.flpButtons.Controls.Add(Me.btnPrint)
        Me.flpButtons.Controls.Add(Me.btnContinue)
        Me.flpButtons.Controls.Add(Me.pbStatus)
        Me.flpButtons.Name = "flpButtons"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPrint.FocusCuesEnabled = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnContinue
        '
        resources.ApplyResources(Me.btnContinue, "btnContinue")
        Me.btnContinue.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnContinue.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnContinue.FocusCuesEnabled = False
        Me.btnContinue.Image = CType(resources.GetObject("btnContinue.Image"), System.Drawing.Image)
        Me.btnContinue.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'pbStatus
        '
        resources.ApplyResources(Me.pbStatus, "pbStatus")
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'tcReportOptions
        '
        resources.ApplyResources(Me.tcReportOptions, "tcReportOptions")
        Me.tcReportOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.tcReportOptions.CanReorderTabs = True
        Me.tcReportOptions.Controls.Add(Me.tcpSettings)
        Me.tcReportOptions.Controls.Add(Me.tcpReportName)
        Me.tcReportOptions.Controls.Add(Me.TabControlPanel1)
        Me.tcReportOptions.Name = "tcReportOptions"
        Me.tcReportOptions.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tcReportOptions.SelectedTabIndex = 0
        Me.tcReportOptions.Style = DevComponents.DotNetBar.eTabStripStyle.Office2010Dockspace
        Me.tcReportOptions.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tcReportOptions.Tabs.Add(Me.tiReportName)
        Me.tcReportOptions.Tabs.Add(Me.tiSettings)
        Me.tcReportOptions.Tabs.Add(Me.tiSelectionSettings)
        '
        'tcpReportName
        '
        resources.ApplyResources(Me.tcpReportName, "tcpReportName")
        Me.tcpReportName.Controls.Add(Me.lstReportList)
        Me.tcpReportName.Name = "tcpReportName"
        Me.tcpReportName.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpReportName.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpReportName.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpReportName.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpReportName.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpReportName.Style.GradientAngle = 90
        Me.tcpReportName.TabItem = Me.tiReportName
        '
        'lstReportList
        '
        resources.ApplyResources(Me.lstReportList, "lstReportList")
        '
        '
        '
        Me.lstReportList.Border.Class = "ListViewBorder"
        Me.lstReportList.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstReportList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colImage, Me.colReportName})
        Me.lstReportList.FullRowSelect = True
        Me.lstReportList.Name = "lstReportList"
        Me.lstReportList.SmallImageList = Me.ImageListReports
        Me.lstReportList.UseCompatibleStateImageBehavior = False
        Me.lstReportList.View = System.Windows.Forms.View.Details
        '
        'colImage
        '
        resources.ApplyResources(Me.colImage, "colImage")
        '
        'colReportName
        '
        resources.ApplyResources(Me.colReportName, "colReportName")
        '
        'tiReportName
        '
        Me.tiReportName.AttachedControl = Me.tcpReportName
        Me.tiReportName.Name = "tiReportName"
        resources.ApplyResources(Me.tiReportName, "tiReportName")
        '
        'tcpSettings
        '
        resources.ApplyResources(Me.tcpSettings, "tcpSettings")
        Me.tcpSettings.Controls.Add(Me.DoubleBufferedTableLayoutPanel2)
        Me.tcpSettings.Name = "tcpSettings"
        Me.tcpSettings.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpSettings.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpSettings.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpSettings.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpSettings.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpSettings.Style.GradientAngle = 90
        Me.tcpSettings.TabItem = Me.tiSettings
        '
        'DoubleBufferedTableLayoutPanel2
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel2, "DoubleBufferedTableLayoutPanel2")
        Me.DoubleBufferedTableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 3)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 0, 1)
        Me.DoubleBufferedTableLayoutPanel2.Controls.Add(Me.lstEmployees, 0, 2)
        Me.DoubleBufferedTableLayoutPanel2.Name = "DoubleBufferedTableLayoutPanel2"
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.btnAddUser)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnDeleteUser)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnOpenEmployeeList)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnSaveEmployeeList)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'btnAddUser
        '
        resources.ApplyResources(Me.btnAddUser, "btnAddUser")
        Me.btnAddUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddUser.Image = CType(resources.GetObject("btnAddUser.Image"), System.Drawing.Image)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnDeleteUser
        '
        resources.ApplyResources(Me.btnDeleteUser, "btnDeleteUser")
        Me.btnDeleteUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDeleteUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDeleteUser.Image = CType(resources.GetObject("btnDeleteUser.Image"), System.Drawing.Image)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnOpenEmployeeList
        '
        resources.ApplyResources(Me.btnOpenEmployeeList, "btnOpenEmployeeList")
        Me.btnOpenEmployeeList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOpenEmployeeList.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOpenEmployeeList.Image = CType(resources.GetObject("btnOpenEmployeeList.Image"), System.Drawing.Image)
        Me.btnOpenEmployeeList.Name = "btnOpenEmployeeList"
        Me.btnOpenEmployeeList.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnSaveEmployeeList
        '
        resources.ApplyResources(Me.btnSaveEmployeeList, "btnSaveEmployeeList")
        Me.btnSaveEmployeeList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSaveEmployeeList.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSaveEmployeeList.Image = CType(resources.GetObject("btnSaveEmployeeList.Image"), System.Drawing.Image)
        Me.btnSaveEmployeeList.Name = "btnSaveEmployeeList"
        Me.btnSaveEmployeeList.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.lblImage)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblReportName)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'lblImage
        '
        resources.ApplyResources(Me.lblImage, "lblImage")
        Me.lblImage.ImageList = Me.ImageListReports
        Me.lblImage.Name = "lblImage"
        '
        'lblReportName
        '
        resources.ApplyResources(Me.lblReportName, "lblReportName")
        Me.lblReportName.Name = "lblReportName"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.lblReportYear)
        Me.FlowLayoutPanel2.Controls.Add(Me.cboReportYear)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblDeadline)
        Me.FlowLayoutPanel2.Controls.Add(Me.dtiDeadLine)
        Me.FlowLayoutPanel2.Controls.Add(Me.dtiFrom)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblUntil)
        Me.FlowLayoutPanel2.Controls.Add(Me.dtiUntil)
        Me.FlowLayoutPanel2.Controls.Add(Me.cboOrgUnits)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnAddEmployees)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'lblReportYear
        '
        resources.ApplyResources(Me.lblReportYear, "lblReportYear")
        '
        '
        '
        Me.lblReportYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblReportYear.Name = "lblReportYear"
        '
        'cboReportYear
        '
        resources.ApplyResources(Me.cboReportYear, "cboReportYear")
        Me.cboReportYear.DisplayMember = "Text"
        Me.cboReportYear.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboReportYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportYear.FormattingEnabled = True
        Me.cboReportYear.Name = "cboReportYear"
        Me.cboReportYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblDeadline
        '
        resources.ApplyResources(Me.lblDeadline, "lblDeadline")
        '
        '
        '
        Me.lblDeadline.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDeadline.Name = "lblDeadline"
        '
        'dtiDeadLine
        '
        resources.ApplyResources(Me.dtiDeadLine, "dtiDeadLine")
        '
        '
        '
        Me.dtiDeadLine.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiDeadLine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiDeadLine.ButtonClear.DisplayPosition = CType(resources.GetObject("dtiDeadLine.ButtonClear.DisplayPosition"), Integer)
        Me.dtiDeadLine.ButtonClear.Image = CType(resources.GetObject("dtiDeadLine.ButtonClear.Image"), System.Drawing.Image)
        Me.dtiDeadLine.ButtonClear.Text = resources.GetString("dtiDeadLine.ButtonClear.Text")
        '
        '
        '
        Me.dtiDeadLine.ButtonCustom.DisplayPosition = CType(resources.GetObject("dtiDeadLine.ButtonCustom.DisplayPosition"), Integer)
        Me.dtiDeadLine.ButtonCustom.Image = CType(resources.GetObject("dtiDeadLine.ButtonCustom.Image"), System.Drawing.Image)
        Me.dtiDeadLine.ButtonCustom.Text = resources.GetString("dtiDeadLine.ButtonCustom.Text")
        '
        '
        '
        Me.dtiDeadLine.ButtonCustom2.DisplayPosition = CType(resources.GetObject("dtiDeadLine.ButtonCustom2.DisplayPosition"), Integer)
        Me.dtiDeadLine.ButtonCustom2.Image = CType(resources.GetObject("dtiDeadLine.ButtonCustom2.Image"), System.Drawing.Image)
        Me.dtiDeadLine.ButtonCustom2.Text = resources.GetString("dtiDeadLine.ButtonCustom2.Text")
        Me.dtiDeadLine.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiDeadLine.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiDeadLine.ButtonDropDown.Image = CType(resources.GetObject("dtiDeadLine.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiDeadLine.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiDeadLine.ButtonDropDown.Text = resources.GetString("dtiDeadLine.ButtonDropDown.Text")
        Me.dtiDeadLine.ButtonDropDown.Visible = True
        Me.dtiDeadLine.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiDeadLine.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiDeadLine.ButtonFreeText.Image = CType(resources.GetObject("dtiDeadLine.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiDeadLine.ButtonFreeText.Text = resources.GetString("dtiDeadLine.ButtonFreeText.Text")
        Me.dtiDeadLine.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiDeadLine.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiDeadLine.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiDeadLine.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDeadLine.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiDeadLine.MonthCalendar.Category = resources.GetString("dtiDeadLine.MonthCalendar.Category")
        Me.dtiDeadLine.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiDeadLine.MonthCalendar.CommandParameter = resources.GetObject("dtiDeadLine.MonthCalendar.CommandParameter")
        '
        '
        '
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiDeadLine.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDeadLine.MonthCalendar.DayNames = CType(resources.GetObject("dtiDeadLine.MonthCalendar.DayNames"), String())
        Me.dtiDeadLine.MonthCalendar.Description = resources.GetString("dtiDeadLine.MonthCalendar.Description")
        Me.dtiDeadLine.MonthCalendar.DisplayMonth = New Date(2013, 10, 1, 0, 0, 0, 0)
        Me.dtiDeadLine.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiDeadLine.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiDeadLine.MonthCalendar.MarkedDates"), Date())
        Me.dtiDeadLine.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiDeadLine.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiDeadLine.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiDeadLine.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiDeadLine.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiDeadLine.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiDeadLine.MonthCalendar.Tag = resources.GetString("dtiDeadLine.MonthCalendar.Tag")
        Me.dtiDeadLine.MonthCalendar.Text = resources.GetString("dtiDeadLine.MonthCalendar.Text")
        Me.dtiDeadLine.MonthCalendar.TodayButtonVisible = True
        Me.dtiDeadLine.MonthCalendar.Tooltip = resources.GetString("dtiDeadLine.MonthCalendar.Tooltip")
        Me.dtiDeadLine.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiDeadLine.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiDeadLine.Name = "dtiDeadLine"
        Me.dtiDeadLine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'dtiFrom
        '
        resources.ApplyResources(Me.dtiFrom, "dtiFrom")
        '
        '
        '
        Me.dtiFrom.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiFrom.ButtonClear.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonClear.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonClear.Image = CType(resources.GetObject("dtiFrom.ButtonClear.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonClear.Text = resources.GetString("dtiFrom.ButtonClear.Text")
        '
        '
        '
        Me.dtiFrom.ButtonCustom.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonCustom.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonCustom.Image = CType(resources.GetObject("dtiFrom.ButtonCustom.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonCustom.Text = resources.GetString("dtiFrom.ButtonCustom.Text")
        '
        '
        '
        Me.dtiFrom.ButtonCustom2.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonCustom2.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonCustom2.Image = CType(resources.GetObject("dtiFrom.ButtonCustom2.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonCustom2.Text = resources.GetString("dtiFrom.ButtonCustom2.Text")
        Me.dtiFrom.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonDropDown.Image = CType(resources.GetObject("dtiFrom.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiFrom.ButtonDropDown.Text = resources.GetString("dtiFrom.ButtonDropDown.Text")
        Me.dtiFrom.ButtonDropDown.Visible = True
        Me.dtiFrom.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonFreeText.Image = CType(resources.GetObject("dtiFrom.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonFreeText.Text = resources.GetString("dtiFrom.ButtonFreeText.Text")
        Me.dtiFrom.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiFrom.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiFrom.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiFrom.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiFrom.MonthCalendar.Category = resources.GetString("dtiFrom.MonthCalendar.Category")
        Me.dtiFrom.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiFrom.MonthCalendar.CommandParameter = resources.GetObject("dtiFrom.MonthCalendar.CommandParameter")
        '
        '
        '
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.MonthCalendar.DayNames = CType(resources.GetObject("dtiFrom.MonthCalendar.DayNames"), String())
        Me.dtiFrom.MonthCalendar.Description = resources.GetString("dtiFrom.MonthCalendar.Description")
        Me.dtiFrom.MonthCalendar.DisplayMonth = New Date(2013, 10, 1, 0, 0, 0, 0)
        Me.dtiFrom.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiFrom.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiFrom.MonthCalendar.MarkedDates"), Date())
        Me.dtiFrom.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiFrom.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiFrom.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiFrom.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiFrom.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiFrom.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.MonthCalendar.Tag = resources.GetString("dtiFrom.MonthCalendar.Tag")
        Me.dtiFrom.MonthCalendar.Text = resources.GetString("dtiFrom.MonthCalendar.Text")
        Me.dtiFrom.MonthCalendar.TodayButtonVisible = True
        Me.dtiFrom.MonthCalendar.Tooltip = resources.GetString("dtiFrom.MonthCalendar.Tooltip")
        Me.dtiFrom.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiFrom.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiFrom.Name = "dtiFrom"
        Me.dtiFrom.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblUntil
        '
        resources.ApplyResources(Me.lblUntil, "lblUntil")
        '
        '
        '
        Me.lblUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUntil.Name = "lblUntil"
        '
        'dtiUntil
        '
        resources.ApplyResources(Me.dtiUntil, "dtiUntil")
        '
        '
        '
        Me.dtiUntil.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiUntil.ButtonClear.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonClear.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonClear.Image = CType(resources.GetObject("dtiUntil.ButtonClear.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonClear.Text = resources.GetString("dtiUntil.ButtonClear.Text")
        '
        '
        '
        Me.dtiUntil.ButtonCustom.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonCustom.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonCustom.Image = CType(resources.GetObject("dtiUntil.ButtonCustom.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonCustom.Text = resources.GetString("dtiUntil.ButtonCustom.Text")
        '
        '
        '
        Me.dtiUntil.ButtonCustom2.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonCustom2.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonCustom2.Image = CType(resources.GetObject("dtiUntil.ButtonCustom2.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonCustom2.Text = resources.GetString("dtiUntil.ButtonCustom2.Text")
        Me.dtiUntil.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonDropDown.Image = CType(resources.GetObject("dtiUntil.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiUntil.ButtonDropDown.Text = resources.GetString("dtiUntil.ButtonDropDown.Text")
        Me.dtiUntil.ButtonDropDown.Visible = True
        Me.dtiUntil.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonFreeText.Image = CType(resources.GetObject("dtiUntil.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonFreeText.Text = resources.GetString("dtiUntil.ButtonFreeText.Text")
        Me.dtiUntil.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiUntil.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiUntil.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiUntil.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiUntil.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiUntil.MonthCalendar.Category = resources.GetString("dtiUntil.MonthCalendar.Category")
        Me.dtiUntil.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiUntil.MonthCalendar.CommandParameter = resources.GetObject("dtiUntil.MonthCalendar.CommandParameter")
        '
        '
        '
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiUntil.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiUntil.MonthCalendar.DayNames = CType(resources.GetObject("dtiUntil.MonthCalendar.DayNames"), String())
        Me.dtiUntil.MonthCalendar.Description = resources.GetString("dtiUntil.MonthCalendar.Description")
        Me.dtiUntil.MonthCalendar.DisplayMonth = New Date(2013, 10, 1, 0, 0, 0, 0)
        Me.dtiUntil.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiUntil.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiUntil.MonthCalendar.MarkedDates"), Date())
        Me.dtiUntil.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiUntil.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiUntil.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiUntil.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiUntil.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiUntil.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiUntil.MonthCalendar.Tag = resources.GetString("dtiUntil.MonthCalendar.Tag")
        Me.dtiUntil.MonthCalendar.Text = resources.GetString("dtiUntil.MonthCalendar.Text")
        Me.dtiUntil.MonthCalendar.TodayButtonVisible = True
        Me.dtiUntil.MonthCalendar.Tooltip = resources.GetString("dtiUntil.MonthCalendar.Tooltip")
        Me.dtiUntil.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiUntil.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiUntil.Name = "dtiUntil"
        Me.dtiUntil.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cboOrgUnits
        '
        resources.ApplyResources(Me.cboOrgUnits, "cboOrgUnits")
        Me.cboOrgUnits.DisplayMember = "Name"
        Me.cboOrgUnits.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboOrgUnits.FormattingEnabled = True
        Me.cboOrgUnits.Name = "cboOrgUnits"
        Me.cboOrgUnits.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cboOrgUnits.ValueMember = "ID"
        '
        'btnAddEmployees
        '
        resources.ApplyResources(Me.btnAddEmployees, "btnAddEmployees")
        Me.btnAddEmployees.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddEmployees.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddEmployees.Name = "btnAddEmployees"
        Me.btnAddEmployees.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lstEmployees
        '
        resources.ApplyResources(Me.lstEmployees, "lstEmployees")
        '
        '
        '
        Me.lstEmployees.Border.Class = "ListViewBorder"
        Me.lstEmployees.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstEmployees.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colOrgUnit})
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
        'colOrgUnit
        '
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        '
        'tiSettings
        '
        Me.tiSettings.AttachedControl = Me.tcpSettings
        Me.tiSettings.Name = "tiSettings"
        resources.ApplyResources(Me.tiSettings, "tiSettings")
        '
        'FormReportOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.Name = "FormReportOptions"
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel1.PerformLayout()
        CType(Me.dtiSelectionTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiSelectionFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.flpButtons.ResumeLayout(False)
        CType(Me.tcReportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcReportOptions.ResumeLayout(False)
        Me.tcpReportName.ResumeLayout(False)
        Me.tcpSettings.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel2.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        CType(Me.dtiDeadLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiUntil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
