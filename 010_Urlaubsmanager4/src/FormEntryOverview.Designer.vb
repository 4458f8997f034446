<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEntryOverview
  Inherits DevComponents.DotNetBar.Office2007Form

  'Form overrides dispose to clean up the component list.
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEntryOverview))
    Me.cbtnCurrentProperties = New DevComponents.DotNetBar.ButtonItem()
    Me.cbtnCurrentEdit = New DevComponents.DotNetBar.ButtonItem()
    Me.cbtnAllProperties = New DevComponents.DotNetBar.ButtonItem()
    Me.cbtnAllEdit = New DevComponents.DotNetBar.ButtonItem()
    Me.cbtnRemEdit = New DevComponents.DotNetBar.ButtonItem()
    Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
    Me.lstEntries = New DevComponents.DotNetBar.Controls.ListViewEx()
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.tiEntries = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.tlpEntryOvervies = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
    Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
    Me.btnClose = New DevComponents.DotNetBar.ButtonX()
    Me.btnPrint = New DevComponents.DotNetBar.ButtonX()
    Me.btnPrintAll = New DevComponents.DotNetBar.ButtonX()
    Me.ContextMenuOvertime = New DevComponents.DotNetBar.ContextMenuBar()
    Me.biCurrent = New DevComponents.DotNetBar.ButtonItem()
    Me.biAll = New DevComponents.DotNetBar.ButtonItem()
    Me.biRem = New DevComponents.DotNetBar.ButtonItem()
    Me.tcEntryOverView = New DevComponents.DotNetBar.TabControl()
    Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
    Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
    Me.grpOvertime = New DevComponents.DotNetBar.Controls.GroupPanel()
    Me.lblAvaliable = New DevComponents.DotNetBar.LabelX()
    Me.lblTaken = New DevComponents.DotNetBar.LabelX()
    Me.lblPrevYear = New DevComponents.DotNetBar.LabelX()
    Me.lblTotal = New DevComponents.DotNetBar.LabelX()
    Me.avaliableText = New DevComponents.DotNetBar.LabelX()
    Me.prevYearText = New DevComponents.DotNetBar.LabelX()
    Me.takenText = New DevComponents.DotNetBar.LabelX()
    Me.madeText = New DevComponents.DotNetBar.LabelX()
    Me.btnEditOvertime = New DevComponents.DotNetBar.ButtonX()
    Me.lstOvertime = New DevComponents.DotNetBar.Controls.ListViewEx()
    Me.colHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colDateTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colCreationDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colEnteredBy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colOvertimeStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.tiOverTime = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.tcpCurrentApplications = New DevComponents.DotNetBar.TabControlPanel()
    Me.lstCurrent = New DevComponents.DotNetBar.Controls.ListViewEx()
    Me.colApplicationFor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colFrom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colUntil = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colWorkdays = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colWeekDays = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.tiCurrentAllpications = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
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
    Me.tiRemainingLeave = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
    Me.lstSubstitutionBy = New DevComponents.DotNetBar.Controls.ListViewEx()
    Me.colApprovedByWhom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colApprovedByOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colApprovedByWhat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colApprovedByStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colApprovedByFrom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colApprovedByUntil = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.tiSubstitutionBy = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
    Me.lstvSubstitutions = New DevComponents.DotNetBar.Controls.ListViewEx()
    Me.colSubstitutionsWhom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colSubstitutionsOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colSubstitutionsWhat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colSubstitutionsStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colSubstitutionsFrom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colSubstitutionsUntil = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.tiSubstitutionFor = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
    Me.lstTotals = New DevComponents.DotNetBar.Controls.ListViewEx()
    Me.colTotalAbsence = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colTotalPlaned = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colTotalRequested = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colTotalApproved = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colTotalType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.tiTotals = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.grpSelection = New DevComponents.DotNetBar.Controls.GroupPanel()
    Me.flpSelection = New System.Windows.Forms.FlowLayoutPanel()
    Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
    Me.lblUntil = New System.Windows.Forms.Label()
    Me.dtpTo = New System.Windows.Forms.DateTimePicker()
    Me.spacer = New Urlaubsmanager4.NomLabel()
    Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
    Me.TabControlPanel2.SuspendLayout()
    Me.tlpEntryOvervies.SuspendLayout()
    Me.flpButtons.SuspendLayout()
    CType(Me.ContextMenuOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tcEntryOverView, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tcEntryOverView.SuspendLayout()
    Me.TabControlPanel5.SuspendLayout()
    Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
    Me.grpOvertime.SuspendLayout()
    Me.tcpCurrentApplications.SuspendLayout()
    Me.TabControlPanel4.SuspendLayout()
    Me.TabControlPanel6.SuspendLayout()
    Me.TabControlPanel1.SuspendLayout()
    Me.TabControlPanel3.SuspendLayout()
    Me.grpSelection.SuspendLayout()
    Me.flpSelection.SuspendLayout()
    Me.SuspendLayout()
    '
    'cbtnCurrentProperties
    '
    Me.cbtnCurrentProperties.Image = CType(resources.GetObject("cbtnCurrentProperties.Image"), System.Drawing.Image)
    Me.cbtnCurrentProperties.Name = "cbtnCurrentProperties"
    resources.ApplyResources(Me.cbtnCurrentProperties, "cbtnCurrentProperties")
    '
    'cbtnCurrentEdit
    '
    Me.cbtnCurrentEdit.Image = CType(resources.GetObject("cbtnCurrentEdit.Image"), System.Drawing.Image)
    Me.cbtnCurrentEdit.Name = "cbtnCurrentEdit"
    resources.ApplyResources(Me.cbtnCurrentEdit, "cbtnCurrentEdit")
    '
    'cbtnAllProperties
    '
    Me.cbtnAllProperties.Image = CType(resources.GetObject("cbtnAllProperties.Image"), System.Drawing.Image)
    Me.cbtnAllProperties.Name = "cbtnAllProperties"
    resources.ApplyResources(Me.cbtnAllProperties, "cbtnAllProperties")
    '
    'cbtnAllEdit
    '
    Me.cbtnAllEdit.Image = CType(resources.GetObject("cbtnAllEdit.Image"), System.Drawing.Image)
    Me.cbtnAllEdit.Name = "cbtnAllEdit"
    resources.ApplyResources(Me.cbtnAllEdit, "cbtnAllEdit")
    '
    'cbtnRemEdit
    '
    Me.cbtnRemEdit.Image = CType(resources.GetObject("cbtnRemEdit.Image"), System.Drawing.Image)
    Me.cbtnRemEdit.Name = "cbtnRemEdit"
    resources.ApplyResources(Me.cbtnRemEdit, "cbtnRemEdit")
    '
    'TabControlPanel2
    '
    Me.TabControlPanel2.Controls.Add(Me.lstEntries)
    resources.ApplyResources(Me.TabControlPanel2, "TabControlPanel2")
    Me.TabControlPanel2.Name = "TabControlPanel2"
    Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel2.Style.GradientAngle = 90
    Me.TabControlPanel2.TabItem = Me.tiEntries
    '
    'lstEntries
    '
    '
    '
    '
    Me.lstEntries.Border.Class = "ListViewBorder"
    Me.lstEntries.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lstEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
    resources.ApplyResources(Me.lstEntries, "lstEntries")
    Me.lstEntries.FullRowSelect = True
    Me.lstEntries.Name = "lstEntries"
    Me.lstEntries.UseCompatibleStateImageBehavior = False
    Me.lstEntries.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Tag = "TEXT"
    resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
    '
    'ColumnHeader2
    '
    Me.ColumnHeader2.Tag = "TEXT"
    resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
    '
    'ColumnHeader3
    '
    Me.ColumnHeader3.Tag = "DATE"
    resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
    '
    'ColumnHeader4
    '
    Me.ColumnHeader4.Tag = "DATE"
    resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
    '
    'ColumnHeader5
    '
    Me.ColumnHeader5.Tag = "DAYHOUR"
    resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
    '
    'ColumnHeader6
    '
    Me.ColumnHeader6.Tag = "NUM"
    resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
    '
    'tiEntries
    '
    Me.tiEntries.AttachedControl = Me.TabControlPanel2
    Me.tiEntries.Image = CType(resources.GetObject("tiEntries.Image"), System.Drawing.Image)
    Me.tiEntries.Name = "tiEntries"
    resources.ApplyResources(Me.tiEntries, "tiEntries")
    '
    'tlpEntryOvervies
    '
    resources.ApplyResources(Me.tlpEntryOvervies, "tlpEntryOvervies")
    Me.tlpEntryOvervies.Controls.Add(Me.flpButtons, 0, 2)
    Me.tlpEntryOvervies.Controls.Add(Me.tcEntryOverView, 0, 1)
    Me.tlpEntryOvervies.Controls.Add(Me.grpSelection, 0, 0)
    Me.tlpEntryOvervies.Name = "tlpEntryOvervies"
    '
    'flpButtons
    '
    Me.flpButtons.Controls.Add(Me.btnClose)
    Me.flpButtons.Controls.Add(Me.btnPrint)
    Me.flpButtons.Controls.Add(Me.btnPrintAll)
    Me.flpButtons.Controls.Add(Me.ContextMenuOvertime)
    resources.ApplyResources(Me.flpButtons, "flpButtons")
    Me.flpButtons.Name = "flpButtons"
    '
    'btnClose
    '
    Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
    Me.btnClose.FocusCuesEnabled = False
    resources.ApplyResources(Me.btnClose, "btnClose")
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'btnPrint
    '
    Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
    Me.btnPrint.FocusCuesEnabled = False
    resources.ApplyResources(Me.btnPrint, "btnPrint")
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'btnPrintAll
    '
    Me.btnPrintAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnPrintAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
    Me.btnPrintAll.FocusCuesEnabled = False
    resources.ApplyResources(Me.btnPrintAll, "btnPrintAll")
    Me.btnPrintAll.Name = "btnPrintAll"
    Me.btnPrintAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'ContextMenuOvertime
    '
    Me.ContextMenuOvertime.AntiAlias = True
    Me.ContextMenuOvertime.DockSide = DevComponents.DotNetBar.eDockSide.Top
    resources.ApplyResources(Me.ContextMenuOvertime, "ContextMenuOvertime")
    Me.ContextMenuOvertime.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.biCurrent, Me.biAll, Me.biRem})
    Me.ContextMenuOvertime.Name = "ContextMenuOvertime"
    Me.ContextMenuOvertime.Stretch = True
    Me.ContextMenuOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.ContextMenuOvertime.TabStop = False
    '
    'biCurrent
    '
    Me.biCurrent.AutoExpandOnClick = True
    Me.biCurrent.Name = "biCurrent"
    Me.biCurrent.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnCurrentProperties, Me.cbtnCurrentEdit})
    resources.ApplyResources(Me.biCurrent, "biCurrent")
    '
    'biAll
    '
    Me.biAll.AutoExpandOnClick = True
    Me.biAll.Name = "biAll"
    Me.biAll.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnAllProperties, Me.cbtnAllEdit})
    resources.ApplyResources(Me.biAll, "biAll")
    '
    'biRem
    '
    Me.biRem.AutoExpandOnClick = True
    Me.biRem.Name = "biRem"
    Me.biRem.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnRemEdit})
    resources.ApplyResources(Me.biRem, "biRem")
    '
    'tcEntryOverView
    '
    Me.tcEntryOverView.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
    Me.tcEntryOverView.CanReorderTabs = True
    Me.tcEntryOverView.Controls.Add(Me.tcpCurrentApplications)
    Me.tcEntryOverView.Controls.Add(Me.TabControlPanel5)
    Me.tcEntryOverView.Controls.Add(Me.TabControlPanel4)
    Me.tcEntryOverView.Controls.Add(Me.TabControlPanel6)
    Me.tcEntryOverView.Controls.Add(Me.TabControlPanel1)
    Me.tcEntryOverView.Controls.Add(Me.TabControlPanel2)
    Me.tcEntryOverView.Controls.Add(Me.TabControlPanel3)
    resources.ApplyResources(Me.tcEntryOverView, "tcEntryOverView")
    Me.tcEntryOverView.Name = "tcEntryOverView"
    Me.tcEntryOverView.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.tcEntryOverView.SelectedTabIndex = 0
    Me.tcEntryOverView.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
    Me.tcEntryOverView.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
    Me.tcEntryOverView.Tabs.Add(Me.tiCurrentAllpications)
    Me.tcEntryOverView.Tabs.Add(Me.tiEntries)
    Me.tcEntryOverView.Tabs.Add(Me.tiTotals)
    Me.tcEntryOverView.Tabs.Add(Me.tiOverTime)
    Me.tcEntryOverView.Tabs.Add(Me.tiRemainingLeave)
    Me.tcEntryOverView.Tabs.Add(Me.tiSubstitutionFor)
    Me.tcEntryOverView.Tabs.Add(Me.tiSubstitutionBy)
    '
    'TabControlPanel5
    '
    Me.TabControlPanel5.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
    resources.ApplyResources(Me.TabControlPanel5, "TabControlPanel5")
    Me.TabControlPanel5.Name = "TabControlPanel5"
    Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel5.Style.GradientAngle = 90
    Me.TabControlPanel5.TabItem = Me.tiOverTime
    '
    'DoubleBufferedTableLayoutPanel1
    '
    Me.DoubleBufferedTableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
    resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
    Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.grpOvertime, 0, 1)
    Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.lstOvertime, 0, 0)
    Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
    '
    'grpOvertime
    '
    Me.grpOvertime.CanvasColor = System.Drawing.SystemColors.Control
    Me.grpOvertime.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.grpOvertime.Controls.Add(Me.lblAvaliable)
    Me.grpOvertime.Controls.Add(Me.lblTaken)
    Me.grpOvertime.Controls.Add(Me.lblPrevYear)
    Me.grpOvertime.Controls.Add(Me.lblTotal)
    Me.grpOvertime.Controls.Add(Me.avaliableText)
    Me.grpOvertime.Controls.Add(Me.prevYearText)
    Me.grpOvertime.Controls.Add(Me.takenText)
    Me.grpOvertime.Controls.Add(Me.madeText)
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
    'lblAvaliable
    '
    '
    '
    '
    Me.lblAvaliable.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.lblAvaliable, "lblAvaliable")
    Me.lblAvaliable.Name = "lblAvaliable"
    '
    'lblTaken
    '
    '
    '
    '
    Me.lblTaken.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.lblTaken, "lblTaken")
    Me.lblTaken.Name = "lblTaken"
    '
    'lblPrevYear
    '
    '
    '
    '
    Me.lblPrevYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.lblPrevYear, "lblPrevYear")
    Me.lblPrevYear.Name = "lblPrevYear"
    '
    'lblTotal
    '
    '
    '
    '
    Me.lblTotal.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.lblTotal, "lblTotal")
    Me.lblTotal.Name = "lblTotal"
    '
    'avaliableText
    '
    '
    '
    '
    Me.avaliableText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.avaliableText, "avaliableText")
    Me.avaliableText.Name = "avaliableText"
    '
    'prevYearText
    '
    '
    '
    '
    Me.prevYearText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.prevYearText, "prevYearText")
    Me.prevYearText.Name = "prevYearText"
    '
    'takenText
    '
    '
    '
    '
    Me.takenText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.takenText, "takenText")
    Me.takenText.Name = "takenText"
    '
    'madeText
    '
    '
    '
    '
    Me.madeText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    resources.ApplyResources(Me.madeText, "madeText")
    Me.madeText.Name = "madeText"
    '
    'btnEditOvertime
    '
    Me.btnEditOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnEditOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
    resources.ApplyResources(Me.btnEditOvertime, "btnEditOvertime")
    Me.btnEditOvertime.Name = "btnEditOvertime"
    Me.btnEditOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'lstOvertime
    '
    '
    '
    '
    Me.lstOvertime.Border.Class = "ListViewBorder"
    Me.lstOvertime.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lstOvertime.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colHours, Me.colDateTime, Me.colType, Me.colCreationDate, Me.colEnteredBy, Me.colOvertimeStatus, Me.colComment})
    resources.ApplyResources(Me.lstOvertime, "lstOvertime")
    Me.lstOvertime.FullRowSelect = True
    Me.lstOvertime.Name = "lstOvertime"
    Me.lstOvertime.UseCompatibleStateImageBehavior = False
    Me.lstOvertime.View = System.Windows.Forms.View.Details
    '
    'colHours
    '
    Me.colHours.Tag = "NUM"
    resources.ApplyResources(Me.colHours, "colHours")
    '
    'colDateTime
    '
    Me.colDateTime.Tag = "DATEMIXED"
    resources.ApplyResources(Me.colDateTime, "colDateTime")
    '
    'colType
    '
    Me.colType.Tag = "TEXT"
    resources.ApplyResources(Me.colType, "colType")
    '
    'colCreationDate
    '
    Me.colCreationDate.Tag = "DATE"
    resources.ApplyResources(Me.colCreationDate, "colCreationDate")
    '
    'colEnteredBy
    '
    Me.colEnteredBy.Tag = "TEXT"
    resources.ApplyResources(Me.colEnteredBy, "colEnteredBy")
    '
    'colOvertimeStatus
    '
    Me.colOvertimeStatus.Tag = "TEXT"
    resources.ApplyResources(Me.colOvertimeStatus, "colOvertimeStatus")
    '
    'colComment
    '
    Me.colComment.Tag = "TEXT"
    resources.ApplyResources(Me.colComment, "colComment")
    '
    'tiOverTime
    '
    Me.tiOverTime.AttachedControl = Me.TabControlPanel5
    Me.tiOverTime.Image = CType(resources.GetObject("tiOverTime.Image"), System.Drawing.Image)
    Me.tiOverTime.Name = "tiOverTime"
    resources.ApplyResources(Me.tiOverTime, "tiOverTime")
    '
    'tcpCurrentApplications
    '
    Me.tcpCurrentApplications.Controls.Add(Me.lstCurrent)
    resources.ApplyResources(Me.tcpCurrentApplications, "tcpCurrentApplications")
    Me.tcpCurrentApplications.Name = "tcpCurrentApplications"
    Me.tcpCurrentApplications.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.tcpCurrentApplications.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.tcpCurrentApplications.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.tcpCurrentApplications.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.tcpCurrentApplications.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.tcpCurrentApplications.Style.GradientAngle = 90
    Me.tcpCurrentApplications.TabItem = Me.tiCurrentAllpications
    '
    'lstCurrent
    '
    '
    '
    '
    Me.lstCurrent.Border.Class = "ListViewBorder"
    Me.lstCurrent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lstCurrent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colApplicationFor, Me.colStatus, Me.colFrom, Me.colUntil, Me.colWorkdays, Me.colWeekDays})
    resources.ApplyResources(Me.lstCurrent, "lstCurrent")
    Me.lstCurrent.FullRowSelect = True
    Me.lstCurrent.Name = "lstCurrent"
    Me.lstCurrent.UseCompatibleStateImageBehavior = False
    Me.lstCurrent.View = System.Windows.Forms.View.Details
    '
    'colApplicationFor
    '
    Me.colApplicationFor.Tag = "TEXT"
    resources.ApplyResources(Me.colApplicationFor, "colApplicationFor")
    '
    'colStatus
    '
    Me.colStatus.Tag = "TEXT"
    resources.ApplyResources(Me.colStatus, "colStatus")
    '
    'colFrom
    '
    Me.colFrom.Tag = "DATE"
    resources.ApplyResources(Me.colFrom, "colFrom")
    '
    'colUntil
    '
    Me.colUntil.Tag = "DATE"
    resources.ApplyResources(Me.colUntil, "colUntil")
    '
    'colWorkdays
    '
    Me.colWorkdays.Tag = "DAYHOUR"
    resources.ApplyResources(Me.colWorkdays, "colWorkdays")
    '
    'colWeekDays
    '
    Me.colWeekDays.Tag = "NUM"
    resources.ApplyResources(Me.colWeekDays, "colWeekDays")
    '
    'tiCurrentAllpications
    '
    Me.tiCurrentAllpications.AttachedControl = Me.tcpCurrentApplications
    Me.tiCurrentAllpications.Image = CType(resources.GetObject("tiCurrentAllpications.Image"), System.Drawing.Image)
    Me.tiCurrentAllpications.Name = "tiCurrentAllpications"
    resources.ApplyResources(Me.tiCurrentAllpications, "tiCurrentAllpications")
    '
    'TabControlPanel4
    '
    Me.TabControlPanel4.Controls.Add(Me.lstRemainingLeave)
    resources.ApplyResources(Me.TabControlPanel4, "TabControlPanel4")
    Me.TabControlPanel4.Name = "TabControlPanel4"
    Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel4.Style.GradientAngle = 90
    Me.TabControlPanel4.TabItem = Me.tiRemainingLeave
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
    'tiRemainingLeave
    '
    Me.tiRemainingLeave.AttachedControl = Me.TabControlPanel4
    Me.tiRemainingLeave.Image = CType(resources.GetObject("tiRemainingLeave.Image"), System.Drawing.Image)
    Me.tiRemainingLeave.Name = "tiRemainingLeave"
    resources.ApplyResources(Me.tiRemainingLeave, "tiRemainingLeave")
    '
    'TabControlPanel6
    '
    Me.TabControlPanel6.Controls.Add(Me.lstSubstitutionBy)
    resources.ApplyResources(Me.TabControlPanel6, "TabControlPanel6")
    Me.TabControlPanel6.Name = "TabControlPanel6"
    Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel6.Style.GradientAngle = 90
    Me.TabControlPanel6.TabItem = Me.tiSubstitutionBy
    '
    'lstSubstitutionBy
    '
    '
    '
    '
    Me.lstSubstitutionBy.Border.Class = "ListViewBorder"
    Me.lstSubstitutionBy.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lstSubstitutionBy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colApprovedByWhom, Me.colApprovedByOrgUnit, Me.colApprovedByWhat, Me.colApprovedByStatus, Me.colApprovedByFrom, Me.colApprovedByUntil})
    resources.ApplyResources(Me.lstSubstitutionBy, "lstSubstitutionBy")
    Me.lstSubstitutionBy.Name = "lstSubstitutionBy"
    Me.lstSubstitutionBy.UseCompatibleStateImageBehavior = False
    Me.lstSubstitutionBy.View = System.Windows.Forms.View.Details
    '
    'colApprovedByWhom
    '
    Me.colApprovedByWhom.Tag = "TEXT"
    resources.ApplyResources(Me.colApprovedByWhom, "colApprovedByWhom")
    '
    'colApprovedByOrgUnit
    '
    Me.colApprovedByOrgUnit.Tag = "TEXT"
    resources.ApplyResources(Me.colApprovedByOrgUnit, "colApprovedByOrgUnit")
    '
    'colApprovedByWhat
    '
    Me.colApprovedByWhat.Tag = "TEXT"
    resources.ApplyResources(Me.colApprovedByWhat, "colApprovedByWhat")
    '
    'colApprovedByStatus
    '
    Me.colApprovedByStatus.Tag = "TEXT"
    resources.ApplyResources(Me.colApprovedByStatus, "colApprovedByStatus")
    '
    'colApprovedByFrom
    '
    Me.colApprovedByFrom.Tag = "DATE"
    resources.ApplyResources(Me.colApprovedByFrom, "colApprovedByFrom")
    '
    'colApprovedByUntil
    '
    Me.colApprovedByUntil.Tag = "DATE"
    resources.ApplyResources(Me.colApprovedByUntil, "colApprovedByUntil")
    '
    'tiSubstitutionBy
    '
    Me.tiSubstitutionBy.AttachedControl = Me.TabControlPanel6
    Me.tiSubstitutionBy.Name = "tiSubstitutionBy"
    resources.ApplyResources(Me.tiSubstitutionBy, "tiSubstitutionBy")
    '
    'TabControlPanel1
    '
    Me.TabControlPanel1.Controls.Add(Me.lstvSubstitutions)
    resources.ApplyResources(Me.TabControlPanel1, "TabControlPanel1")
    Me.TabControlPanel1.Name = "TabControlPanel1"
    Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel1.Style.GradientAngle = 90
    Me.TabControlPanel1.TabItem = Me.tiSubstitutionFor
    '
    'lstvSubstitutions
    '
    '
    '
    '
    Me.lstvSubstitutions.Border.Class = "ListViewBorder"
    Me.lstvSubstitutions.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lstvSubstitutions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSubstitutionsWhom, Me.colSubstitutionsOrgUnit, Me.colSubstitutionsWhat, Me.colSubstitutionsStatus, Me.colSubstitutionsFrom, Me.colSubstitutionsUntil})
    resources.ApplyResources(Me.lstvSubstitutions, "lstvSubstitutions")
    Me.lstvSubstitutions.Name = "lstvSubstitutions"
    Me.lstvSubstitutions.UseCompatibleStateImageBehavior = False
    Me.lstvSubstitutions.View = System.Windows.Forms.View.Details
    '
    'colSubstitutionsWhom
    '
    Me.colSubstitutionsWhom.Tag = "TEXT"
    resources.ApplyResources(Me.colSubstitutionsWhom, "colSubstitutionsWhom")
    '
    'colSubstitutionsOrgUnit
    '
    Me.colSubstitutionsOrgUnit.Tag = "TEXT"
    resources.ApplyResources(Me.colSubstitutionsOrgUnit, "colSubstitutionsOrgUnit")
    '
    'colSubstitutionsWhat
    '
    Me.colSubstitutionsWhat.Tag = "TEXT"
    resources.ApplyResources(Me.colSubstitutionsWhat, "colSubstitutionsWhat")
    '
    'colSubstitutionsStatus
    '
    Me.colSubstitutionsStatus.Tag = "TEXT"
    resources.ApplyResources(Me.colSubstitutionsStatus, "colSubstitutionsStatus")
    '
    'colSubstitutionsFrom
    '
    Me.colSubstitutionsFrom.Tag = "DATE"
    resources.ApplyResources(Me.colSubstitutionsFrom, "colSubstitutionsFrom")
    '
    'colSubstitutionsUntil
    '
    Me.colSubstitutionsUntil.Tag = "DATE"
    resources.ApplyResources(Me.colSubstitutionsUntil, "colSubstitutionsUntil")
    '
    'tiSubstitutionFor
    '
    Me.tiSubstitutionFor.AttachedControl = Me.TabControlPanel1
    Me.tiSubstitutionFor.Name = "tiSubstitutionFor"
    resources.ApplyResources(Me.tiSubstitutionFor, "tiSubstitutionFor")
    '
    'TabControlPanel3
    '
    Me.TabControlPanel3.Controls.Add(Me.lstTotals)
    resources.ApplyResources(Me.TabControlPanel3, "TabControlPanel3")
    Me.TabControlPanel3.Name = "TabControlPanel3"
    Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
    Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel3.Style.GradientAngle = 90
    Me.TabControlPanel3.TabItem = Me.tiTotals
    '
    'lstTotals
    '
    '
    '
    '
    Me.lstTotals.Border.Class = "ListViewBorder"
    Me.lstTotals.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lstTotals.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTotalAbsence, Me.colTotalPlaned, Me.colTotalRequested, Me.colTotalApproved, Me.colTotalType})
    resources.ApplyResources(Me.lstTotals, "lstTotals")
    Me.lstTotals.FullRowSelect = True
    Me.lstTotals.Name = "lstTotals"
    Me.lstTotals.UseCompatibleStateImageBehavior = False
    Me.lstTotals.View = System.Windows.Forms.View.Details
    '
    'colTotalAbsence
    '
    Me.colTotalAbsence.Tag = "TEXT"
    resources.ApplyResources(Me.colTotalAbsence, "colTotalAbsence")
    '
    'colTotalPlaned
    '
    Me.colTotalPlaned.Tag = "NUM"
    resources.ApplyResources(Me.colTotalPlaned, "colTotalPlaned")
    '
    'colTotalRequested
    '
    Me.colTotalRequested.Tag = "NUM"
    resources.ApplyResources(Me.colTotalRequested, "colTotalRequested")
    '
    'colTotalApproved
    '
    Me.colTotalApproved.Tag = "NUM"
    resources.ApplyResources(Me.colTotalApproved, "colTotalApproved")
    '
    'colTotalType
    '
    Me.colTotalType.Tag = "TEXT"
    resources.ApplyResources(Me.colTotalType, "colTotalType")
    '
    'tiTotals
    '
    Me.tiTotals.AttachedControl = Me.TabControlPanel3
    Me.tiTotals.Image = CType(resources.GetObject("tiTotals.Image"), System.Drawing.Image)
    Me.tiTotals.Name = "tiTotals"
    resources.ApplyResources(Me.tiTotals, "tiTotals")
    '
    'grpSelection
    '
    Me.grpSelection.CanvasColor = System.Drawing.SystemColors.Control
    Me.grpSelection.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.grpSelection.Controls.Add(Me.flpSelection)
    resources.ApplyResources(Me.grpSelection, "grpSelection")
    Me.grpSelection.Name = "grpSelection"
    Me.grpSelection.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
    Me.grpSelection.Style.BackColorGradientAngle = 90
    Me.grpSelection.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.grpSelection.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.grpSelection.Style.BorderBottomWidth = 1
    Me.grpSelection.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.grpSelection.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.grpSelection.Style.BorderLeftWidth = 1
    Me.grpSelection.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.grpSelection.Style.BorderRightWidth = 1
    Me.grpSelection.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.grpSelection.Style.BorderTopWidth = 1
    Me.grpSelection.Style.CornerDiameter = 4
    Me.grpSelection.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.grpSelection.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.grpSelection.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
    Me.grpSelection.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.grpSelection.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'flpSelection
    '
    Me.flpSelection.BackColor = System.Drawing.Color.Transparent
    Me.flpSelection.Controls.Add(Me.dtpFrom)
    Me.flpSelection.Controls.Add(Me.lblUntil)
    Me.flpSelection.Controls.Add(Me.dtpTo)
    Me.flpSelection.Controls.Add(Me.spacer)
    Me.flpSelection.Controls.Add(Me.btnRefresh)
    resources.ApplyResources(Me.flpSelection, "flpSelection")
    Me.flpSelection.Name = "flpSelection"
    '
    'dtpFrom
    '
    Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    resources.ApplyResources(Me.dtpFrom, "dtpFrom")
    Me.dtpFrom.Name = "dtpFrom"
    '
    'lblUntil
    '
    resources.ApplyResources(Me.lblUntil, "lblUntil")
    Me.lblUntil.Name = "lblUntil"
    '
    'dtpTo
    '
    Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    resources.ApplyResources(Me.dtpTo, "dtpTo")
    Me.dtpTo.Name = "dtpTo"
    '
    'spacer
    '
    resources.ApplyResources(Me.spacer, "spacer")
    Me.spacer.CustomBorderColor = System.Drawing.Color.SteelBlue
    Me.spacer.ForeColor = System.Drawing.Color.MidnightBlue
    Me.spacer.Name = "spacer"
    '
    'btnRefresh
    '
    Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    resources.ApplyResources(Me.btnRefresh, "btnRefresh")
    Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
    Me.btnRefresh.Name = "btnRefresh"
    Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'FormEntryOverview
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.tlpEntryOvervies)
    Me.DoubleBuffered = True
    Me.EnableGlass = False
    Me.Name = "FormEntryOverview"
    Me.TabControlPanel2.ResumeLayout(False)
    Me.tlpEntryOvervies.ResumeLayout(False)
    Me.flpButtons.ResumeLayout(False)
    CType(Me.ContextMenuOvertime, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tcEntryOverView, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tcEntryOverView.ResumeLayout(False)
    Me.TabControlPanel5.ResumeLayout(False)
    Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
    Me.grpOvertime.ResumeLayout(False)
    Me.tcpCurrentApplications.ResumeLayout(False)
    Me.TabControlPanel4.ResumeLayout(False)
    Me.TabControlPanel6.ResumeLayout(False)
    Me.TabControlPanel1.ResumeLayout(False)
    Me.TabControlPanel3.ResumeLayout(False)
    Me.grpSelection.ResumeLayout(False)
    Me.flpSelection.ResumeLayout(False)
    Me.flpSelection.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents tlpEntryOvervies As DoubleBufferedTableLayoutPanel
  Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonX
  Friend WithEvents tcEntryOverView As DevComponents.DotNetBar.TabControl
  Friend WithEvents tcpCurrentApplications As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiCurrentAllpications As DevComponents.DotNetBar.TabItem
  Friend WithEvents grpSelection As DevComponents.DotNetBar.Controls.GroupPanel
  Friend WithEvents flpSelection As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
  Friend WithEvents lblUntil As System.Windows.Forms.Label
  Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
  Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonX
  Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiOverTime As DevComponents.DotNetBar.TabItem
  Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiRemainingLeave As DevComponents.DotNetBar.TabItem
  Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiTotals As DevComponents.DotNetBar.TabItem
  Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiEntries As DevComponents.DotNetBar.TabItem
  Friend WithEvents lstCurrent As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colApplicationFor As System.Windows.Forms.ColumnHeader
  Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
  Friend WithEvents colFrom As System.Windows.Forms.ColumnHeader
  Friend WithEvents colUntil As System.Windows.Forms.ColumnHeader
  Friend WithEvents colWorkdays As System.Windows.Forms.ColumnHeader
  Friend WithEvents colWeekDays As System.Windows.Forms.ColumnHeader
  Friend WithEvents lstEntries As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
  Friend WithEvents lstTotals As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colTotalAbsence As System.Windows.Forms.ColumnHeader
  Friend WithEvents colTotalPlaned As System.Windows.Forms.ColumnHeader
  Friend WithEvents colTotalRequested As System.Windows.Forms.ColumnHeader
  Friend WithEvents colTotalApproved As System.Windows.Forms.ColumnHeader
  Friend WithEvents colTotalType As System.Windows.Forms.ColumnHeader
  Friend WithEvents lstOvertime As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colHours As System.Windows.Forms.ColumnHeader
  Friend WithEvents colComment As System.Windows.Forms.ColumnHeader
  Friend WithEvents colCreationDate As System.Windows.Forms.ColumnHeader
  Friend WithEvents colEnteredBy As System.Windows.Forms.ColumnHeader
  Friend WithEvents btnPrintAll As DevComponents.DotNetBar.ButtonX
  Friend WithEvents DoubleBufferedTableLayoutPanel1 As DoubleBufferedTableLayoutPanel
  Friend WithEvents grpOvertime As DevComponents.DotNetBar.Controls.GroupPanel
  Friend WithEvents lblAvaliable As DevComponents.DotNetBar.LabelX
  Friend WithEvents lblTaken As DevComponents.DotNetBar.LabelX
  Friend WithEvents lblTotal As DevComponents.DotNetBar.LabelX
  Friend WithEvents avaliableText As DevComponents.DotNetBar.LabelX
  Friend WithEvents takenText As DevComponents.DotNetBar.LabelX
  Friend WithEvents madeText As DevComponents.DotNetBar.LabelX
  Friend WithEvents btnEditOvertime As DevComponents.DotNetBar.ButtonX
  Friend WithEvents ContextMenuOvertime As DevComponents.DotNetBar.ContextMenuBar
  Friend WithEvents biCurrent As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents cbtnCurrentProperties As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents cbtnCurrentEdit As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents biAll As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents cbtnAllProperties As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents cbtnAllEdit As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents biRem As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents cbtnRemEdit As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents spacer As NomLabel
  Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiSubstitutionFor As DevComponents.DotNetBar.TabItem
  Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
  Friend WithEvents tiSubstitutionBy As DevComponents.DotNetBar.TabItem
  Friend WithEvents lstvSubstitutions As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colSubstitutionsWhom As System.Windows.Forms.ColumnHeader
  Friend WithEvents colSubstitutionsOrgUnit As System.Windows.Forms.ColumnHeader
  Friend WithEvents colSubstitutionsWhat As System.Windows.Forms.ColumnHeader
  Friend WithEvents colSubstitutionsStatus As System.Windows.Forms.ColumnHeader
  Friend WithEvents colSubstitutionsFrom As System.Windows.Forms.ColumnHeader
  Friend WithEvents colSubstitutionsUntil As System.Windows.Forms.ColumnHeader
  Friend WithEvents lstSubstitutionBy As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colApprovedByWhom As System.Windows.Forms.ColumnHeader
  Friend WithEvents colApprovedByOrgUnit As System.Windows.Forms.ColumnHeader
  Friend WithEvents colApprovedByWhat As System.Windows.Forms.ColumnHeader
  Friend WithEvents colApprovedByStatus As System.Windows.Forms.ColumnHeader
  Friend WithEvents colApprovedByFrom As System.Windows.Forms.ColumnHeader
  Friend WithEvents colApprovedByUntil As System.Windows.Forms.ColumnHeader
  Friend WithEvents colOvertimeStatus As System.Windows.Forms.ColumnHeader
  Friend WithEvents colDateTime As System.Windows.Forms.ColumnHeader
  Friend WithEvents colType As System.Windows.Forms.ColumnHeader
  Friend WithEvents lblPrevYear As DevComponents.DotNetBar.LabelX
  Friend WithEvents prevYearText As DevComponents.DotNetBar.LabelX
  Friend WithEvents lstRemainingLeave As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colDataYear As System.Windows.Forms.ColumnHeader
  Friend WithEvents colRemLastYear As System.Windows.Forms.ColumnHeader
  Friend WithEvents colPaymentsBefore As System.Windows.Forms.ColumnHeader
  Friend WithEvents colAnnualLeave As System.Windows.Forms.ColumnHeader
  Friend WithEvents colSpecialLeave As System.Windows.Forms.ColumnHeader
  Friend WithEvents colModifiers As System.Windows.Forms.ColumnHeader
  Friend WithEvents colEntitlement As System.Windows.Forms.ColumnHeader
  Friend WithEvents colApproved As System.Windows.Forms.ColumnHeader
  Friend WithEvents colRequested As System.Windows.Forms.ColumnHeader
  Friend WithEvents colExpired As System.Windows.Forms.ColumnHeader
  Friend WithEvents colPaymentsAfter As System.Windows.Forms.ColumnHeader
  Friend WithEvents colRemCurrent As System.Windows.Forms.ColumnHeader
End Class
