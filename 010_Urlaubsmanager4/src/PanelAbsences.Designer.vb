<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelAbsences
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelAbsences))
        Me.HighlighterAbsences = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpAbsencesDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
        Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.grpAbsences = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpAbsences = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstvAbsences = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColMSExchange = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOutOfOffice = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpAbsencesButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnEditAbsence = New DevComponents.DotNetBar.ButtonX()
        Me.btnNewAbsence = New DevComponents.DotNetBar.ButtonX()
        Me.btnDeleteAbsence = New DevComponents.DotNetBar.ButtonX()
        Me.pnlBackdrop = New DevComponents.DotNetBar.PanelEx()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.flpAbsencesDefaultButtons.SuspendLayout()
        Me.grpAbsences.SuspendLayout()
        Me.tlpAbsences.SuspendLayout()
        Me.tlpAbsencesButtons.SuspendLayout()
        Me.pnlBackdrop.SuspendLayout()
        Me.SuspendLayout()
        '
        'HighlighterAbsences
        '
        Me.HighlighterAbsences.ContainerControl = Me
        Me.HighlighterAbsences.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'DoubleBufferedTableLayoutPanel1
        '
        Me.DoubleBufferedTableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.flpAbsencesDefaultButtons, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.grpAbsences, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'flpAbsencesDefaultButtons
        '
        resources.ApplyResources(Me.flpAbsencesDefaultButtons, "flpAbsencesDefaultButtons")
        Me.flpAbsencesDefaultButtons.Controls.Add(Me.btnPopUpOut)
        Me.flpAbsencesDefaultButtons.Controls.Add(Me.btnPopUpIn)
        Me.flpAbsencesDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpAbsencesDefaultButtons.Name = "flpAbsencesDefaultButtons"
        '
        'btnPopUpOut
        '
        Me.btnPopUpOut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpOut.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnPopUpOut.Image = CType(resources.GetObject("btnPopUpOut.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpOut, "btnPopUpOut")
        Me.btnPopUpOut.Name = "btnPopUpOut"
        Me.btnPopUpOut.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPopUpIn
        '
        Me.btnPopUpIn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpIn.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnPopUpIn.Image = CType(resources.GetObject("btnPopUpIn.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpIn, "btnPopUpIn")
        Me.btnPopUpIn.Name = "btnPopUpIn"
        Me.btnPopUpIn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpAbsences
        '
        Me.grpAbsences.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAbsences.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAbsences.Controls.Add(Me.tlpAbsences)
        resources.ApplyResources(Me.grpAbsences, "grpAbsences")
        Me.grpAbsences.Name = "grpAbsences"
        Me.grpAbsences.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAbsences.Style.BackColorGradientAngle = 90
        Me.grpAbsences.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAbsences.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsences.Style.BorderBottomWidth = 1
        Me.grpAbsences.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAbsences.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsences.Style.BorderLeftWidth = 1
        Me.grpAbsences.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsences.Style.BorderRightWidth = 1
        Me.grpAbsences.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbsences.Style.BorderTopWidth = 1
        Me.grpAbsences.Style.CornerDiameter = 4
        Me.grpAbsences.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAbsences.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAbsences.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpAbsences.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAbsences.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAbsences.TitleImage = CType(resources.GetObject("grpAbsences.TitleImage"), System.Drawing.Image)
        '
        'tlpAbsences
        '
        Me.tlpAbsences.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAbsences, "tlpAbsences")
        Me.tlpAbsences.Controls.Add(Me.lstvAbsences, 0, 0)
        Me.tlpAbsences.Controls.Add(Me.tlpAbsencesButtons, 1, 0)
        Me.tlpAbsences.Name = "tlpAbsences"
        '
        'lstvAbsences
        '
        Me.lstvAbsences.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstvAbsences.Border.Class = "ListViewBorder"
        Me.lstvAbsences.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvAbsences.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColClass, Me.ColStatus, Me.ColMSExchange, Me.ColOutOfOffice})
        resources.ApplyResources(Me.lstvAbsences, "lstvAbsences")
        Me.lstvAbsences.FullRowSelect = True
        Me.lstvAbsences.HideSelection = False
        Me.lstvAbsences.MultiSelect = False
        Me.lstvAbsences.Name = "lstvAbsences"
        Me.lstvAbsences.UseCompatibleStateImageBehavior = False
        Me.lstvAbsences.View = System.Windows.Forms.View.Details
        '
        'ColName
        '
        resources.ApplyResources(Me.ColName, "ColName")
        '
        'ColClass
        '
        resources.ApplyResources(Me.ColClass, "ColClass")
        '
        'ColStatus
        '
        resources.ApplyResources(Me.ColStatus, "ColStatus")
        '
        'ColMSExchange
        '
        resources.ApplyResources(Me.ColMSExchange, "ColMSExchange")
        '
        'ColOutOfOffice
        '
        resources.ApplyResources(Me.ColOutOfOffice, "ColOutOfOffice")
        '
        'tlpAbsencesButtons
        '
        Me.tlpAbsencesButtons.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAbsencesButtons, "tlpAbsencesButtons")
        Me.tlpAbsencesButtons.Controls.Add(Me.btnEditAbsence, 0, 3)
        Me.tlpAbsencesButtons.Controls.Add(Me.btnNewAbsence, 0, 0)
        Me.tlpAbsencesButtons.Controls.Add(Me.btnDeleteAbsence, 0, 2)
        Me.tlpAbsencesButtons.Name = "tlpAbsencesButtons"
        '
        'btnEditAbsence
        '
        Me.btnEditAbsence.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditAbsence.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnEditAbsence, "btnEditAbsence")
        Me.btnEditAbsence.Image = CType(resources.GetObject("btnEditAbsence.Image"), System.Drawing.Image)
        Me.btnEditAbsence.Name = "btnEditAbsence"
        Me.btnEditAbsence.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEditAbsence.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnNewAbsence
        '
        Me.btnNewAbsence.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNewAbsence.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnNewAbsence, "btnNewAbsence")
        Me.btnNewAbsence.Image = CType(resources.GetObject("btnNewAbsence.Image"), System.Drawing.Image)
        Me.btnNewAbsence.Name = "btnNewAbsence"
        Me.btnNewAbsence.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNewAbsence.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnDeleteAbsence
        '
        Me.btnDeleteAbsence.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDeleteAbsence.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnDeleteAbsence, "btnDeleteAbsence")
        Me.btnDeleteAbsence.Image = CType(resources.GetObject("btnDeleteAbsence.Image"), System.Drawing.Image)
        Me.btnDeleteAbsence.Name = "btnDeleteAbsence"
        Me.btnDeleteAbsence.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDeleteAbsence.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'pnlBackdrop
        '
        Me.pnlBackdrop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBackdrop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlBackdrop.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        resources.ApplyResources(Me.pnlBackdrop, "pnlBackdrop")
        Me.pnlBackdrop.Name = "pnlBackdrop"
        Me.pnlBackdrop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBackdrop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlBackdrop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlBackdrop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBackdrop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlBackdrop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlBackdrop.Style.GradientAngle = 90
        '
        'PanelAbsences
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlBackdrop)
        Me.Name = "PanelAbsences"
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.PerformLayout()
        Me.flpAbsencesDefaultButtons.ResumeLayout(False)
        Me.grpAbsences.ResumeLayout(False)
        Me.tlpAbsences.ResumeLayout(False)
        Me.tlpAbsencesButtons.ResumeLayout(False)
        Me.pnlBackdrop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents grpAbsences As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpAbsences As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lstvAbsences As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents flpAbsencesDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColMSExchange As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOutOfOffice As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlpAbsencesButtons As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents btnDeleteAbsence As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNewAbsence As DevComponents.DotNetBar.ButtonX
    Friend WithEvents HighlighterAbsences As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlBackdrop As DevComponents.DotNetBar.PanelEx
    Friend WithEvents btnEditAbsence As DevComponents.DotNetBar.ButtonX

End Class
