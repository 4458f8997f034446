<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetDatebar
    Inherits DevComponents.DotNetBar.OfficeForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetDatebar))
        Me.HighlighterDateBar = New DevComponents.DotNetBar.Validator.Highlighter
        Me.tlpSetdatebar = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpEditDateBar = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.tlpEditDateBars = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstDateBarItems = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colCaption = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colStart = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colEnd = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnNewDateBarItem = New DevComponents.DotNetBar.ButtonX
        Me.btnEditDateBarItem = New DevComponents.DotNetBar.ButtonX
        Me.btnDeleteDateBarItem = New DevComponents.DotNetBar.ButtonX
        Me.pnl_header = New System.Windows.Forms.Panel
        Me.lblPreview = New DevComponents.DotNetBar.LabelX
        Me.lblPreviewCaption = New DevComponents.DotNetBar.LabelX
        Me.lblDateBarName = New DevComponents.DotNetBar.LabelX
        Me.lblBGColour = New DevComponents.DotNetBar.LabelX
        Me.cpTextColour = New DevComponents.DotNetBar.ColorPickerButton
        Me.cpBGColour = New DevComponents.DotNetBar.ColorPickerButton
        Me.lblTextColour = New DevComponents.DotNetBar.LabelX
        Me.txtDateBarName = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX
        Me.btnSave = New DevComponents.DotNetBar.ButtonX
        Me.tlpSetdatebar.SuspendLayout()
        Me.grpEditDateBar.SuspendLayout()
        Me.tlpEditDateBars.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnl_header.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'HighlighterDateBar
        '
        Me.HighlighterDateBar.ContainerControl = Me
        resources.ApplyResources(Me.HighlighterDateBar, "HighlighterDateBar")
        Me.HighlighterDateBar.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'tlpSetdatebar
        '
        resources.ApplyResources(Me.tlpSetdatebar, "tlpSetdatebar")
        Me.tlpSetdatebar.Controls.Add(Me.grpEditDateBar, 0, 1)
        Me.tlpSetdatebar.Controls.Add(Me.pnl_header, 0, 0)
        Me.tlpSetdatebar.Controls.Add(Me.FlowLayoutPanel2, 0, 2)
        Me.HighlighterDateBar.SetHighlightColor(Me.tlpSetdatebar, CType(resources.GetObject("tlpSetdatebar.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.tlpSetdatebar, CType(resources.GetObject("tlpSetdatebar.HighlightOnFocus"), Boolean))
        Me.tlpSetdatebar.Name = "tlpSetdatebar"
        '
        'grpEditDateBar
        '
        resources.ApplyResources(Me.grpEditDateBar, "grpEditDateBar")
        Me.grpEditDateBar.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpEditDateBar.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpEditDateBar.Controls.Add(Me.tlpEditDateBars)
        Me.HighlighterDateBar.SetHighlightColor(Me.grpEditDateBar, CType(resources.GetObject("grpEditDateBar.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.grpEditDateBar, CType(resources.GetObject("grpEditDateBar.HighlightOnFocus"), Boolean))
        Me.grpEditDateBar.Name = "grpEditDateBar"
        '
        '
        '
        Me.grpEditDateBar.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackgroundGradient
        Me.grpEditDateBar.Style.BackColorGradientAngle = 90
        Me.grpEditDateBar.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground
        Me.grpEditDateBar.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpEditDateBar.Style.BorderBottomWidth = 1
        Me.grpEditDateBar.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
        Me.grpEditDateBar.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpEditDateBar.Style.BorderLeftWidth = 1
        Me.grpEditDateBar.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpEditDateBar.Style.BorderRightWidth = 1
        Me.grpEditDateBar.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpEditDateBar.Style.BorderTopWidth = 1
        Me.grpEditDateBar.Style.CornerDiameter = 2
        Me.grpEditDateBar.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpEditDateBar.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.grpEditDateBar.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpEditDateBar.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpEditDateBar.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpEditDateBars
        '
        resources.ApplyResources(Me.tlpEditDateBars, "tlpEditDateBars")
        Me.tlpEditDateBars.BackColor = System.Drawing.Color.Transparent
        Me.tlpEditDateBars.Controls.Add(Me.lstDateBarItems, 0, 0)
        Me.tlpEditDateBars.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.HighlighterDateBar.SetHighlightColor(Me.tlpEditDateBars, CType(resources.GetObject("tlpEditDateBars.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.tlpEditDateBars, CType(resources.GetObject("tlpEditDateBars.HighlightOnFocus"), Boolean))
        Me.tlpEditDateBars.Name = "tlpEditDateBars"
        '
        'lstDateBarItems
        '
        resources.ApplyResources(Me.lstDateBarItems, "lstDateBarItems")
        '
        '
        '
        Me.lstDateBarItems.Border.Class = "ListViewBorder"
        Me.lstDateBarItems.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstDateBarItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCaption, Me.colStart, Me.colEnd})
        Me.tlpEditDateBars.SetColumnSpan(Me.lstDateBarItems, 7)
        Me.lstDateBarItems.FullRowSelect = True
        Me.HighlighterDateBar.SetHighlightColor(Me.lstDateBarItems, CType(resources.GetObject("lstDateBarItems.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.lstDateBarItems, CType(resources.GetObject("lstDateBarItems.HighlightOnFocus"), Boolean))
        Me.lstDateBarItems.Name = "lstDateBarItems"
        Me.lstDateBarItems.UseCompatibleStateImageBehavior = False
        Me.lstDateBarItems.View = System.Windows.Forms.View.Details
        '
        'colCaption
        '
        resources.ApplyResources(Me.colCaption, "colCaption")
        '
        'colStart
        '
        resources.ApplyResources(Me.colStart, "colStart")
        '
        'colEnd
        '
        resources.ApplyResources(Me.colEnd, "colEnd")
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.tlpEditDateBars.SetColumnSpan(Me.FlowLayoutPanel1, 7)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnNewDateBarItem)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnEditDateBarItem)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDeleteDateBarItem)
        Me.HighlighterDateBar.SetHighlightColor(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.HighlightOnFocus"), Boolean))
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnNewDateBarItem
        '
        resources.ApplyResources(Me.btnNewDateBarItem, "btnNewDateBarItem")
        Me.btnNewDateBarItem.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNewDateBarItem.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNewDateBarItem.FocusCuesEnabled = False
        Me.HighlighterDateBar.SetHighlightColor(Me.btnNewDateBarItem, CType(resources.GetObject("btnNewDateBarItem.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.btnNewDateBarItem, CType(resources.GetObject("btnNewDateBarItem.HighlightOnFocus"), Boolean))
        Me.btnNewDateBarItem.Name = "btnNewDateBarItem"
        Me.btnNewDateBarItem.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'btnEditDateBarItem
        '
        resources.ApplyResources(Me.btnEditDateBarItem, "btnEditDateBarItem")
        Me.btnEditDateBarItem.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditDateBarItem.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnEditDateBarItem.FocusCuesEnabled = False
        Me.HighlighterDateBar.SetHighlightColor(Me.btnEditDateBarItem, CType(resources.GetObject("btnEditDateBarItem.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.btnEditDateBarItem, CType(resources.GetObject("btnEditDateBarItem.HighlightOnFocus"), Boolean))
        Me.btnEditDateBarItem.Name = "btnEditDateBarItem"
        Me.btnEditDateBarItem.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'btnDeleteDateBarItem
        '
        resources.ApplyResources(Me.btnDeleteDateBarItem, "btnDeleteDateBarItem")
        Me.btnDeleteDateBarItem.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDeleteDateBarItem.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDeleteDateBarItem.FocusCuesEnabled = False
        Me.HighlighterDateBar.SetHighlightColor(Me.btnDeleteDateBarItem, CType(resources.GetObject("btnDeleteDateBarItem.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.btnDeleteDateBarItem, CType(resources.GetObject("btnDeleteDateBarItem.HighlightOnFocus"), Boolean))
        Me.btnDeleteDateBarItem.Name = "btnDeleteDateBarItem"
        Me.btnDeleteDateBarItem.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'pnl_header
        '
        resources.ApplyResources(Me.pnl_header, "pnl_header")
        Me.pnl_header.Controls.Add(Me.lblPreview)
        Me.pnl_header.Controls.Add(Me.lblPreviewCaption)
        Me.pnl_header.Controls.Add(Me.lblDateBarName)
        Me.pnl_header.Controls.Add(Me.lblBGColour)
        Me.pnl_header.Controls.Add(Me.cpTextColour)
        Me.pnl_header.Controls.Add(Me.cpBGColour)
        Me.pnl_header.Controls.Add(Me.lblTextColour)
        Me.pnl_header.Controls.Add(Me.txtDateBarName)
        Me.HighlighterDateBar.SetHighlightColor(Me.pnl_header, CType(resources.GetObject("pnl_header.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.pnl_header, CType(resources.GetObject("pnl_header.HighlightOnFocus"), Boolean))
        Me.pnl_header.Name = "pnl_header"
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        '
        '
        '
        Me.lblPreview.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HighlighterDateBar.SetHighlightColor(Me.lblPreview, CType(resources.GetObject("lblPreview.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.lblPreview, CType(resources.GetObject("lblPreview.HighlightOnFocus"), Boolean))
        Me.lblPreview.Name = "lblPreview"
        '
        'lblPreviewCaption
        '
        resources.ApplyResources(Me.lblPreviewCaption, "lblPreviewCaption")
        '
        '
        '
        Me.lblPreviewCaption.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HighlighterDateBar.SetHighlightColor(Me.lblPreviewCaption, CType(resources.GetObject("lblPreviewCaption.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.lblPreviewCaption, CType(resources.GetObject("lblPreviewCaption.HighlightOnFocus"), Boolean))
        Me.lblPreviewCaption.Name = "lblPreviewCaption"
        '
        'lblDateBarName
        '
        resources.ApplyResources(Me.lblDateBarName, "lblDateBarName")
        '
        '
        '
        Me.lblDateBarName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HighlighterDateBar.SetHighlightColor(Me.lblDateBarName, CType(resources.GetObject("lblDateBarName.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.lblDateBarName, CType(resources.GetObject("lblDateBarName.HighlightOnFocus"), Boolean))
        Me.lblDateBarName.Name = "lblDateBarName"
        '
        'lblBGColour
        '
        resources.ApplyResources(Me.lblBGColour, "lblBGColour")
        '
        '
        '
        Me.lblBGColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HighlighterDateBar.SetHighlightColor(Me.lblBGColour, CType(resources.GetObject("lblBGColour.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.lblBGColour, CType(resources.GetObject("lblBGColour.HighlightOnFocus"), Boolean))
        Me.lblBGColour.Name = "lblBGColour"
        '
        'cpTextColour
        '
        resources.ApplyResources(Me.cpTextColour, "cpTextColour")
        Me.cpTextColour.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpTextColour.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.HighlighterDateBar.SetHighlightColor(Me.cpTextColour, CType(resources.GetObject("cpTextColour.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.cpTextColour, CType(resources.GetObject("cpTextColour.HighlightOnFocus"), Boolean))
        Me.cpTextColour.Image = CType(resources.GetObject("cpTextColour.Image"), System.Drawing.Image)
        Me.cpTextColour.Name = "cpTextColour"
        Me.cpTextColour.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpTextColour.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'cpBGColour
        '
        resources.ApplyResources(Me.cpBGColour, "cpBGColour")
        Me.cpBGColour.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpBGColour.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.HighlighterDateBar.SetHighlightColor(Me.cpBGColour, CType(resources.GetObject("cpBGColour.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.cpBGColour, CType(resources.GetObject("cpBGColour.HighlightOnFocus"), Boolean))
        Me.cpBGColour.Image = CType(resources.GetObject("cpBGColour.Image"), System.Drawing.Image)
        Me.cpBGColour.Name = "cpBGColour"
        Me.cpBGColour.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpBGColour.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'lblTextColour
        '
        resources.ApplyResources(Me.lblTextColour, "lblTextColour")
        '
        '
        '
        Me.lblTextColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HighlighterDateBar.SetHighlightColor(Me.lblTextColour, CType(resources.GetObject("lblTextColour.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.lblTextColour, CType(resources.GetObject("lblTextColour.HighlightOnFocus"), Boolean))
        Me.lblTextColour.Name = "lblTextColour"
        '
        'txtDateBarName
        '
        resources.ApplyResources(Me.txtDateBarName, "txtDateBarName")
        '
        '
        '
        Me.txtDateBarName.Border.Class = "TextBoxBorder"
        Me.txtDateBarName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDateBarName.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtDateBarName.ButtonCustom.DisplayPosition"), Integer)
        Me.txtDateBarName.ButtonCustom.Image = CType(resources.GetObject("txtDateBarName.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtDateBarName.ButtonCustom.Text = resources.GetString("txtDateBarName.ButtonCustom.Text")
        Me.txtDateBarName.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtDateBarName.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtDateBarName.ButtonCustom2.Image = CType(resources.GetObject("txtDateBarName.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtDateBarName.ButtonCustom2.Text = resources.GetString("txtDateBarName.ButtonCustom2.Text")
        Me.HighlighterDateBar.SetHighlightColor(Me.txtDateBarName, CType(resources.GetObject("txtDateBarName.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.txtDateBarName, CType(resources.GetObject("txtDateBarName.HighlightOnFocus"), Boolean))
        Me.txtDateBarName.Name = "txtDateBarName"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnSave)
        Me.HighlighterDateBar.SetHighlightColor(Me.FlowLayoutPanel2, CType(resources.GetObject("FlowLayoutPanel2.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.FlowLayoutPanel2, CType(resources.GetObject("FlowLayoutPanel2.HighlightOnFocus"), Boolean))
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCancel.FocusCuesEnabled = False
        Me.HighlighterDateBar.SetHighlightColor(Me.btnCancel, CType(resources.GetObject("btnCancel.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.btnCancel, CType(resources.GetObject("btnCancel.HighlightOnFocus"), Boolean))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSave.FocusCuesEnabled = False
        Me.HighlighterDateBar.SetHighlightColor(Me.btnSave, CType(resources.GetObject("btnSave.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me.btnSave, CType(resources.GetObject("btnSave.HighlightOnFocus"), Boolean))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'FormSetDatebar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpSetdatebar)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.HighlighterDateBar.SetHighlightColor(Me, CType(resources.GetObject("$this.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.HighlighterDateBar.SetHighlightOnFocus(Me, CType(resources.GetObject("$this.HighlightOnFocus"), Boolean))
        Me.Name = "FormSetDatebar"
        Me.tlpSetdatebar.ResumeLayout(False)
        Me.grpEditDateBar.ResumeLayout(False)
        Me.tlpEditDateBars.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnl_header.ResumeLayout(False)
        Me.pnl_header.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpSetdatebar As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents grpEditDateBar As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpEditDateBars As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lstDateBarItems As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colCaption As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStart As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnl_header As System.Windows.Forms.Panel
    Friend WithEvents lblBGColour As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpTextColour As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents cpBGColour As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents lblTextColour As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDateBarName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblDateBarName As DevComponents.DotNetBar.LabelX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnNewDateBarItem As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDeleteDateBarItem As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents HighlighterDateBar As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents btnEditDateBarItem As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblPreviewCaption As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblPreview As DevComponents.DotNetBar.LabelX

End Class
