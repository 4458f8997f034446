<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicenses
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLicenses))
        Me.tlpLicenses = New System.Windows.Forms.TableLayoutPanel()
        Me.grpKeys = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpKeysIn = New System.Windows.Forms.TableLayoutPanel()
        Me.lblUM4 = New DevComponents.DotNetBar.LabelX()
        Me.tlpLicenceDetails = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblOrganisation = New DevComponents.DotNetBar.LabelX()
        Me.lblLicenceVersion = New DevComponents.DotNetBar.LabelX()
        Me.lblAvaliableUntil = New DevComponents.DotNetBar.LabelX()
        Me.lstLicenses = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colProduct = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDescription = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNumberOfUsers = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTimeValidity = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lstDetails = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colLicenseOverview = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colInUse = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAvaliable = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblLicenseVersionValue = New DevComponents.DotNetBar.LabelX()
        Me.lblOrganisationNameValue = New DevComponents.DotNetBar.LabelX()
        Me.lblExecutableTillValue = New DevComponents.DotNetBar.LabelX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.picKeys = New System.Windows.Forms.PictureBox()
        Me.btnRemove = New DevComponents.DotNetBar.ButtonX()
        Me.btnAdd = New DevComponents.DotNetBar.ButtonX()
        Me.btnDetails = New DevComponents.DotNetBar.ButtonX()
        Me.flpLicensesButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnOk = New DevComponents.DotNetBar.ButtonX()
        Me.tlpLicenses.SuspendLayout()
        Me.grpKeys.SuspendLayout()
        Me.tlpKeysIn.SuspendLayout()
        Me.tlpLicenceDetails.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.picKeys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpLicensesButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpLicenses
        '
        Me.tlpLicenses.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpLicenses, "tlpLicenses")
        Me.tlpLicenses.Controls.Add(Me.grpKeys, 0, 0)
        Me.tlpLicenses.Controls.Add(Me.flpLicensesButtons, 0, 1)
        Me.tlpLicenses.Name = "tlpLicenses"
        '
        'grpKeys
        '
        Me.grpKeys.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpKeys.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpKeys.Controls.Add(Me.tlpKeysIn)
        resources.ApplyResources(Me.grpKeys, "grpKeys")
        Me.grpKeys.Name = "grpKeys"
        Me.grpKeys.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpKeys.Style.BackColorGradientAngle = 90
        Me.grpKeys.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpKeys.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpKeys.Style.BorderBottomWidth = 1
        Me.grpKeys.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpKeys.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpKeys.Style.BorderLeftWidth = 1
        Me.grpKeys.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpKeys.Style.BorderRightWidth = 1
        Me.grpKeys.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpKeys.Style.BorderTopWidth = 1
        Me.grpKeys.Style.CornerDiameter = 4
        Me.grpKeys.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpKeys.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpKeys.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.grpKeys.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpKeys.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpKeys.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpKeysIn
        '
        resources.ApplyResources(Me.tlpKeysIn, "tlpKeysIn")
        Me.tlpKeysIn.Controls.Add(Me.lblUM4, 0, 1)
        Me.tlpKeysIn.Controls.Add(Me.tlpLicenceDetails, 1, 0)
        Me.tlpKeysIn.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.tlpKeysIn.Controls.Add(Me.btnDetails, 1, 1)
        Me.tlpKeysIn.Name = "tlpKeysIn"
        '
        'lblUM4
        '
        resources.ApplyResources(Me.lblUM4, "lblUM4")
        '
        '
        '
        Me.lblUM4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUM4.Name = "lblUM4"
        '
        'tlpLicenceDetails
        '
        Me.tlpLicenceDetails.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpLicenceDetails, "tlpLicenceDetails")
        Me.tlpLicenceDetails.Controls.Add(Me.lblOrganisation, 0, 0)
        Me.tlpLicenceDetails.Controls.Add(Me.lblLicenceVersion, 0, 1)
        Me.tlpLicenceDetails.Controls.Add(Me.lblAvaliableUntil, 0, 2)
        Me.tlpLicenceDetails.Controls.Add(Me.lstLicenses, 0, 3)
        Me.tlpLicenceDetails.Controls.Add(Me.lstDetails, 1, 4)
        Me.tlpLicenceDetails.Controls.Add(Me.lblLicenseVersionValue, 1, 1)
        Me.tlpLicenceDetails.Controls.Add(Me.lblOrganisationNameValue, 1, 0)
        Me.tlpLicenceDetails.Controls.Add(Me.lblExecutableTillValue, 1, 2)
        Me.tlpLicenceDetails.Name = "tlpLicenceDetails"
        '
        'lblOrganisation
        '
        resources.ApplyResources(Me.lblOrganisation, "lblOrganisation")
        '
        '
        '
        Me.lblOrganisation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOrganisation.Name = "lblOrganisation"
        '
        'lblLicenceVersion
        '
        resources.ApplyResources(Me.lblLicenceVersion, "lblLicenceVersion")
        '
        '
        '
        Me.lblLicenceVersion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLicenceVersion.Name = "lblLicenceVersion"
        '
        'lblAvaliableUntil
        '
        resources.ApplyResources(Me.lblAvaliableUntil, "lblAvaliableUntil")
        '
        '
        '
        Me.lblAvaliableUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAvaliableUntil.Name = "lblAvaliableUntil"
        '
        'lstLicenses
        '
        '
        '
        '
        Me.lstLicenses.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstLicenses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colProduct, Me.colDescription, Me.colNumberOfUsers, Me.colTimeValidity})
        Me.tlpLicenceDetails.SetColumnSpan(Me.lstLicenses, 2)
        resources.ApplyResources(Me.lstLicenses, "lstLicenses")
        Me.lstLicenses.Name = "lstLicenses"
        Me.lstLicenses.UseCompatibleStateImageBehavior = False
        Me.lstLicenses.View = System.Windows.Forms.View.Details
        '
        'colProduct
        '
        resources.ApplyResources(Me.colProduct, "colProduct")
        '
        'colDescription
        '
        resources.ApplyResources(Me.colDescription, "colDescription")
        '
        'colNumberOfUsers
        '
        resources.ApplyResources(Me.colNumberOfUsers, "colNumberOfUsers")
        '
        'colTimeValidity
        '
        resources.ApplyResources(Me.colTimeValidity, "colTimeValidity")
        '
        'lstDetails
        '
        '
        '
        '
        Me.lstDetails.Border.Class = "ListViewBorder"
        Me.lstDetails.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLicenseOverview, Me.colNumber, Me.colInUse, Me.colAvaliable})
        Me.tlpLicenceDetails.SetColumnSpan(Me.lstDetails, 2)
        resources.ApplyResources(Me.lstDetails, "lstDetails")
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.UseCompatibleStateImageBehavior = False
        Me.lstDetails.View = System.Windows.Forms.View.Details
        '
        'colLicenseOverview
        '
        resources.ApplyResources(Me.colLicenseOverview, "colLicenseOverview")
        '
        'colNumber
        '
        resources.ApplyResources(Me.colNumber, "colNumber")
        '
        'colInUse
        '
        resources.ApplyResources(Me.colInUse, "colInUse")
        '
        'colAvaliable
        '
        resources.ApplyResources(Me.colAvaliable, "colAvaliable")
        '
        'lblLicenseVersionValue
        '
        resources.ApplyResources(Me.lblLicenseVersionValue, "lblLicenseVersionValue")
        '
        '
        '
        Me.lblLicenseVersionValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLicenseVersionValue.Name = "lblLicenseVersionValue"
        '
        'lblOrganisationNameValue
        '
        resources.ApplyResources(Me.lblOrganisationNameValue, "lblOrganisationNameValue")
        '
        '
        '
        Me.lblOrganisationNameValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOrganisationNameValue.Name = "lblOrganisationNameValue"
        '
        'lblExecutableTillValue
        '
        resources.ApplyResources(Me.lblExecutableTillValue, "lblExecutableTillValue")
        '
        '
        '
        Me.lblExecutableTillValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExecutableTillValue.Name = "lblExecutableTillValue"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.picKeys)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnRemove)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAdd)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'picKeys
        '
        resources.ApplyResources(Me.picKeys, "picKeys")
        Me.picKeys.Name = "picKeys"
        Me.picKeys.TabStop = False
        '
        'btnRemove
        '
        Me.btnRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnRemove.FocusCuesEnabled = False
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAdd
        '
        Me.btnAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnAdd.FocusCuesEnabled = False
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnDetails
        '
        Me.btnDetails.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDetails.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        resources.ApplyResources(Me.btnDetails, "btnDetails")
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'flpLicensesButtons
        '
        resources.ApplyResources(Me.flpLicensesButtons, "flpLicensesButtons")
        Me.flpLicensesButtons.Controls.Add(Me.btnOk)
        Me.flpLicensesButtons.Name = "flpLicensesButtons"
        '
        'btnOk
        '
        Me.btnOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOk.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnOk.FocusCuesEnabled = False
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormLicenses
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpLicenses)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.MaximizeBox = False
        Me.Name = "FormLicenses"
        Me.tlpLicenses.ResumeLayout(False)
        Me.tlpLicenses.PerformLayout()
        Me.grpKeys.ResumeLayout(False)
        Me.tlpKeysIn.ResumeLayout(False)
        Me.tlpKeysIn.PerformLayout()
        Me.tlpLicenceDetails.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.picKeys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpLicensesButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpLicenses As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpKeys As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpKeysIn As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpLicensesButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnOk As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblUM4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tlpLicenceDetails As DoubleBufferedTableLayoutPanel
    Friend WithEvents lblOrganisation As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLicenceVersion As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblAvaliableUntil As DevComponents.DotNetBar.LabelX
    Friend WithEvents lstLicenses As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents lstDetails As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colLicenseOverview As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInUse As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAvaliable As System.Windows.Forms.ColumnHeader
    Friend WithEvents colProduct As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNumberOfUsers As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAdd As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblLicenseVersionValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblOrganisationNameValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblExecutableTillValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picKeys As System.Windows.Forms.PictureBox
    Friend WithEvents colTimeValidity As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDetails As DevComponents.DotNetBar.ButtonX
End Class
