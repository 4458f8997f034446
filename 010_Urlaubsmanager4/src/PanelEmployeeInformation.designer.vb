<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelEmployeeInformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelEmployeeInformation))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.expnlLeaveData = New DevComponents.DotNetBar.ExpandablePanel()
        Me.dgxEmployeeInformations = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.colxIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colxProperty = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.colxValue = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.expUserInformations = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtMemo = New DevComponents.DotNetBar.LabelX()
        Me.expnlMemo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.imgEmployeeInformation = New System.Windows.Forms.ImageList(Me.components)
        Me.expnlLeaveData.SuspendLayout()
        CType(Me.dgxEmployeeInformations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.expUserInformations.SuspendLayout()
        Me.SuspendLayout()
        '
        'expnlLeaveData
        '
        Me.expnlLeaveData.AnimationTime = 50
        resources.ApplyResources(Me.expnlLeaveData, "expnlLeaveData")
        '
        '
        '
        Me.expnlLeaveData.CanvasColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.expnlLeaveData.ColorSchemeStyle = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.expnlLeaveData.Controls.Add(Me.dgxEmployeeInformations)
        Me.expnlLeaveData.ExpandOnTitleClick = True
        Me.expnlLeaveData.HideControlsWhenCollapsed = True
        Me.expnlLeaveData.Name = "expnlLeaveData"
        '
        '
        '
        Me.expnlLeaveData.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlLeaveData.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlLeaveData.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlLeaveData.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expnlLeaveData.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expnlLeaveData.Style.CornerDiameter = 1
        Me.expnlLeaveData.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expnlLeaveData.Style.GradientAngle = 90
        Me.expnlLeaveData.TitleHeight = 18
        '
        '
        '
        Me.expnlLeaveData.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlLeaveData.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlLeaveData.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlLeaveData.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expnlLeaveData.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expnlLeaveData.TitleStyle.CornerDiameter = 1
        Me.expnlLeaveData.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlLeaveData.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expnlLeaveData.TitleStyle.GradientAngle = 90
        '
        'dgxEmployeeInformations
        '
        Me.dgxEmployeeInformations.AllowUserToAddRows = False
        Me.dgxEmployeeInformations.AllowUserToDeleteRows = False
        Me.dgxEmployeeInformations.AllowUserToResizeRows = False
        Me.dgxEmployeeInformations.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgxEmployeeInformations.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgxEmployeeInformations.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgxEmployeeInformations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgxEmployeeInformations.ColumnHeadersVisible = False
        Me.dgxEmployeeInformations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colxIcon, Me.colxProperty, Me.colxValue})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgxEmployeeInformations.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgxEmployeeInformations, "dgxEmployeeInformations")
        Me.dgxEmployeeInformations.EnableHeadersVisualStyles = False
        Me.dgxEmployeeInformations.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.dgxEmployeeInformations.MultiSelect = False
        Me.dgxEmployeeInformations.Name = "dgxEmployeeInformations"
        Me.dgxEmployeeInformations.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgxEmployeeInformations.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgxEmployeeInformations.RowHeadersVisible = False
        Me.dgxEmployeeInformations.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.Default
        Me.dgxEmployeeInformations.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgxEmployeeInformations.ShowEditingIcon = False
        Me.dgxEmployeeInformations.ShowRowErrors = False
        '
        'colxIcon
        '
        Me.colxIcon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle4.NullValue = resources.GetObject("DataGridViewCellStyle2.NullValue")
        Me.colxIcon.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.colxIcon, "colxIcon")
        Me.colxIcon.Name = "colxIcon"
        Me.colxIcon.ReadOnly = True
        '
        'colxProperty
        '
        Me.colxProperty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colxProperty.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colxProperty, "colxProperty")
        Me.colxProperty.Name = "colxProperty"
        Me.colxProperty.ReadOnly = True
        Me.colxProperty.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'colxValue
        '
        Me.colxValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colxValue.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.colxValue, "colxValue")
        Me.colxValue.Name = "colxValue"
        Me.colxValue.ReadOnly = True
        Me.colxValue.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'expUserInformations
        '
        resources.ApplyResources(Me.expUserInformations, "expUserInformations")
        '
        '
        '
        Me.expUserInformations.CanvasColor = System.Drawing.SystemColors.Control
        Me.expUserInformations.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        '
        '
        '
        Me.expUserInformations.ColorSchemeStyle = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.expUserInformations.Controls.Add(Me.txtMemo)
        Me.expUserInformations.Controls.Add(Me.expnlMemo)
        Me.expUserInformations.Controls.Add(Me.expnlLeaveData)
        Me.expUserInformations.HideControlsWhenCollapsed = True
        Me.expUserInformations.Name = "expUserInformations"
        '
        '
        '
        Me.expUserInformations.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expUserInformations.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expUserInformations.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expUserInformations.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expUserInformations.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expUserInformations.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expUserInformations.Style.GradientAngle = 90
        Me.expUserInformations.TitleHeight = 18
        '
        '
        '
        Me.expUserInformations.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expUserInformations.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expUserInformations.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expUserInformations.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expUserInformations.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expUserInformations.TitleStyle.CornerDiameter = 1
        Me.expUserInformations.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expUserInformations.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expUserInformations.TitleStyle.GradientAngle = 90
        '
        'txtMemo
        '
        resources.ApplyResources(Me.txtMemo, "txtMemo")
        Me.txtMemo.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtMemo.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMemo.BackgroundStyle.BorderBottomWidth = 1
        Me.txtMemo.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMemo.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMemo.BackgroundStyle.BorderLeftWidth = 1
        Me.txtMemo.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMemo.BackgroundStyle.BorderRightWidth = 1
        Me.txtMemo.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMemo.BackgroundStyle.BorderTopWidth = 1
        Me.txtMemo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.txtMemo.WordWrap = True
        '
        'expnlMemo
        '
        Me.expnlMemo.AnimationTime = 50
        resources.ApplyResources(Me.expnlMemo, "expnlMemo")
        '
        '
        '
        Me.expnlMemo.CanvasColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.expnlMemo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.expnlMemo.ExpandOnTitleClick = True
        Me.expnlMemo.HideControlsWhenCollapsed = True
        Me.expnlMemo.Name = "expnlMemo"
        '
        '
        '
        Me.expnlMemo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlMemo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlMemo.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlMemo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expnlMemo.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expnlMemo.Style.CornerDiameter = 1
        Me.expnlMemo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expnlMemo.Style.GradientAngle = 90
        Me.expnlMemo.TitleHeight = 18
        '
        '
        '
        Me.expnlMemo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlMemo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlMemo.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlMemo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expnlMemo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expnlMemo.TitleStyle.CornerDiameter = 1
        Me.expnlMemo.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlMemo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expnlMemo.TitleStyle.GradientAngle = 90
        '
        'imgEmployeeInformation
        '
        Me.imgEmployeeInformation.ImageStream = CType(resources.GetObject("imgEmployeeInformation.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgEmployeeInformation.TransparentColor = System.Drawing.Color.Transparent
        Me.imgEmployeeInformation.Images.SetKeyName(0, "Minus.png")
        Me.imgEmployeeInformation.Images.SetKeyName(1, "Plus.png")
        Me.imgEmployeeInformation.Images.SetKeyName(2, "")
        Me.imgEmployeeInformation.Images.SetKeyName(3, "User.png")
        Me.imgEmployeeInformation.Images.SetKeyName(4, "User_grey.png")
        Me.imgEmployeeInformation.Images.SetKeyName(5, "UserFem.png")
        Me.imgEmployeeInformation.Images.SetKeyName(6, "UserFem_grey.png")
        Me.imgEmployeeInformation.Images.SetKeyName(7, "Open.png")
        Me.imgEmployeeInformation.Images.SetKeyName(8, "Mail.png")
        Me.imgEmployeeInformation.Images.SetKeyName(9, "Earth.png")
        Me.imgEmployeeInformation.Images.SetKeyName(10, "Info.png")
        Me.imgEmployeeInformation.Images.SetKeyName(11, "Worktime.png")
        '
        'PanelEmployeeInformation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.expUserInformations)
        Me.DoubleBuffered = True
        Me.Name = "PanelEmployeeInformation"
        Me.expnlLeaveData.ResumeLayout(False)
        CType(Me.dgxEmployeeInformations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.expUserInformations.ResumeLayout(False)
        Me.expUserInformations.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents expnlLeaveData As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents expUserInformations As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents imgEmployeeInformation As System.Windows.Forms.ImageList
    Friend WithEvents dgxEmployeeInformations As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents colxIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colxProperty As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colxValue As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents expnlMemo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtMemo As DevComponents.DotNetBar.LabelX

End Class
