<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHiddenEmployees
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormHiddenEmployees))
        Me.tlpHiddenEmployees = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.Spacer = New DevComponents.DotNetBar.LabelX()
        Me.btnSearch = New DevComponents.DotNetBar.ButtonX()
        Me.txtSearch = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnRight = New DevComponents.DotNetBar.ButtonX()
        Me.btnLeft = New DevComponents.DotNetBar.ButtonX()
        Me.grpUser = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstEmployees = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpHiddenUser = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstHiddenEmployees = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colHiddenName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colHiddenOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpHiddenEmployees.SuspendLayout()
        Me.flpUserInformationsButtons.SuspendLayout()
        Me.grpUser.SuspendLayout()
        Me.grpHiddenUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpHiddenEmployees
        '
        Me.tlpHiddenEmployees.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpHiddenEmployees, "tlpHiddenEmployees")
        Me.tlpHiddenEmployees.Controls.Add(Me.flpUserInformationsButtons, 0, 2)
        Me.tlpHiddenEmployees.Controls.Add(Me.btnRight, 1, 0)
        Me.tlpHiddenEmployees.Controls.Add(Me.btnLeft, 1, 1)
        Me.tlpHiddenEmployees.Controls.Add(Me.grpUser, 0, 0)
        Me.tlpHiddenEmployees.Controls.Add(Me.grpHiddenUser, 2, 0)
        Me.tlpHiddenEmployees.Name = "tlpHiddenEmployees"
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlpHiddenEmployees.SetColumnSpan(Me.flpUserInformationsButtons, 3)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnSave)
        Me.flpUserInformationsButtons.Controls.Add(Me.Spacer)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnSearch)
        Me.flpUserInformationsButtons.Controls.Add(Me.txtSearch)
        Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Spacer
        '
        Me.Spacer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Spacer, "Spacer")
        Me.Spacer.Name = "Spacer"
        '
        'btnSearch
        '
        Me.btnSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSearch.FocusCuesEnabled = False
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'txtSearch
        '
        resources.ApplyResources(Me.txtSearch, "txtSearch")
        '
        '
        '
        Me.txtSearch.Border.Class = "TextBoxBorder"
        Me.txtSearch.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSearch.Name = "txtSearch"
        '
        'btnRight
        '
        Me.btnRight.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRight, "btnRight")
        Me.btnRight.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRight.FocusCuesEnabled = False
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'btnLeft
        '
        Me.btnLeft.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnLeft.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnLeft.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnLeft, "btnLeft")
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'grpUser
        '
        Me.grpUser.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpUser.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpUser.Controls.Add(Me.lstEmployees)
        resources.ApplyResources(Me.grpUser, "grpUser")
        Me.grpUser.Name = "grpUser"
        Me.tlpHiddenEmployees.SetRowSpan(Me.grpUser, 2)
        '
        '
        '
        Me.grpUser.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpUser.Style.BackColorGradientAngle = 90
        Me.grpUser.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpUser.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUser.Style.BorderBottomWidth = 1
        Me.grpUser.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpUser.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUser.Style.BorderLeftWidth = 1
        Me.grpUser.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUser.Style.BorderRightWidth = 1
        Me.grpUser.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpUser.Style.BorderTopWidth = 1
        Me.grpUser.Style.CornerDiameter = 4
        Me.grpUser.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpUser.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpUser.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpUser.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpUser.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstEmployees
        '
        '
        '
        '
        Me.lstEmployees.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstEmployees.CheckBoxes = True
        Me.lstEmployees.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colOrgUnit})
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
        'colOrgUnit
        '
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        '
        'grpHiddenUser
        '
        Me.grpHiddenUser.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpHiddenUser.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpHiddenUser.Controls.Add(Me.lstHiddenEmployees)
        resources.ApplyResources(Me.grpHiddenUser, "grpHiddenUser")
        Me.grpHiddenUser.Name = "grpHiddenUser"
        Me.tlpHiddenEmployees.SetRowSpan(Me.grpHiddenUser, 2)
        '
        '
        '
        Me.grpHiddenUser.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpHiddenUser.Style.BackColorGradientAngle = 90
        Me.grpHiddenUser.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpHiddenUser.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpHiddenUser.Style.BorderBottomWidth = 1
        Me.grpHiddenUser.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpHiddenUser.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpHiddenUser.Style.BorderLeftWidth = 1
        Me.grpHiddenUser.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpHiddenUser.Style.BorderRightWidth = 1
        Me.grpHiddenUser.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpHiddenUser.Style.BorderTopWidth = 1
        Me.grpHiddenUser.Style.CornerDiameter = 4
        Me.grpHiddenUser.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpHiddenUser.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpHiddenUser.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpHiddenUser.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpHiddenUser.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstHiddenEmployees
        '
        '
        '
        '
        Me.lstHiddenEmployees.Border.Class = "ListViewBorder"
        Me.lstHiddenEmployees.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstHiddenEmployees.CheckBoxes = True
        Me.lstHiddenEmployees.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colHiddenName, Me.colHiddenOrgUnit})
        resources.ApplyResources(Me.lstHiddenEmployees, "lstHiddenEmployees")
        Me.lstHiddenEmployees.FullRowSelect = True
        Me.lstHiddenEmployees.HideSelection = False
        Me.lstHiddenEmployees.Name = "lstHiddenEmployees"
        Me.lstHiddenEmployees.UseCompatibleStateImageBehavior = False
        Me.lstHiddenEmployees.View = System.Windows.Forms.View.Details
        '
        'colHiddenName
        '
        resources.ApplyResources(Me.colHiddenName, "colHiddenName")
        '
        'colHiddenOrgUnit
        '
        resources.ApplyResources(Me.colHiddenOrgUnit, "colHiddenOrgUnit")
        '
        'FormHiddenEmployees
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpHiddenEmployees)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Name = "FormHiddenEmployees"
        Me.tlpHiddenEmployees.ResumeLayout(False)
        Me.tlpHiddenEmployees.PerformLayout()
        Me.flpUserInformationsButtons.ResumeLayout(False)
        Me.grpUser.ResumeLayout(False)
        Me.grpHiddenUser.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpHiddenEmployees As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lstEmployees As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRight As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnLeft As DevComponents.DotNetBar.ButtonX
    Friend WithEvents flpUserInformationsButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Spacer As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtSearch As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lstHiddenEmployees As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colHiddenName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHiddenOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpUser As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents grpHiddenUser As DevComponents.DotNetBar.Controls.GroupPanel
End Class
