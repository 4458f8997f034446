<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEvrolorUserSelection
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEvrolorUserSelection))
        Me.tlpEvroLorUserSelection = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSearchUser = New DevComponents.DotNetBar.LabelX()
        Me.txtSearchUser = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.grpResults = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tvResults = New DevComponents.AdvTree.AdvTree()
        Me.colUID = New DevComponents.AdvTree.ColumnHeader()
        Me.colName = New DevComponents.AdvTree.ColumnHeader()
        Me.colPersonalNumber = New DevComponents.AdvTree.ColumnHeader()
        Me.colOrgUnit = New DevComponents.AdvTree.ColumnHeader()
        Me.colEmail = New DevComponents.AdvTree.ColumnHeader()
        Me.imglResults = New System.Windows.Forms.ImageList(Me.components)
        Me.ndOrganisation = New DevComponents.AdvTree.Node()
        Me.ndUser = New DevComponents.AdvTree.Node()
        Me.cellName = New DevComponents.AdvTree.Cell()
        Me.cellPersonalNumber = New DevComponents.AdvTree.Cell()
        Me.cellOrgUnit = New DevComponents.AdvTree.Cell()
        Me.cellEmail = New DevComponents.AdvTree.Cell()
        Me.ncResults = New DevComponents.AdvTree.NodeConnector()
        Me.esEvroLorUserSelection = New DevComponents.DotNetBar.ElementStyle()
        Me.btnSearchUser = New DevComponents.DotNetBar.ButtonX()
        Me.btnClearSearch = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.tlpEvroLorUserSelection.SuspendLayout()
        Me.grpResults.SuspendLayout()
        CType(Me.tvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpEvroLorUserSelection
        '
        Me.tlpEvroLorUserSelection.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpEvroLorUserSelection, "tlpEvroLorUserSelection")
        Me.tlpEvroLorUserSelection.Controls.Add(Me.lblSearchUser, 0, 0)
        Me.tlpEvroLorUserSelection.Controls.Add(Me.txtSearchUser, 1, 0)
        Me.tlpEvroLorUserSelection.Controls.Add(Me.grpResults, 0, 1)
        Me.tlpEvroLorUserSelection.Controls.Add(Me.btnSearchUser, 2, 0)
        Me.tlpEvroLorUserSelection.Controls.Add(Me.btnClearSearch, 3, 0)
        Me.tlpEvroLorUserSelection.Controls.Add(Me.FlowLayoutPanel1, 0, 2)
        Me.tlpEvroLorUserSelection.Name = "tlpEvroLorUserSelection"
        '
        'lblSearchUser
        '
        resources.ApplyResources(Me.lblSearchUser, "lblSearchUser")
        Me.lblSearchUser.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSearchUser.Image = CType(resources.GetObject("lblSearchUser.Image"), System.Drawing.Image)
        Me.lblSearchUser.Name = "lblSearchUser"
        '
        'txtSearchUser
        '
        resources.ApplyResources(Me.txtSearchUser, "txtSearchUser")
        Me.txtSearchUser.Border.Class = "TextBoxBorder"
        Me.txtSearchUser.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSearchUser.Name = "txtSearchUser"
        '
        'grpResults
        '
        Me.grpResults.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpResults.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.tlpEvroLorUserSelection.SetColumnSpan(Me.grpResults, 4)
        Me.grpResults.Controls.Add(Me.tvResults)
        resources.ApplyResources(Me.grpResults, "grpResults")
        Me.grpResults.Name = "grpResults"
        Me.grpResults.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpResults.Style.BackColorGradientAngle = 90
        Me.grpResults.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpResults.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResults.Style.BorderBottomWidth = 1
        Me.grpResults.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpResults.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResults.Style.BorderLeftWidth = 1
        Me.grpResults.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResults.Style.BorderRightWidth = 1
        Me.grpResults.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpResults.Style.BorderTopWidth = 1
        Me.grpResults.Style.CornerDiameter = 4
        Me.grpResults.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpResults.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpResults.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpResults.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpResults.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpResults.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tvResults
        '
        Me.tvResults.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tvResults.AllowDrop = True
        Me.tvResults.AlternateRowColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tvResults.BackColor = System.Drawing.SystemColors.Window
        Me.tvResults.BackgroundStyle.Class = "TreeBorderKey"
        Me.tvResults.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tvResults.Columns.Add(Me.colUID)
        Me.tvResults.Columns.Add(Me.colName)
        Me.tvResults.Columns.Add(Me.colPersonalNumber)
        Me.tvResults.Columns.Add(Me.colOrgUnit)
        Me.tvResults.Columns.Add(Me.colEmail)
        resources.ApplyResources(Me.tvResults, "tvResults")
        Me.tvResults.ImageList = Me.imglResults
        Me.tvResults.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tvResults.MultiSelect = True
        Me.tvResults.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.AnyNode
        Me.tvResults.Name = "tvResults"
        Me.tvResults.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.ndOrganisation})
        Me.tvResults.NodesConnector = Me.ncResults
        Me.tvResults.NodeStyle = Me.esEvroLorUserSelection
        Me.tvResults.PathSeparator = ";"
        Me.tvResults.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.FullRowSelect
        Me.tvResults.Styles.Add(Me.esEvroLorUserSelection)
        '
        'colUID
        '
        Me.colUID.DisplayIndex = 0
        Me.colUID.Name = "colUID"
        resources.ApplyResources(Me.colUID, "colUID")
        Me.colUID.Width.Absolute = 150
        Me.colUID.Width.AutoSize = True
        Me.colUID.Width.AutoSizeMinHeader = True
        '
        'colName
        '
        Me.colName.DisplayIndex = 1
        Me.colName.Name = "colName"
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.Width.Absolute = 150
        Me.colName.Width.AutoSize = True
        Me.colName.Width.AutoSizeMinHeader = True
        '
        'colPersonalNumber
        '
        Me.colPersonalNumber.DisplayIndex = 2
        Me.colPersonalNumber.Name = "colPersonalNumber"
        resources.ApplyResources(Me.colPersonalNumber, "colPersonalNumber")
        Me.colPersonalNumber.Width.Absolute = 150
        Me.colPersonalNumber.Width.AutoSize = True
        Me.colPersonalNumber.Width.AutoSizeMinHeader = True
        '
        'colOrgUnit
        '
        Me.colOrgUnit.DisplayIndex = 3
        Me.colOrgUnit.Name = "colOrgUnit"
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        Me.colOrgUnit.Width.Absolute = 150
        Me.colOrgUnit.Width.AutoSize = True
        Me.colOrgUnit.Width.AutoSizeMinHeader = True
        '
        'colEmail
        '
        Me.colEmail.DisplayIndex = 4
        Me.colEmail.Name = "colEmail"
        Me.colEmail.StretchToFill = True
        resources.ApplyResources(Me.colEmail, "colEmail")
        Me.colEmail.Width.Absolute = 150
        Me.colEmail.Width.AutoSize = True
        Me.colEmail.Width.AutoSizeMinHeader = True
        '
        'imglResults
        '
        Me.imglResults.ImageStream = CType(resources.GetObject("imglResults.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglResults.TransparentColor = System.Drawing.Color.Transparent
        Me.imglResults.Images.SetKeyName(0, "imgOrganisation")
        Me.imglResults.Images.SetKeyName(1, "imgOrganisationalUnit")
        Me.imglResults.Images.SetKeyName(2, "imgUser")
        Me.imglResults.Images.SetKeyName(3, "imgUserFem")
        Me.imglResults.Images.SetKeyName(4, "imgUserDisabled")
        Me.imglResults.Images.SetKeyName(5, "imgUserFemDisabled")
        '
        'ndOrganisation
        '
        Me.ndOrganisation.Expanded = True
        Me.ndOrganisation.ImageIndex = 0
        Me.ndOrganisation.Name = "ndOrganisation"
        Me.ndOrganisation.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.ndUser})
        resources.ApplyResources(Me.ndOrganisation, "ndOrganisation")
        '
        'ndUser
        '
        Me.ndUser.Cells.Add(Me.cellName)
        Me.ndUser.Cells.Add(Me.cellPersonalNumber)
        Me.ndUser.Cells.Add(Me.cellOrgUnit)
        Me.ndUser.Cells.Add(Me.cellEmail)
        Me.ndUser.Expanded = True
        Me.ndUser.ImageIndex = 2
        Me.ndUser.Name = "ndUser"
        resources.ApplyResources(Me.ndUser, "ndUser")
        '
        'cellName
        '
        Me.cellName.Name = "cellName"
        Me.cellName.StyleMouseOver = Nothing
        resources.ApplyResources(Me.cellName, "cellName")
        '
        'cellPersonalNumber
        '
        Me.cellPersonalNumber.Name = "cellPersonalNumber"
        Me.cellPersonalNumber.StyleMouseOver = Nothing
        resources.ApplyResources(Me.cellPersonalNumber, "cellPersonalNumber")
        '
        'cellOrgUnit
        '
        Me.cellOrgUnit.Name = "cellOrgUnit"
        Me.cellOrgUnit.StyleMouseOver = Nothing
        resources.ApplyResources(Me.cellOrgUnit, "cellOrgUnit")
        '
        'cellEmail
        '
        Me.cellEmail.Name = "cellEmail"
        Me.cellEmail.StyleMouseOver = Nothing
        resources.ApplyResources(Me.cellEmail, "cellEmail")
        '
        'ncResults
        '
        Me.ncResults.LineColor = System.Drawing.SystemColors.ControlText
        '
        'esEvroLorUserSelection
        '
        Me.esEvroLorUserSelection.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.esEvroLorUserSelection.Name = "esEvroLorUserSelection"
        Me.esEvroLorUserSelection.TextColor = System.Drawing.SystemColors.ControlText
        '
        'btnSearchUser
        '
        Me.btnSearchUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSearchUser, "btnSearchUser")
        Me.btnSearchUser.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSearchUser.Image = CType(resources.GetObject("btnSearchUser.Image"), System.Drawing.Image)
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.btnSearchUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnClearSearch
        '
        Me.btnClearSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClearSearch, "btnClearSearch")
        Me.btnClearSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClearSearch.Image = CType(resources.GetObject("btnClearSearch.Image"), System.Drawing.Image)
        Me.btnClearSearch.Name = "btnClearSearch"
        Me.btnClearSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.tlpEvroLorUserSelection.SetColumnSpan(Me.FlowLayoutPanel1, 4)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnOK)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormEvrolorUserSelection
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.tlpEvroLorUserSelection)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormEvrolorUserSelection"
        Me.tlpEvroLorUserSelection.ResumeLayout(False)
        Me.tlpEvroLorUserSelection.PerformLayout()
        Me.grpResults.ResumeLayout(False)
        CType(Me.tvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tlpEvroLorUserSelection As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblSearchUser As DevComponents.DotNetBar.LabelX
    Private WithEvents txtSearchUser As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents btnSearchUser As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Private WithEvents grpResults As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents tvResults As DevComponents.AdvTree.AdvTree
    Private WithEvents ndOrganisation As DevComponents.AdvTree.Node
    Private WithEvents ncResults As DevComponents.AdvTree.NodeConnector
    Private WithEvents esEvroLorUserSelection As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents imglResults As System.Windows.Forms.ImageList
    Friend WithEvents colUID As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents colName As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents colOrgUnit As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents colEmail As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ndUser As DevComponents.AdvTree.Node
    Friend WithEvents cellName As DevComponents.AdvTree.Cell
    Friend WithEvents cellOrgUnit As DevComponents.AdvTree.Cell
    Friend WithEvents cellEmail As DevComponents.AdvTree.Cell
    Private WithEvents btnClearSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents colPersonalNumber As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents cellPersonalNumber As DevComponents.AdvTree.Cell
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
