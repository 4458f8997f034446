<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelOrganisationalUnits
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelOrganisationalUnits))
        Me.imglOrganisationTreeview = New System.Windows.Forms.ImageList(Me.components)
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxEditOrgUnit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsepOrgAdd = New System.Windows.Forms.ToolStripSeparator()
        Me.AddOrganisationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsepOrgMenu = New System.Windows.Forms.ToolStripSeparator()
        Me.AddEmployeeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteEmployeeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsepProperties = New System.Windows.Forms.ToolStripSeparator()
        Me.UnitPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gpBackground = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.dtlpLayouter = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.trwOrganisation = New System.Windows.Forms.TreeView()
        Me.lblCompanyName = New DevComponents.DotNetBar.LabelX()
        Me.ctxEditOrgUnit.SuspendLayout()
        Me.gpBackground.SuspendLayout()
        Me.dtlpLayouter.SuspendLayout()
        Me.SuspendLayout()
        '
        'imglOrganisationTreeview
        '
        Me.imglOrganisationTreeview.ImageStream = CType(resources.GetObject("imglOrganisationTreeview.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglOrganisationTreeview.TransparentColor = System.Drawing.Color.Transparent
        Me.imglOrganisationTreeview.Images.SetKeyName(0, "office-building.png")
        Me.imglOrganisationTreeview.Images.SetKeyName(1, "Organisation_yellow.png")
        '
        'EditToolStripMenuItem
        '
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        '
        'DeleteToolStripMenuItem
        '
        resources.ApplyResources(Me.DeleteToolStripMenuItem, "DeleteToolStripMenuItem")
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        '
        'ctxEditOrgUnit
        '
        Me.ctxEditOrgUnit.BackColor = System.Drawing.Color.Beige
        Me.ctxEditOrgUnit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditToolStripMenuItem, Me.tsepOrgAdd, Me.AddOrganisationToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.tsepOrgMenu, Me.AddEmployeeToolStripMenuItem, Me.DeleteEmployeeToolStripMenuItem, Me.tsepProperties, Me.UnitPropertiesToolStripMenuItem})
        Me.ctxEditOrgUnit.Name = "ctxEditOrgUnit"
        resources.ApplyResources(Me.ctxEditOrgUnit, "ctxEditOrgUnit")
        '
        'tsepOrgAdd
        '
        Me.tsepOrgAdd.Name = "tsepOrgAdd"
        resources.ApplyResources(Me.tsepOrgAdd, "tsepOrgAdd")
        '
        'AddOrganisationToolStripMenuItem
        '
        resources.ApplyResources(Me.AddOrganisationToolStripMenuItem, "AddOrganisationToolStripMenuItem")
        Me.AddOrganisationToolStripMenuItem.Name = "AddOrganisationToolStripMenuItem"
        '
        'tsepOrgMenu
        '
        Me.tsepOrgMenu.Name = "tsepOrgMenu"
        resources.ApplyResources(Me.tsepOrgMenu, "tsepOrgMenu")
        '
        'AddEmployeeToolStripMenuItem
        '
        resources.ApplyResources(Me.AddEmployeeToolStripMenuItem, "AddEmployeeToolStripMenuItem")
        Me.AddEmployeeToolStripMenuItem.Name = "AddEmployeeToolStripMenuItem"
        '
        'DeleteEmployeeToolStripMenuItem
        '
        resources.ApplyResources(Me.DeleteEmployeeToolStripMenuItem, "DeleteEmployeeToolStripMenuItem")
        Me.DeleteEmployeeToolStripMenuItem.Name = "DeleteEmployeeToolStripMenuItem"
        '
        'tsepProperties
        '
        Me.tsepProperties.Name = "tsepProperties"
        resources.ApplyResources(Me.tsepProperties, "tsepProperties")
        '
        'UnitPropertiesToolStripMenuItem
        '
        resources.ApplyResources(Me.UnitPropertiesToolStripMenuItem, "UnitPropertiesToolStripMenuItem")
        Me.UnitPropertiesToolStripMenuItem.Name = "UnitPropertiesToolStripMenuItem"
        '
        'gpBackground
        '
        '
        '
        '
        Me.gpBackground.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpBackground.Style.BackColorGradientAngle = 90
        Me.gpBackground.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpBackground.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBackground.Style.BorderBottomWidth = 1
        Me.gpBackground.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpBackground.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBackground.Style.BorderLeftWidth = 1
        Me.gpBackground.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBackground.Style.BorderRightWidth = 1
        Me.gpBackground.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpBackground.Style.BorderTopWidth = 1
        Me.gpBackground.Style.CornerDiameter = 4
        Me.gpBackground.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpBackground.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpBackground.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpBackground.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.gpBackground.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpBackground.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpBackground.Controls.Add(Me.dtlpLayouter)
        resources.ApplyResources(Me.gpBackground, "gpBackground")
        Me.gpBackground.Name = "gpBackground"
        Me.gpBackground.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.gpBackground.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'dtlpLayouter
        '
        resources.ApplyResources(Me.dtlpLayouter, "dtlpLayouter")
        Me.dtlpLayouter.Controls.Add(Me.trwOrganisation, 0, 1)
        Me.dtlpLayouter.Controls.Add(Me.lblCompanyName, 0, 0)
        Me.dtlpLayouter.Name = "dtlpLayouter"
        '
        'trwOrganisation
        '
        Me.trwOrganisation.AllowDrop = True
        Me.trwOrganisation.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.trwOrganisation.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.trwOrganisation, "trwOrganisation")
        Me.trwOrganisation.HideSelection = False
        Me.trwOrganisation.ImageList = Me.imglOrganisationTreeview
        Me.trwOrganisation.LabelEdit = True
        Me.trwOrganisation.Name = "trwOrganisation"
        Me.trwOrganisation.Nodes.AddRange(New System.Windows.Forms.TreeNode() {CType(resources.GetObject("trwOrganisation.Nodes"), System.Windows.Forms.TreeNode)})
        '
        'lblCompanyName
        '
        resources.ApplyResources(Me.lblCompanyName, "lblCompanyName")
        '
        '
        '
        Me.lblCompanyName.BackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.lblCompanyName.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblCompanyName.BackgroundStyle.BorderBottomWidth = 1
        Me.lblCompanyName.BackgroundStyle.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.lblCompanyName.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblCompanyName.BackgroundStyle.BorderLeftWidth = 1
        Me.lblCompanyName.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblCompanyName.BackgroundStyle.BorderRightWidth = 1
        Me.lblCompanyName.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblCompanyName.BackgroundStyle.BorderTopWidth = 1
        Me.lblCompanyName.BackgroundStyle.CornerDiameter = 3
        Me.lblCompanyName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.PaddingBottom = 1
        Me.lblCompanyName.PaddingLeft = 1
        Me.lblCompanyName.PaddingRight = 1
        Me.lblCompanyName.PaddingTop = 1
        Me.lblCompanyName.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'PanelOrganisationalUnits
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.gpBackground)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(210, 233)
        Me.Name = "PanelOrganisationalUnits"
        Me.ctxEditOrgUnit.ResumeLayout(False)
        Me.gpBackground.ResumeLayout(False)
        Me.gpBackground.PerformLayout()
        Me.dtlpLayouter.ResumeLayout(False)
        Me.dtlpLayouter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imglOrganisationTreeview As System.Windows.Forms.ImageList
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxEditOrgUnit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddEmployeeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteEmployeeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsepOrgMenu As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnitPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsepProperties As System.Windows.Forms.ToolStripSeparator
    Public WithEvents trwOrganisation As System.Windows.Forms.TreeView
    Friend WithEvents dtlpLayouter As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lblCompanyName As DevComponents.DotNetBar.LabelX
    Friend WithEvents gpBackground As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tsepOrgAdd As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddOrganisationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
