<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAvailability
    Inherits DevComponents.DotNetBar.Office2007Form

    'Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAvailability))
        Me.cbtnCurrentProperties = New DevComponents.DotNetBar.ButtonItem
        Me.cbtnCurrentEdit = New DevComponents.DotNetBar.ButtonItem
        Me.cbtnCurrentRemove = New DevComponents.DotNetBar.ButtonItem
        Me.cbtnAllProperties = New DevComponents.DotNetBar.ButtonItem
        Me.cbtnAllEdit = New DevComponents.DotNetBar.ButtonItem
        Me.cbtnAllRemove = New DevComponents.DotNetBar.ButtonItem
        Me.cbtnRemEdit = New DevComponents.DotNetBar.ButtonItem
        Me.btnPrintAway = New DevComponents.DotNetBar.ButtonItem
        Me.btnPrintPresent = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.lstPresent = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colPresentNumber = New System.Windows.Forms.ColumnHeader
        Me.colPresentPersNumber = New System.Windows.Forms.ColumnHeader
        Me.colPresentOrganisationalUnit = New System.Windows.Forms.ColumnHeader
        Me.colPresentEmployeesName = New System.Windows.Forms.ColumnHeader
        Me.colPresence = New System.Windows.Forms.ColumnHeader
        Me.colPresentStart = New System.Windows.Forms.ColumnHeader
        Me.colPresentEnd = New System.Windows.Forms.ColumnHeader
        Me.tiPresent = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnClose = New DevComponents.DotNetBar.ButtonX
        Me.btnPrintAll = New DevComponents.DotNetBar.ButtonX
        Me.btnPrintCurrentPage = New DevComponents.DotNetBar.ButtonX
        Me.chkVacationAndIllnessOnly = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkShowRequestedEntries = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.ContextMenuOvertime = New DevComponents.DotNetBar.ContextMenuBar
        Me.biAway = New DevComponents.DotNetBar.ButtonItem
        Me.biPresent = New DevComponents.DotNetBar.ButtonItem
        Me.biRem = New DevComponents.DotNetBar.ButtonItem
        Me.ctAvailability = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.lstAway = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colNumber = New System.Windows.Forms.ColumnHeader
        Me.colPersNumber = New System.Windows.Forms.ColumnHeader
        Me.colOrganisationalUnit = New System.Windows.Forms.ColumnHeader
        Me.colEmployeesName = New System.Windows.Forms.ColumnHeader
        Me.colAbsence = New System.Windows.Forms.ColumnHeader
        Me.colStartDate = New System.Windows.Forms.ColumnHeader
        Me.colEndDate = New System.Windows.Forms.ColumnHeader
        Me.tiAway = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.tiAvailability = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnToday = New DevComponents.DotNetBar.ButtonX
        Me.dtiFrom = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.lblTo = New DevComponents.DotNetBar.LabelX
        Me.dtiUntil = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.txtOrgUnit = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.btnSelectOrgUnit = New DevComponents.DotNetBar.ButtonX
        Me.chkCalendarView = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TabControlPanel2.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        CType(Me.ContextMenuOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctAvailability, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctAvailability.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.dtiFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiUntil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbtnCurrentProperties
        '
        resources.ApplyResources(Me.cbtnCurrentProperties, "cbtnCurrentProperties")
        Me.cbtnCurrentProperties.Image = CType(resources.GetObject("cbtnCurrentProperties.Image"), System.Drawing.Image)
        Me.cbtnCurrentProperties.Name = "cbtnCurrentProperties"
        '
        'cbtnCurrentEdit
        '
        resources.ApplyResources(Me.cbtnCurrentEdit, "cbtnCurrentEdit")
        Me.cbtnCurrentEdit.Image = CType(resources.GetObject("cbtnCurrentEdit.Image"), System.Drawing.Image)
        Me.cbtnCurrentEdit.Name = "cbtnCurrentEdit"
        '
        'cbtnCurrentRemove
        '
        resources.ApplyResources(Me.cbtnCurrentRemove, "cbtnCurrentRemove")
        Me.cbtnCurrentRemove.Image = CType(resources.GetObject("cbtnCurrentRemove.Image"), System.Drawing.Image)
        Me.cbtnCurrentRemove.Name = "cbtnCurrentRemove"
        '
        'cbtnAllProperties
        '
        resources.ApplyResources(Me.cbtnAllProperties, "cbtnAllProperties")
        Me.cbtnAllProperties.Image = CType(resources.GetObject("cbtnAllProperties.Image"), System.Drawing.Image)
        Me.cbtnAllProperties.Name = "cbtnAllProperties"
        '
        'cbtnAllEdit
        '
        resources.ApplyResources(Me.cbtnAllEdit, "cbtnAllEdit")
        Me.cbtnAllEdit.Image = CType(resources.GetObject("cbtnAllEdit.Image"), System.Drawing.Image)
        Me.cbtnAllEdit.Name = "cbtnAllEdit"
        '
        'cbtnAllRemove
        '
        resources.ApplyResources(Me.cbtnAllRemove, "cbtnAllRemove")
        Me.cbtnAllRemove.Image = CType(resources.GetObject("cbtnAllRemove.Image"), System.Drawing.Image)
        Me.cbtnAllRemove.Name = "cbtnAllRemove"
        '
        'cbtnRemEdit
        '
        resources.ApplyResources(Me.cbtnRemEdit, "cbtnRemEdit")
        Me.cbtnRemEdit.Image = CType(resources.GetObject("cbtnRemEdit.Image"), System.Drawing.Image)
        Me.cbtnRemEdit.Name = "cbtnRemEdit"
        '
        'btnPrintAway
        '
        resources.ApplyResources(Me.btnPrintAway, "btnPrintAway")
        Me.btnPrintAway.Image = CType(resources.GetObject("btnPrintAway.Image"), System.Drawing.Image)
        Me.btnPrintAway.Name = "btnPrintAway"
        '
        'btnPrintPresent
        '
        resources.ApplyResources(Me.btnPrintPresent, "btnPrintPresent")
        Me.btnPrintPresent.Image = CType(resources.GetObject("btnPrintPresent.Image"), System.Drawing.Image)
        Me.btnPrintPresent.Name = "btnPrintPresent"
        '
        'ButtonItem7
        '
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        Me.ButtonItem7.Image = CType(resources.GetObject("ButtonItem7.Image"), System.Drawing.Image)
        Me.ButtonItem7.Name = "ButtonItem7"
        '
        'TabControlPanel2
        '
        resources.ApplyResources(Me.TabControlPanel2, "TabControlPanel2")
        Me.TabControlPanel2.Controls.Add(Me.lstPresent)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabItem = Me.tiPresent
        '
        'lstPresent
        '
        resources.ApplyResources(Me.lstPresent, "lstPresent")
        '
        '
        '
        Me.lstPresent.Border.Class = "ListViewBorder"
        Me.lstPresent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstPresent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPresentNumber, Me.colPresentPersNumber, Me.colPresentOrganisationalUnit, Me.colPresentEmployeesName, Me.colPresence, Me.colPresentStart, Me.colPresentEnd})
        Me.lstPresent.FullRowSelect = True
        Me.lstPresent.Name = "lstPresent"
        Me.lstPresent.UseCompatibleStateImageBehavior = False
        Me.lstPresent.View = System.Windows.Forms.View.Details
        '
        'colPresentNumber
        '
        resources.ApplyResources(Me.colPresentNumber, "colPresentNumber")
        '
        'colPresentPersNumber
        '
        resources.ApplyResources(Me.colPresentPersNumber, "colPresentPersNumber")
        '
        'colPresentOrganisationalUnit
        '
        resources.ApplyResources(Me.colPresentOrganisationalUnit, "colPresentOrganisationalUnit")
        '
        'colPresentEmployeesName
        '
        resources.ApplyResources(Me.colPresentEmployeesName, "colPresentEmployeesName")
        '
        'colPresence
        '
        resources.ApplyResources(Me.colPresence, "colPresence")
        '
        'colPresentStart
        '
        resources.ApplyResources(Me.colPresentStart, "colPresentStart")
        '
        'colPresentEnd
        '
        resources.ApplyResources(Me.colPresentEnd, "colPresentEnd")
        '
        'tiPresent
        '
        Me.tiPresent.AttachedControl = Me.TabControlPanel2
        Me.tiPresent.Name = "tiPresent"
        resources.ApplyResources(Me.tiPresent, "tiPresent")
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.flpButtons, 0, 2)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.ctAvailability, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'flpButtons
        '
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.flpButtons.Controls.Add(Me.btnClose)
        Me.flpButtons.Controls.Add(Me.btnPrintAll)
        Me.flpButtons.Controls.Add(Me.btnPrintCurrentPage)
        Me.flpButtons.Controls.Add(Me.chkVacationAndIllnessOnly)
        Me.flpButtons.Controls.Add(Me.chkShowRequestedEntries)
        Me.flpButtons.Controls.Add(Me.ContextMenuOvertime)
        Me.flpButtons.Name = "flpButtons"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPrintAll
        '
        resources.ApplyResources(Me.btnPrintAll, "btnPrintAll")
        Me.btnPrintAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrintAll.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPrintAll.FocusCuesEnabled = False
        Me.btnPrintAll.Name = "btnPrintAll"
        Me.btnPrintAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPrintCurrentPage
        '
        resources.ApplyResources(Me.btnPrintCurrentPage, "btnPrintCurrentPage")
        Me.btnPrintCurrentPage.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrintCurrentPage.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPrintCurrentPage.FocusCuesEnabled = False
        Me.btnPrintCurrentPage.Name = "btnPrintCurrentPage"
        Me.btnPrintCurrentPage.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkVacationAndIllnessOnly
        '
        resources.ApplyResources(Me.chkVacationAndIllnessOnly, "chkVacationAndIllnessOnly")
        '
        '
        '
        Me.chkVacationAndIllnessOnly.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVacationAndIllnessOnly.FocusCuesEnabled = False
        Me.chkVacationAndIllnessOnly.Name = "chkVacationAndIllnessOnly"
        Me.chkVacationAndIllnessOnly.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkShowRequestedEntries
        '
        resources.ApplyResources(Me.chkShowRequestedEntries, "chkShowRequestedEntries")
        '
        '
        '
        Me.chkShowRequestedEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkShowRequestedEntries.FocusCuesEnabled = False
        Me.chkShowRequestedEntries.Name = "chkShowRequestedEntries"
        Me.chkShowRequestedEntries.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ContextMenuOvertime
        '
        resources.ApplyResources(Me.ContextMenuOvertime, "ContextMenuOvertime")
        Me.ContextMenuOvertime.AntiAlias = True
        Me.ContextMenuOvertime.DockSide = DevComponents.DotNetBar.eDockSide.Document
        Me.ContextMenuOvertime.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.biAway, Me.biPresent, Me.biRem})
        Me.ContextMenuOvertime.Name = "ContextMenuOvertime"
        Me.ContextMenuOvertime.Stretch = True
        Me.ContextMenuOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ContextMenuOvertime.TabStop = False
        '
        'biAway
        '
        resources.ApplyResources(Me.biAway, "biAway")
        Me.biAway.AutoExpandOnClick = True
        Me.biAway.Name = "biAway"
        Me.biAway.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrintAway})
        '
        'biPresent
        '
        resources.ApplyResources(Me.biPresent, "biPresent")
        Me.biPresent.AutoExpandOnClick = True
        Me.biPresent.Name = "biPresent"
        Me.biPresent.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrintPresent})
        '
        'biRem
        '
        resources.ApplyResources(Me.biRem, "biRem")
        Me.biRem.AutoExpandOnClick = True
        Me.biRem.Name = "biRem"
        Me.biRem.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem7})
        '
        'ctAvailability
        '
        resources.ApplyResources(Me.ctAvailability, "ctAvailability")
        Me.ctAvailability.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ctAvailability.CanReorderTabs = True
        Me.ctAvailability.Controls.Add(Me.TabControlPanel1)
        Me.ctAvailability.Controls.Add(Me.TabControlPanel2)
        Me.ctAvailability.Controls.Add(Me.TabControlPanel3)
        Me.ctAvailability.Name = "ctAvailability"
        Me.ctAvailability.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ctAvailability.SelectedTabIndex = 2
        Me.ctAvailability.Style = DevComponents.DotNetBar.eTabStripStyle.Office2010BackstageBlack
        Me.ctAvailability.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.ctAvailability.Tabs.Add(Me.tiAway)
        Me.ctAvailability.Tabs.Add(Me.tiPresent)
        Me.ctAvailability.Tabs.Add(Me.tiAvailability)
        '
        'TabControlPanel1
        '
        resources.ApplyResources(Me.TabControlPanel1, "TabControlPanel1")
        Me.TabControlPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabControlPanel1.Controls.Add(Me.lstAway)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabItem = Me.tiAway
        '
        'lstAway
        '
        resources.ApplyResources(Me.lstAway, "lstAway")
        '
        '
        '
        Me.lstAway.Border.Class = "ListViewBorder"
        Me.lstAway.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstAway.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNumber, Me.colPersNumber, Me.colOrganisationalUnit, Me.colEmployeesName, Me.colAbsence, Me.colStartDate, Me.colEndDate})
        Me.lstAway.FullRowSelect = True
        Me.lstAway.Name = "lstAway"
        Me.lstAway.UseCompatibleStateImageBehavior = False
        Me.lstAway.View = System.Windows.Forms.View.Details
        '
        'colNumber
        '
        resources.ApplyResources(Me.colNumber, "colNumber")
        '
        'colPersNumber
        '
        resources.ApplyResources(Me.colPersNumber, "colPersNumber")
        '
        'colOrganisationalUnit
        '
        resources.ApplyResources(Me.colOrganisationalUnit, "colOrganisationalUnit")
        '
        'colEmployeesName
        '
        resources.ApplyResources(Me.colEmployeesName, "colEmployeesName")
        '
        'colAbsence
        '
        resources.ApplyResources(Me.colAbsence, "colAbsence")
        '
        'colStartDate
        '
        resources.ApplyResources(Me.colStartDate, "colStartDate")
        '
        'colEndDate
        '
        resources.ApplyResources(Me.colEndDate, "colEndDate")
        '
        'tiAway
        '
        Me.tiAway.AttachedControl = Me.TabControlPanel1
        Me.tiAway.Name = "tiAway"
        resources.ApplyResources(Me.tiAway, "tiAway")
        '
        'TabControlPanel3
        '
        resources.ApplyResources(Me.TabControlPanel3, "TabControlPanel3")
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabItem = Me.tiAvailability
        '
        'tiAvailability
        '
        Me.tiAvailability.AttachedControl = Me.TabControlPanel3
        Me.tiAvailability.Name = "tiAvailability"
        resources.ApplyResources(Me.tiAvailability, "tiAvailability")
        Me.tiAvailability.Visible = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.btnToday)
        Me.FlowLayoutPanel1.Controls.Add(Me.dtiFrom)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTo)
        Me.FlowLayoutPanel1.Controls.Add(Me.dtiUntil)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtOrgUnit)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSelectOrgUnit)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkCalendarView)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnToday
        '
        resources.ApplyResources(Me.btnToday, "btnToday")
        Me.btnToday.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToday.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToday.FocusCuesEnabled = False
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        '
        '
        '
        Me.dtiFrom.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonDropDown.Image = CType(resources.GetObject("dtiFrom.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiFrom.ButtonDropDown.Text = resources.GetString("dtiFrom.ButtonDropDown.Text")
        Me.dtiFrom.ButtonDropDown.Visible = True
        '
        '
        '
        Me.dtiFrom.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiFrom.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiFrom.ButtonFreeText.Image = CType(resources.GetObject("dtiFrom.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiFrom.ButtonFreeText.Text = resources.GetString("dtiFrom.ButtonFreeText.Text")
        '
        '
        '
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
        Me.dtiFrom.MonthCalendar.DisplayMonth = New Date(2014, 9, 1, 0, 0, 0, 0)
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
        Me.dtiFrom.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        '
        '
        '
        Me.lblTo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTo.Name = "lblTo"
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
        '
        '
        '
        Me.dtiUntil.ButtonDropDown.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonDropDown.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonDropDown.Image = CType(resources.GetObject("dtiUntil.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiUntil.ButtonDropDown.Text = resources.GetString("dtiUntil.ButtonDropDown.Text")
        Me.dtiUntil.ButtonDropDown.Visible = True
        '
        '
        '
        Me.dtiUntil.ButtonFreeText.DisplayPosition = CType(resources.GetObject("dtiUntil.ButtonFreeText.DisplayPosition"), Integer)
        Me.dtiUntil.ButtonFreeText.Image = CType(resources.GetObject("dtiUntil.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiUntil.ButtonFreeText.Text = resources.GetString("dtiUntil.ButtonFreeText.Text")
        '
        '
        '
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
        Me.dtiUntil.MonthCalendar.DisplayMonth = New Date(2014, 9, 1, 0, 0, 0, 0)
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
        Me.dtiUntil.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtOrgUnit
        '
        resources.ApplyResources(Me.txtOrgUnit, "txtOrgUnit")
        '
        '
        '
        Me.txtOrgUnit.Border.Class = "TextBoxBorder"
        Me.txtOrgUnit.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.txtOrgUnit.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtOrgUnit.ButtonCustom.DisplayPosition"), Integer)
        Me.txtOrgUnit.ButtonCustom.Image = CType(resources.GetObject("txtOrgUnit.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtOrgUnit.ButtonCustom.Text = resources.GetString("txtOrgUnit.ButtonCustom.Text")
        '
        '
        '
        Me.txtOrgUnit.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtOrgUnit.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtOrgUnit.ButtonCustom2.Image = CType(resources.GetObject("txtOrgUnit.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtOrgUnit.ButtonCustom2.Text = resources.GetString("txtOrgUnit.ButtonCustom2.Text")
        Me.txtOrgUnit.Name = "txtOrgUnit"
        '
        'btnSelectOrgUnit
        '
        resources.ApplyResources(Me.btnSelectOrgUnit, "btnSelectOrgUnit")
        Me.btnSelectOrgUnit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelectOrgUnit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelectOrgUnit.FocusCuesEnabled = False
        Me.btnSelectOrgUnit.Name = "btnSelectOrgUnit"
        Me.btnSelectOrgUnit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCalendarView
        '
        resources.ApplyResources(Me.chkCalendarView, "chkCalendarView")
        '
        '
        '
        Me.chkCalendarView.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCalendarView.Name = "chkCalendarView"
        Me.chkCalendarView.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormAvailability
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.Name = "FormAvailability"
        Me.TabControlPanel2.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.flpButtons.ResumeLayout(False)
        CType(Me.ContextMenuOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctAvailability, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctAvailability.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.dtiFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiUntil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents cbtnCurrentProperties As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnCurrentEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnCurrentRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnAllProperties As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnAllEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnAllRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnRemEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrintAll As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkShowRequestedEntries As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ContextMenuOvertime As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents biAway As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrintAway As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biPresent As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrintPresent As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biRem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ctAvailability As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiAvailability As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents lstPresent As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colPresentNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPresentPersNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPresentOrganisationalUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPresentEmployeesName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPresence As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiPresent As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents lstAway As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPersNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOrganisationalUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmployeesName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAbsence As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStartDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEndDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiAway As DevComponents.DotNetBar.TabItem
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnToday As DevComponents.DotNetBar.ButtonX
    Friend WithEvents dtiFrom As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblTo As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtiUntil As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents txtOrgUnit As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnSelectOrgUnit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkCalendarView As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents colPresentStart As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPresentEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPrintCurrentPage As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkVacationAndIllnessOnly As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
