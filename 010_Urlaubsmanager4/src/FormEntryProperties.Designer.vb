<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEntryProperties
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEntryProperties))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.imgEntryInformations = New System.Windows.Forms.ImageList(Me.components)
        Me.tcpMessageLog = New DevComponents.DotNetBar.TabControlPanel
        Me.lstMessageLog = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colImg = New System.Windows.Forms.ColumnHeader
        Me.colSent = New System.Windows.Forms.ColumnHeader
        Me.colSender = New System.Windows.Forms.ColumnHeader
        Me.ColRecipient = New System.Windows.Forms.ColumnHeader
        Me.colMessage = New System.Windows.Forms.ColumnHeader
        Me.colRead = New System.Windows.Forms.ColumnHeader
        Me.tiMessageLog = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tlpUserEntries = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnClose = New DevComponents.DotNetBar.ButtonX
        Me.btnPrint = New DevComponents.DotNetBar.ButtonX
        Me.tcEntryProperties = New DevComponents.DotNetBar.TabControl
        Me.tcpInformations = New DevComponents.DotNetBar.TabControlPanel
        Me.dgxEntryProperties = New DevComponents.DotNetBar.Controls.DataGridViewX
        Me.colxIcon = New System.Windows.Forms.DataGridViewImageColumn
        Me.colxProperty = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
        Me.colxValue = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
        Me.tiInformations = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpOther = New DevComponents.DotNetBar.TabControlPanel
        Me.btnSendRequestMail = New DevComponents.DotNetBar.ButtonX
        Me.btnDelete = New DevComponents.DotNetBar.ButtonX
        Me.gpDeputy = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.btnReassign = New DevComponents.DotNetBar.ButtonX
        Me.btnRestore = New DevComponents.DotNetBar.ButtonX
        Me.gpCalculation = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.btnRecalculate = New DevComponents.DotNetBar.ButtonX
        Me.tiOther = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpMessageLog.SuspendLayout()
        Me.tlpUserEntries.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        CType(Me.tcEntryProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcEntryProperties.SuspendLayout()
        Me.tcpInformations.SuspendLayout()
        CType(Me.dgxEntryProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcpOther.SuspendLayout()
        Me.gpDeputy.SuspendLayout()
        Me.gpCalculation.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgEntryInformations
        '
        Me.imgEntryInformations.ImageStream = CType(resources.GetObject("imgEntryInformations.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgEntryInformations.TransparentColor = System.Drawing.Color.Transparent
        Me.imgEntryInformations.Images.SetKeyName(0, "Applicate.png")
        Me.imgEntryInformations.Images.SetKeyName(1, "User.png")
        Me.imgEntryInformations.Images.SetKeyName(2, "calendar_1.png")
        Me.imgEntryInformations.Images.SetKeyName(3, "Key.png")
        Me.imgEntryInformations.Images.SetKeyName(4, "Message.png")
        Me.imgEntryInformations.Images.SetKeyName(5, "Apply.png")
        '
        'tcpMessageLog
        '
        Me.tcpMessageLog.Controls.Add(Me.lstMessageLog)
        resources.ApplyResources(Me.tcpMessageLog, "tcpMessageLog")
        Me.tcpMessageLog.Name = "tcpMessageLog"
        Me.tcpMessageLog.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpMessageLog.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpMessageLog.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpMessageLog.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpMessageLog.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpMessageLog.Style.GradientAngle = 90
        Me.tcpMessageLog.TabItem = Me.tiMessageLog
        '
        'lstMessageLog
        '
        '
        '
        '
        Me.lstMessageLog.Border.Class = "ListViewBorder"
        Me.lstMessageLog.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstMessageLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colImg, Me.colSent, Me.colSender, Me.ColRecipient, Me.colMessage, Me.colRead})
        resources.ApplyResources(Me.lstMessageLog, "lstMessageLog")
        Me.lstMessageLog.FullRowSelect = True
        Me.lstMessageLog.Name = "lstMessageLog"
        Me.lstMessageLog.SmallImageList = Me.imgEntryInformations
        Me.lstMessageLog.UseCompatibleStateImageBehavior = False
        Me.lstMessageLog.View = System.Windows.Forms.View.Details
        '
        'colImg
        '
        resources.ApplyResources(Me.colImg, "colImg")
        '
        'colSent
        '
        resources.ApplyResources(Me.colSent, "colSent")
        '
        'colSender
        '
        resources.ApplyResources(Me.colSender, "colSender")
        '
        'ColRecipient
        '
        resources.ApplyResources(Me.ColRecipient, "ColRecipient")
        '
        'colMessage
        '
        resources.ApplyResources(Me.colMessage, "colMessage")
        '
        'colRead
        '
        resources.ApplyResources(Me.colRead, "colRead")
        '
        'tiMessageLog
        '
        Me.tiMessageLog.AttachedControl = Me.tcpMessageLog
        Me.tiMessageLog.Name = "tiMessageLog"
        resources.ApplyResources(Me.tiMessageLog, "tiMessageLog")
        '
        'tlpUserEntries
        '
        resources.ApplyResources(Me.tlpUserEntries, "tlpUserEntries")
        Me.tlpUserEntries.Controls.Add(Me.flpButtons, 0, 1)
        Me.tlpUserEntries.Controls.Add(Me.tcEntryProperties, 0, 0)
        Me.tlpUserEntries.Name = "tlpUserEntries"
        '
        'flpButtons
        '
        Me.flpButtons.Controls.Add(Me.btnClose)
        Me.flpButtons.Controls.Add(Me.btnPrint)
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.flpButtons.Name = "flpButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnClose.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPrint.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tcEntryProperties
        '
        Me.tcEntryProperties.CanReorderTabs = True
        Me.tcEntryProperties.Controls.Add(Me.tcpOther)
        Me.tcEntryProperties.Controls.Add(Me.tcpInformations)
        Me.tcEntryProperties.Controls.Add(Me.tcpMessageLog)
        resources.ApplyResources(Me.tcEntryProperties, "tcEntryProperties")
        Me.tcEntryProperties.Name = "tcEntryProperties"
        Me.tcEntryProperties.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tcEntryProperties.SelectedTabIndex = 0
        Me.tcEntryProperties.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.tcEntryProperties.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tcEntryProperties.Tabs.Add(Me.tiInformations)
        Me.tcEntryProperties.Tabs.Add(Me.tiMessageLog)
        Me.tcEntryProperties.Tabs.Add(Me.tiOther)
        Me.tcEntryProperties.ThemeAware = True
        '
        'tcpInformations
        '
        Me.tcpInformations.Controls.Add(Me.dgxEntryProperties)
        resources.ApplyResources(Me.tcpInformations, "tcpInformations")
        Me.tcpInformations.Name = "tcpInformations"
        Me.tcpInformations.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpInformations.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpInformations.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpInformations.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpInformations.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpInformations.Style.GradientAngle = 90
        Me.tcpInformations.TabItem = Me.tiInformations
        '
        'dgxEntryProperties
        '
        Me.dgxEntryProperties.AllowUserToAddRows = False
        Me.dgxEntryProperties.AllowUserToDeleteRows = False
        Me.dgxEntryProperties.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgxEntryProperties.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgxEntryProperties.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgxEntryProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgxEntryProperties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colxIcon, Me.colxProperty, Me.colxValue})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgxEntryProperties.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgxEntryProperties, "dgxEntryProperties")
        Me.dgxEntryProperties.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.dgxEntryProperties.Name = "dgxEntryProperties"
        Me.dgxEntryProperties.ReadOnly = True
        Me.dgxEntryProperties.RowHeadersVisible = False
        Me.dgxEntryProperties.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.[Default]
        Me.dgxEntryProperties.ShowEditingIcon = False
        Me.dgxEntryProperties.ShowRowErrors = False
        '
        'colxIcon
        '
        Me.colxIcon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.NullValue = CType(resources.GetObject("DataGridViewCellStyle1.NullValue"), Object)
        Me.colxIcon.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.colxIcon, "colxIcon")
        Me.colxIcon.Name = "colxIcon"
        Me.colxIcon.ReadOnly = True
        '
        'colxProperty
        '
        Me.colxProperty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colxProperty.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.colxProperty, "colxProperty")
        Me.colxProperty.Name = "colxProperty"
        Me.colxProperty.ReadOnly = True
        Me.colxProperty.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'colxValue
        '
        Me.colxValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colxValue.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.colxValue, "colxValue")
        Me.colxValue.Name = "colxValue"
        Me.colxValue.ReadOnly = True
        Me.colxValue.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'tiInformations
        '
        Me.tiInformations.AttachedControl = Me.tcpInformations
        Me.tiInformations.Name = "tiInformations"
        resources.ApplyResources(Me.tiInformations, "tiInformations")
        '
        'tcpOther
        '
        Me.tcpOther.Controls.Add(Me.btnSendRequestMail)
        Me.tcpOther.Controls.Add(Me.btnDelete)
        Me.tcpOther.Controls.Add(Me.gpDeputy)
        Me.tcpOther.Controls.Add(Me.gpCalculation)
        resources.ApplyResources(Me.tcpOther, "tcpOther")
        Me.tcpOther.Name = "tcpOther"
        Me.tcpOther.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpOther.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.tcpOther.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpOther.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.tcpOther.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpOther.Style.GradientAngle = 90
        Me.tcpOther.TabItem = Me.tiOther
        '
        'btnSendRequestMail
        '
        Me.btnSendRequestMail.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSendRequestMail.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnSendRequestMail, "btnSendRequestMail")
        Me.btnSendRequestMail.Name = "btnSendRequestMail"
        Me.btnSendRequestMail.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnDelete
        '
        Me.btnDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'gpDeputy
        '
        Me.gpDeputy.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpDeputy.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpDeputy.Controls.Add(Me.btnReassign)
        Me.gpDeputy.Controls.Add(Me.btnRestore)
        resources.ApplyResources(Me.gpDeputy, "gpDeputy")
        Me.gpDeputy.Name = "gpDeputy"
        '
        '
        '
        Me.gpDeputy.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpDeputy.Style.BackColorGradientAngle = 90
        Me.gpDeputy.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpDeputy.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDeputy.Style.BorderBottomWidth = 1
        Me.gpDeputy.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpDeputy.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDeputy.Style.BorderLeftWidth = 1
        Me.gpDeputy.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDeputy.Style.BorderRightWidth = 1
        Me.gpDeputy.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpDeputy.Style.BorderTopWidth = 1
        Me.gpDeputy.Style.CornerDiameter = 4
        Me.gpDeputy.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpDeputy.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.gpDeputy.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpDeputy.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpDeputy.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnReassign
        '
        Me.btnReassign.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReassign.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnReassign, "btnReassign")
        Me.btnReassign.Name = "btnReassign"
        Me.btnReassign.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRestore
        '
        Me.btnRestore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRestore.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnRestore, "btnRestore")
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'gpCalculation
        '
        Me.gpCalculation.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpCalculation.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpCalculation.Controls.Add(Me.btnRecalculate)
        resources.ApplyResources(Me.gpCalculation, "gpCalculation")
        Me.gpCalculation.Name = "gpCalculation"
        '
        '
        '
        Me.gpCalculation.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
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
        Me.gpCalculation.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpCalculation.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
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
        'btnRecalculate
        '
        Me.btnRecalculate.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecalculate.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnRecalculate, "btnRecalculate")
        Me.btnRecalculate.Name = "btnRecalculate"
        Me.btnRecalculate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tiOther
        '
        Me.tiOther.AttachedControl = Me.tcpOther
        Me.tiOther.Name = "tiOther"
        resources.ApplyResources(Me.tiOther, "tiOther")
        '
        'FormEntryProperties
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpUserEntries)
        Me.Name = "FormEntryProperties"
        Me.tcpMessageLog.ResumeLayout(False)
        Me.tlpUserEntries.ResumeLayout(False)
        Me.flpButtons.ResumeLayout(False)
        CType(Me.tcEntryProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcEntryProperties.ResumeLayout(False)
        Me.tcpInformations.ResumeLayout(False)
        CType(Me.dgxEntryProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcpOther.ResumeLayout(False)
        Me.gpDeputy.ResumeLayout(False)
        Me.gpCalculation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpUserEntries As DoubleBufferedTableLayoutPanel
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tcEntryProperties As DevComponents.DotNetBar.TabControl
    Friend WithEvents tcpInformations As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiInformations As DevComponents.DotNetBar.TabItem
    Friend WithEvents tcpMessageLog As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents lstMessageLog As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colSent As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSender As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColRecipient As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMessage As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiMessageLog As DevComponents.DotNetBar.TabItem
    Friend WithEvents tcpOther As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tiOther As DevComponents.DotNetBar.TabItem
    Friend WithEvents imgEntryInformations As System.Windows.Forms.ImageList
    Friend WithEvents colImg As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRead As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSendRequestMail As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents gpDeputy As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents btnReassign As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRestore As DevComponents.DotNetBar.ButtonX
    Friend WithEvents gpCalculation As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents btnRecalculate As DevComponents.DotNetBar.ButtonX
    Friend WithEvents dgxEntryProperties As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents colxIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colxProperty As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colxValue As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
End Class
