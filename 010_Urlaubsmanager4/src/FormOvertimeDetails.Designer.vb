<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOvertimeDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOvertimeDetails))
        Me.cbtnMadeProperties = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnMadeEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnMadeRemove = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnTakenProperties = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnTakenEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnTakenRemove = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManProperties = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManRemove = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grpOvertimeTaken = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOvertimeTaken = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnOverTimeTakenProperties = New DevComponents.DotNetBar.ButtonX()
        Me.btnOvertimeTakenEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnOvertimeTakenRemove = New DevComponents.DotNetBar.ButtonX()
        Me.lstOvertimeTaken = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColOverTimeTakenHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenWhen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenChangeDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenByUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeTakenComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tiOvertimeTaken = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tlpOverTimeDetails = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpOvertimeDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.ContextMenuOvertime = New DevComponents.DotNetBar.ContextMenuBar()
        Me.biMade = New DevComponents.DotNetBar.ButtonItem()
        Me.biTaken = New DevComponents.DotNetBar.ButtonItem()
        Me.biManual = New DevComponents.DotNetBar.ButtonItem()
        Me.tcOverViewDetails = New DevComponents.DotNetBar.TabControl()
        Me.tcpAnnualOverview = New DevComponents.DotNetBar.TabControlPanel()
        Me.tlpAnnualOverview = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstYearOverView = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colOverViewYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOverViewHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblYear = New DevComponents.DotNetBar.LabelX()
        Me.cboJahr = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.tiAnnualOverView = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grpOvertimeMade = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOvertimeMade = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnOverTimeMadeProperties = New DevComponents.DotNetBar.ButtonX()
        Me.lstOvertimeMade = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColOvertimeMadeHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeWhen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOvertimeMadeChangeDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeByUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOverTimeMadeComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnOverTimeMadeEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnOverTimeMadeRemove = New DevComponents.DotNetBar.ButtonX()
        Me.tiOvertimeMade = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grpManualRecording = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DoubleBufferedTableLayoutPanel1 = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstManOvertime = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColManualHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualWhen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualChangeDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualChangeType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColManualChangeUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnManualEntryEdit = New DevComponents.DotNetBar.ButtonX()
        Me.btnManualAddOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.btnManProperties = New DevComponents.DotNetBar.ButtonX()
        Me.btnManualEntryRemove = New DevComponents.DotNetBar.ButtonX()
        Me.tiManualRecording = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2.SuspendLayout()
        Me.grpOvertimeTaken.SuspendLayout()
        Me.tlpOvertimeTaken.SuspendLayout()
        Me.tlpOverTimeDetails.SuspendLayout()
        Me.flpOvertimeDefaultButtons.SuspendLayout()
        CType(Me.ContextMenuOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcOverViewDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcOverViewDetails.SuspendLayout()
        Me.tcpAnnualOverview.SuspendLayout()
        Me.tlpAnnualOverview.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.grpOvertimeMade.SuspendLayout()
        Me.tlpOvertimeMade.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.grpManualRecording.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbtnMadeProperties
        '
        Me.cbtnMadeProperties.Image = CType(resources.GetObject("cbtnMadeProperties.Image"), System.Drawing.Image)
        Me.cbtnMadeProperties.Name = "cbtnMadeProperties"
        resources.ApplyResources(Me.cbtnMadeProperties, "cbtnMadeProperties")
        '
        'cbtnMadeEdit
        '
        Me.cbtnMadeEdit.Image = CType(resources.GetObject("cbtnMadeEdit.Image"), System.Drawing.Image)
        Me.cbtnMadeEdit.Name = "cbtnMadeEdit"
        resources.ApplyResources(Me.cbtnMadeEdit, "cbtnMadeEdit")
        '
        'cbtnMadeRemove
        '
        Me.cbtnMadeRemove.Image = CType(resources.GetObject("cbtnMadeRemove.Image"), System.Drawing.Image)
        Me.cbtnMadeRemove.Name = "cbtnMadeRemove"
        resources.ApplyResources(Me.cbtnMadeRemove, "cbtnMadeRemove")
        '
        'cbtnTakenProperties
        '
        Me.cbtnTakenProperties.Image = CType(resources.GetObject("cbtnTakenProperties.Image"), System.Drawing.Image)
        Me.cbtnTakenProperties.Name = "cbtnTakenProperties"
        resources.ApplyResources(Me.cbtnTakenProperties, "cbtnTakenProperties")
        '
        'cbtnTakenEdit
        '
        Me.cbtnTakenEdit.Image = CType(resources.GetObject("cbtnTakenEdit.Image"), System.Drawing.Image)
        Me.cbtnTakenEdit.Name = "cbtnTakenEdit"
        resources.ApplyResources(Me.cbtnTakenEdit, "cbtnTakenEdit")
        '
        'cbtnTakenRemove
        '
        Me.cbtnTakenRemove.Image = CType(resources.GetObject("cbtnTakenRemove.Image"), System.Drawing.Image)
        Me.cbtnTakenRemove.Name = "cbtnTakenRemove"
        resources.ApplyResources(Me.cbtnTakenRemove, "cbtnTakenRemove")
        '
        'cbtnManProperties
        '
        Me.cbtnManProperties.Image = CType(resources.GetObject("cbtnManProperties.Image"), System.Drawing.Image)
        Me.cbtnManProperties.Name = "cbtnManProperties"
        resources.ApplyResources(Me.cbtnManProperties, "cbtnManProperties")
        '
        'cbtnManEdit
        '
        Me.cbtnManEdit.Image = CType(resources.GetObject("cbtnManEdit.Image"), System.Drawing.Image)
        Me.cbtnManEdit.Name = "cbtnManEdit"
        resources.ApplyResources(Me.cbtnManEdit, "cbtnManEdit")
        '
        'cbtnManRemove
        '
        Me.cbtnManRemove.Image = CType(resources.GetObject("cbtnManRemove.Image"), System.Drawing.Image)
        Me.cbtnManRemove.Name = "cbtnManRemove"
        resources.ApplyResources(Me.cbtnManRemove, "cbtnManRemove")
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.grpOvertimeTaken)
        resources.ApplyResources(Me.TabControlPanel2, "TabControlPanel2")
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabItem = Me.tiOvertimeTaken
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
        Me.btnOverTimeTakenProperties.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnOverTimeTakenProperties, "btnOverTimeTakenProperties")
        Me.btnOverTimeTakenProperties.Image = CType(resources.GetObject("btnOverTimeTakenProperties.Image"), System.Drawing.Image)
        Me.btnOverTimeTakenProperties.Name = "btnOverTimeTakenProperties"
        Me.btnOverTimeTakenProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOvertimeTakenEdit
        '
        Me.btnOvertimeTakenEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOvertimeTakenEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnOvertimeTakenEdit, "btnOvertimeTakenEdit")
        Me.btnOvertimeTakenEdit.Image = CType(resources.GetObject("btnOvertimeTakenEdit.Image"), System.Drawing.Image)
        Me.btnOvertimeTakenEdit.Name = "btnOvertimeTakenEdit"
        Me.btnOvertimeTakenEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOvertimeTakenRemove
        '
        Me.btnOvertimeTakenRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOvertimeTakenRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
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
        Me.lstOvertimeTaken.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColOverTimeTakenHours, Me.ColOverTimeTakenWhen, Me.ColOverTimeTakenChangeDate, Me.ColOverTimeTakenStatus, Me.ColOverTimeTakenByUser, Me.ColOverTimeTakenComment})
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
        'ColOverTimeTakenComment
        '
        resources.ApplyResources(Me.ColOverTimeTakenComment, "ColOverTimeTakenComment")
        '
        'tiOvertimeTaken
        '
        Me.tiOvertimeTaken.AttachedControl = Me.TabControlPanel2
        Me.tiOvertimeTaken.Name = "tiOvertimeTaken"
        resources.ApplyResources(Me.tiOvertimeTaken, "tiOvertimeTaken")
        '
        'tlpOverTimeDetails
        '
        Me.tlpOverTimeDetails.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpOverTimeDetails, "tlpOverTimeDetails")
        Me.tlpOverTimeDetails.Controls.Add(Me.flpOvertimeDefaultButtons, 0, 1)
        Me.tlpOverTimeDetails.Controls.Add(Me.tcOverViewDetails, 0, 0)
        Me.tlpOverTimeDetails.Name = "tlpOverTimeDetails"
        '
        'flpOvertimeDefaultButtons
        '
        resources.ApplyResources(Me.flpOvertimeDefaultButtons, "flpOvertimeDefaultButtons")
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.ContextMenuOvertime)
        Me.flpOvertimeDefaultButtons.Name = "flpOvertimeDefaultButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ContextMenuOvertime
        '
        Me.ContextMenuOvertime.AntiAlias = True
        resources.ApplyResources(Me.ContextMenuOvertime, "ContextMenuOvertime")
        Me.ContextMenuOvertime.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.biMade, Me.biTaken, Me.biManual})
        Me.ContextMenuOvertime.Name = "ContextMenuOvertime"
        Me.ContextMenuOvertime.Stretch = True
        Me.ContextMenuOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ContextMenuOvertime.TabStop = False
        '
        'biMade
        '
        Me.biMade.AutoExpandOnClick = True
        Me.biMade.Name = "biMade"
        Me.biMade.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnMadeProperties, Me.cbtnMadeEdit, Me.cbtnMadeRemove})
        resources.ApplyResources(Me.biMade, "biMade")
        '
        'biTaken
        '
        Me.biTaken.AutoExpandOnClick = True
        Me.biTaken.Name = "biTaken"
        Me.biTaken.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnTakenProperties, Me.cbtnTakenEdit, Me.cbtnTakenRemove})
        resources.ApplyResources(Me.biTaken, "biTaken")
        '
        'biManual
        '
        Me.biManual.AutoExpandOnClick = True
        Me.biManual.Name = "biManual"
        Me.biManual.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnManProperties, Me.cbtnManEdit, Me.cbtnManRemove})
        resources.ApplyResources(Me.biManual, "biManual")
        '
        'tcOverViewDetails
        '
        Me.tcOverViewDetails.BackColor = System.Drawing.Color.Transparent
        Me.tcOverViewDetails.CanReorderTabs = True
        Me.tcOverViewDetails.Controls.Add(Me.tcpAnnualOverview)
        Me.tcOverViewDetails.Controls.Add(Me.TabControlPanel1)
        Me.tcOverViewDetails.Controls.Add(Me.TabControlPanel3)
        Me.tcOverViewDetails.Controls.Add(Me.TabControlPanel2)
        resources.ApplyResources(Me.tcOverViewDetails, "tcOverViewDetails")
        Me.tcOverViewDetails.Name = "tcOverViewDetails"
        Me.tcOverViewDetails.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tcOverViewDetails.SelectedTabIndex = 0
        Me.tcOverViewDetails.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005FileTab
        Me.tcOverViewDetails.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tcOverViewDetails.Tabs.Add(Me.tiAnnualOverView)
        Me.tcOverViewDetails.Tabs.Add(Me.tiOvertimeMade)
        Me.tcOverViewDetails.Tabs.Add(Me.tiOvertimeTaken)
        Me.tcOverViewDetails.Tabs.Add(Me.tiManualRecording)
        '
        'tcpAnnualOverview
        '
        Me.tcpAnnualOverview.Controls.Add(Me.tlpAnnualOverview)
        Me.tcpAnnualOverview.Controls.Add(Me.btnRefresh)
        resources.ApplyResources(Me.tcpAnnualOverview, "tcpAnnualOverview")
        Me.tcpAnnualOverview.Name = "tcpAnnualOverview"
        Me.tcpAnnualOverview.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tcpAnnualOverview.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tcpAnnualOverview.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpAnnualOverview.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpAnnualOverview.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpAnnualOverview.Style.GradientAngle = 90
        Me.tcpAnnualOverview.TabItem = Me.tiAnnualOverView
        '
        'tlpAnnualOverview
        '
        Me.tlpAnnualOverview.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAnnualOverview, "tlpAnnualOverview")
        Me.tlpAnnualOverview.Controls.Add(Me.lstYearOverView, 0, 1)
        Me.tlpAnnualOverview.Controls.Add(Me.lblYear, 0, 0)
        Me.tlpAnnualOverview.Controls.Add(Me.cboJahr, 1, 0)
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
        Me.lblYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblYear.Name = "lblYear"
        '
        'cboJahr
        '
        Me.cboJahr.DisplayMember = "Text"
        Me.cboJahr.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboJahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJahr.FocusCuesEnabled = False
        Me.cboJahr.FormattingEnabled = True
        resources.ApplyResources(Me.cboJahr, "cboJahr")
        Me.cboJahr.Name = "cboJahr"
        Me.cboJahr.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnRefresh.FocusCuesEnabled = False
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiAnnualOverView
        '
        Me.tiAnnualOverView.AttachedControl = Me.tcpAnnualOverview
        Me.tiAnnualOverView.Name = "tiAnnualOverView"
        resources.ApplyResources(Me.tiAnnualOverView, "tiAnnualOverView")
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.grpOvertimeMade)
        resources.ApplyResources(Me.TabControlPanel1, "TabControlPanel1")
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabItem = Me.tiOvertimeMade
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
        Me.btnOverTimeMadeProperties.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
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
        Me.lstOvertimeMade.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColOvertimeMadeHours, Me.ColOverTimeMadeWhen, Me.ColOvertimeMadeChangeDate, Me.ColOverTimeMadeStatus, Me.ColOverTimeMadeByUser, Me.ColOverTimeMadeComment})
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
        'ColOverTimeMadeComment
        '
        resources.ApplyResources(Me.ColOverTimeMadeComment, "ColOverTimeMadeComment")
        '
        'btnOverTimeMadeEdit
        '
        Me.btnOverTimeMadeEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverTimeMadeEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnOverTimeMadeEdit, "btnOverTimeMadeEdit")
        Me.btnOverTimeMadeEdit.Image = CType(resources.GetObject("btnOverTimeMadeEdit.Image"), System.Drawing.Image)
        Me.btnOverTimeMadeEdit.Name = "btnOverTimeMadeEdit"
        Me.btnOverTimeMadeEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOverTimeMadeRemove
        '
        Me.btnOverTimeMadeRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOverTimeMadeRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnOverTimeMadeRemove, "btnOverTimeMadeRemove")
        Me.btnOverTimeMadeRemove.Image = CType(resources.GetObject("btnOverTimeMadeRemove.Image"), System.Drawing.Image)
        Me.btnOverTimeMadeRemove.Name = "btnOverTimeMadeRemove"
        Me.btnOverTimeMadeRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiOvertimeMade
        '
        Me.tiOvertimeMade.AttachedControl = Me.TabControlPanel1
        Me.tiOvertimeMade.Name = "tiOvertimeMade"
        resources.ApplyResources(Me.tiOvertimeMade, "tiOvertimeMade")
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.grpManualRecording)
        resources.ApplyResources(Me.TabControlPanel3, "TabControlPanel3")
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabItem = Me.tiManualRecording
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
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.lstManOvertime, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'lstManOvertime
        '
        Me.lstManOvertime.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstManOvertime.Border.Class = "ListViewBorder"
        Me.lstManOvertime.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstManOvertime.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColManualHours, Me.ColManualWhen, Me.ColManualChangeDate, Me.ColManualChangeType, Me.ColManualChangeUser, Me.colComment})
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
        'colComment
        '
        resources.ApplyResources(Me.colComment, "colComment")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnManualEntryEdit)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnManualAddOvertime)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnManProperties)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnManualEntryRemove)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnManualEntryEdit
        '
        Me.btnManualEntryEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnManualEntryEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnManualEntryEdit, "btnManualEntryEdit")
        Me.btnManualEntryEdit.Image = CType(resources.GetObject("btnManualEntryEdit.Image"), System.Drawing.Image)
        Me.btnManualEntryEdit.Name = "btnManualEntryEdit"
        Me.btnManualEntryEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnManualAddOvertime
        '
        Me.btnManualAddOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnManualAddOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnManualAddOvertime.Image = CType(resources.GetObject("btnManualAddOvertime.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnManualAddOvertime, "btnManualAddOvertime")
        Me.btnManualAddOvertime.Name = "btnManualAddOvertime"
        Me.btnManualAddOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnManProperties
        '
        Me.btnManProperties.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnManProperties.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnManProperties, "btnManProperties")
        Me.btnManProperties.Image = CType(resources.GetObject("btnManProperties.Image"), System.Drawing.Image)
        Me.btnManProperties.Name = "btnManProperties"
        Me.btnManProperties.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnManualEntryRemove
        '
        Me.btnManualEntryRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnManualEntryRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnManualEntryRemove, "btnManualEntryRemove")
        Me.btnManualEntryRemove.Image = CType(resources.GetObject("btnManualEntryRemove.Image"), System.Drawing.Image)
        Me.btnManualEntryRemove.Name = "btnManualEntryRemove"
        Me.btnManualEntryRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiManualRecording
        '
        Me.tiManualRecording.AttachedControl = Me.TabControlPanel3
        Me.tiManualRecording.Name = "tiManualRecording"
        resources.ApplyResources(Me.tiManualRecording, "tiManualRecording")
        '
        'FormOvertimeDetails
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpOverTimeDetails)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "FormOvertimeDetails"
        Me.TabControlPanel2.ResumeLayout(False)
        Me.grpOvertimeTaken.ResumeLayout(False)
        Me.tlpOvertimeTaken.ResumeLayout(False)
        Me.tlpOverTimeDetails.ResumeLayout(False)
        Me.tlpOverTimeDetails.PerformLayout()
        Me.flpOvertimeDefaultButtons.ResumeLayout(False)
        CType(Me.ContextMenuOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcOverViewDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcOverViewDetails.ResumeLayout(False)
        Me.tcpAnnualOverview.ResumeLayout(False)
        Me.tlpAnnualOverview.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.grpOvertimeMade.ResumeLayout(False)
        Me.tlpOvertimeMade.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.grpManualRecording.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpOverTimeDetails As DoubleBufferedTableLayoutPanel
    Friend WithEvents flpOvertimeDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tcOverViewDetails As DevComponents.DotNetBar.TabControl
    Friend WithEvents tcpAnnualOverview As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiAnnualOverView As DevComponents.DotNetBar.TabItem
    Friend WithEvents tlpAnnualOverview As DoubleBufferedTableLayoutPanel
    Friend WithEvents lstYearOverView As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colOverViewYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOverViewHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblYear As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cboJahr As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiOvertimeMade As DevComponents.DotNetBar.TabItem
    Friend WithEvents grpOvertimeMade As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpOvertimeMade As DoubleBufferedTableLayoutPanel
    Friend WithEvents btnOverTimeMadeProperties As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstOvertimeMade As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColOvertimeMadeHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeMadeWhen As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOvertimeMadeChangeDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeMadeStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeMadeByUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOverTimeMadeEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOverTimeMadeRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiOvertimeTaken As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiManualRecording As DevComponents.DotNetBar.TabItem
    Friend WithEvents grpOvertimeTaken As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpOvertimeTaken As DoubleBufferedTableLayoutPanel
    Friend WithEvents btnOverTimeTakenProperties As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOvertimeTakenEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOvertimeTakenRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstOvertimeTaken As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColOverTimeTakenHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenWhen As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenChangeDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenByUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpManualRecording As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As DoubleBufferedTableLayoutPanel
    Friend WithEvents btnManualAddOvertime As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnManualEntryEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnManualEntryRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstManOvertime As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColManualHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualWhen As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualChangeDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualChangeType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualChangeUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnManProperties As DevComponents.DotNetBar.ButtonX
    Friend WithEvents colComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuOvertime As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents biMade As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnMadeProperties As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnMadeEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnMadeRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biTaken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biManual As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnTakenProperties As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnTakenEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnTakenRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnManProperties As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnManEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnManRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ColOverTimeTakenComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeMadeComment As System.Windows.Forms.ColumnHeader
End Class
