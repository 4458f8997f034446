<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormActivePassiveOverview
    Inherits DevComponents.DotNetBar.OfficeForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormActivePassiveOverview))
        Me.lvActive = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colActiveName = New System.Windows.Forms.ColumnHeader()
        Me.colActiveOrgUnit = New System.Windows.Forms.ColumnHeader()
        Me.gpActive = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.gpPassive = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lvPassive = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colPassiveName = New System.Windows.Forms.ColumnHeader()
        Me.colPassiveOrgUnit = New System.Windows.Forms.ColumnHeader()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.gpActive.SuspendLayout()
        Me.gpPassive.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvActive
        '
        '
        '
        '
        Me.lvActive.Border.Class = "ListViewBorder"
        Me.lvActive.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lvActive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colActiveName, Me.colActiveOrgUnit})
        resources.ApplyResources(Me.lvActive, "lvActive")
        Me.lvActive.FullRowSelect = True
        Me.lvActive.Name = "lvActive"
        Me.lvActive.UseCompatibleStateImageBehavior = False
        Me.lvActive.View = System.Windows.Forms.View.Details
        '
        'colActiveName
        '
        resources.ApplyResources(Me.colActiveName, "colActiveName")
        '
        'colActiveOrgUnit
        '
        resources.ApplyResources(Me.colActiveOrgUnit, "colActiveOrgUnit")
        '
        'gpActive
        '
        Me.gpActive.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpActive.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpActive.Controls.Add(Me.lvActive)
        resources.ApplyResources(Me.gpActive, "gpActive")
        Me.gpActive.Name = "gpActive"
        '
        '
        '
        Me.gpActive.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpActive.Style.BackColorGradientAngle = 90
        Me.gpActive.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpActive.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpActive.Style.BorderBottomWidth = 1
        Me.gpActive.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpActive.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpActive.Style.BorderLeftWidth = 1
        Me.gpActive.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpActive.Style.BorderRightWidth = 1
        Me.gpActive.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpActive.Style.BorderTopWidth = 1
        Me.gpActive.Style.CornerDiameter = 4
        Me.gpActive.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpActive.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpActive.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpActive.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpActive.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpActive.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'gpPassive
        '
        Me.gpPassive.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpPassive.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpPassive.Controls.Add(Me.lvPassive)
        resources.ApplyResources(Me.gpPassive, "gpPassive")
        Me.gpPassive.Name = "gpPassive"
        '
        '
        '
        Me.gpPassive.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.gpPassive.Style.BackColorGradientAngle = 90
        Me.gpPassive.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.gpPassive.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpPassive.Style.BorderBottomWidth = 1
        Me.gpPassive.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.gpPassive.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpPassive.Style.BorderLeftWidth = 1
        Me.gpPassive.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpPassive.Style.BorderRightWidth = 1
        Me.gpPassive.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpPassive.Style.BorderTopWidth = 1
        Me.gpPassive.Style.CornerDiameter = 4
        Me.gpPassive.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpPassive.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpPassive.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.gpPassive.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpPassive.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpPassive.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lvPassive
        '
        '
        '
        '
        Me.lvPassive.Border.Class = "ListViewBorder"
        Me.lvPassive.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lvPassive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPassiveName, Me.colPassiveOrgUnit})
        resources.ApplyResources(Me.lvPassive, "lvPassive")
        Me.lvPassive.FullRowSelect = True
        Me.lvPassive.Name = "lvPassive"
        Me.lvPassive.UseCompatibleStateImageBehavior = False
        Me.lvPassive.View = System.Windows.Forms.View.Details
        '
        'colPassiveName
        '
        resources.ApplyResources(Me.colPassiveName, "colPassiveName")
        '
        'colPassiveOrgUnit
        '
        resources.ApplyResources(Me.colPassiveOrgUnit, "colPassiveOrgUnit")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.gpActive, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gpPassive, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormActivePassiveOverview
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.MaximizeBox = False
        Me.Name = "FormActivePassiveOverview"
        Me.gpActive.ResumeLayout(False)
        Me.gpPassive.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvActive As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents gpActive As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents gpPassive As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents colActiveName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colActiveOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvPassive As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colPassiveName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPassiveOrgUnit As System.Windows.Forms.ColumnHeader
End Class
