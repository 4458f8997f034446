<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCustomFields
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCustomFields))
        Me.stcCustomFields = New DevComponents.DotNetBar.SuperTabControl
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.tlpUserDefinedFields = New System.Windows.Forms.TableLayoutPanel
        Me.lstCustomFields = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.colFieldType = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.flpControls = New System.Windows.Forms.FlowLayoutPanel
        Me.btnAdd = New DevComponents.DotNetBar.ButtonX
        Me.btnEdit = New DevComponents.DotNetBar.ButtonX
        Me.btnDelete = New DevComponents.DotNetBar.ButtonX
        Me.stCustomFields = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.tvAbsenceProperties = New DevComponents.AdvTree.AdvTree
        Me.colImg = New DevComponents.AdvTree.ColumnHeader
        Me.coloAbsName = New DevComponents.AdvTree.ColumnHeader
        Me.colAbsValue = New DevComponents.AdvTree.ColumnHeader
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.stInformations = New DevComponents.DotNetBar.SuperTabItem
        Me.tlpCustomFields = New System.Windows.Forms.TableLayoutPanel
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX
        Me.btnSave = New DevComponents.DotNetBar.ButtonX
        CType(Me.stcCustomFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stcCustomFields.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.tlpUserDefinedFields.SuspendLayout()
        Me.flpControls.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        CType(Me.tvAbsenceProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpCustomFields.SuspendLayout()
        Me.flpUserInformationsButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'stcCustomFields
        '
        '
        '
        '
        Me.stcCustomFields.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.stcCustomFields.ControlBox.MenuBox.Name = ""
        Me.stcCustomFields.ControlBox.Name = ""
        Me.stcCustomFields.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.stcCustomFields.ControlBox.MenuBox, Me.stcCustomFields.ControlBox.CloseBox})
        Me.stcCustomFields.Controls.Add(Me.SuperTabControlPanel1)
        Me.stcCustomFields.Controls.Add(Me.SuperTabControlPanel2)
        resources.ApplyResources(Me.stcCustomFields, "stcCustomFields")
        Me.stcCustomFields.Name = "stcCustomFields"
        Me.stcCustomFields.ReorderTabsEnabled = True
        Me.stcCustomFields.SelectedTabIndex = 2
        Me.stcCustomFields.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.stInformations, Me.stCustomFields})
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.tlpUserDefinedFields)
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.stCustomFields
        '
        'tlpUserDefinedFields
        '
        resources.ApplyResources(Me.tlpUserDefinedFields, "tlpUserDefinedFields")
        Me.tlpUserDefinedFields.Controls.Add(Me.lstCustomFields, 0, 0)
        Me.tlpUserDefinedFields.Controls.Add(Me.flpControls, 1, 0)
        Me.tlpUserDefinedFields.Name = "tlpUserDefinedFields"
        '
        'lstCustomFields
        '
        Me.lstCustomFields.Border.Class = "ListViewBorder"
        Me.lstCustomFields.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstCustomFields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFieldType, Me.colName})
        resources.ApplyResources(Me.lstCustomFields, "lstCustomFields")
        Me.lstCustomFields.FullRowSelect = True
        Me.lstCustomFields.LargeImageList = Me.ImgList
        Me.lstCustomFields.Name = "lstCustomFields"
        Me.lstCustomFields.StateImageList = Me.ImgList
        Me.lstCustomFields.UseCompatibleStateImageBehavior = False
        Me.lstCustomFields.View = System.Windows.Forms.View.Details
        '
        'colFieldType
        '
        resources.ApplyResources(Me.colFieldType, "colFieldType")
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "plan.png")
        Me.ImgList.Images.SetKeyName(1, "colours.png")
        Me.ImgList.Images.SetKeyName(2, "mailing.png")
        Me.ImgList.Images.SetKeyName(3, "calendar.png")
        Me.ImgList.Images.SetKeyName(4, "class.png")
        Me.ImgList.Images.SetKeyName(5, "planPhase.png")
        Me.ImgList.Images.SetKeyName(6, "oof.png")
        Me.ImgList.Images.SetKeyName(7, "Apply.png")
        '
        'flpControls
        '
        Me.flpControls.Controls.Add(Me.btnAdd)
        Me.flpControls.Controls.Add(Me.btnEdit)
        Me.flpControls.Controls.Add(Me.btnDelete)
        resources.ApplyResources(Me.flpControls, "flpControls")
        Me.flpControls.Name = "flpControls"
        '
        'btnAdd
        '
        Me.btnAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAdd.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnEdit
        '
        Me.btnEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnDelete
        '
        Me.btnDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'stCustomFields
        '
        Me.stCustomFields.AttachedControl = Me.SuperTabControlPanel1
        Me.stCustomFields.GlobalItem = False
        Me.stCustomFields.Image = CType(resources.GetObject("stCustomFields.Image"), System.Drawing.Image)
        Me.stCustomFields.Name = "stCustomFields"
        resources.ApplyResources(Me.stCustomFields, "stCustomFields")
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.tvAbsenceProperties)
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.stInformations
        '
        'tvAbsenceProperties
        '
        Me.tvAbsenceProperties.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tvAbsenceProperties.AllowDrop = True
        Me.tvAbsenceProperties.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tvAbsenceProperties.BackgroundStyle.Class = "TreeBorderKey"
        Me.tvAbsenceProperties.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tvAbsenceProperties.Columns.Add(Me.colImg)
        Me.tvAbsenceProperties.Columns.Add(Me.coloAbsName)
        Me.tvAbsenceProperties.Columns.Add(Me.colAbsValue)
        resources.ApplyResources(Me.tvAbsenceProperties, "tvAbsenceProperties")
        Me.tvAbsenceProperties.ImageList = Me.ImgList
        Me.tvAbsenceProperties.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tvAbsenceProperties.Name = "tvAbsenceProperties"
        Me.tvAbsenceProperties.NodesConnector = Me.NodeConnector1
        Me.tvAbsenceProperties.NodeStyle = Me.ElementStyle1
        Me.tvAbsenceProperties.PathSeparator = ";"
        Me.tvAbsenceProperties.Styles.Add(Me.ElementStyle1)
        '
        'colImg
        '
        Me.colImg.Name = "colImg"
        Me.colImg.Width.Absolute = 60
        Me.colImg.Width.AutoSize = True
        '
        'coloAbsName
        '
        Me.coloAbsName.Name = "coloAbsName"
        resources.ApplyResources(Me.coloAbsName, "coloAbsName")
        Me.coloAbsName.Width.Absolute = 180
        '
        'colAbsValue
        '
        Me.colAbsValue.Name = "colAbsValue"
        resources.ApplyResources(Me.colAbsValue, "colAbsValue")
        Me.colAbsValue.Width.Absolute = 200
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'stInformations
        '
        Me.stInformations.AttachedControl = Me.SuperTabControlPanel2
        Me.stInformations.GlobalItem = False
        Me.stInformations.Image = CType(resources.GetObject("stInformations.Image"), System.Drawing.Image)
        Me.stInformations.Name = "stInformations"
        resources.ApplyResources(Me.stInformations, "stInformations")
        '
        'tlpCustomFields
        '
        resources.ApplyResources(Me.tlpCustomFields, "tlpCustomFields")
        Me.tlpCustomFields.Controls.Add(Me.flpUserInformationsButtons, 0, 1)
        Me.tlpCustomFields.Controls.Add(Me.stcCustomFields, 0, 0)
        Me.tlpCustomFields.Name = "tlpCustomFields"
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnSave)
        Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormCustomFields
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpCustomFields)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Name = "FormCustomFields"
        CType(Me.stcCustomFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stcCustomFields.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.tlpUserDefinedFields.ResumeLayout(False)
        Me.flpControls.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        CType(Me.tvAbsenceProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpCustomFields.ResumeLayout(False)
        Me.tlpCustomFields.PerformLayout()
        Me.flpUserInformationsButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents stcCustomFields As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents stCustomFields As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents stInformations As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    Friend WithEvents tvAbsenceProperties As DevComponents.AdvTree.AdvTree
    Friend WithEvents coloAbsName As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents colAbsValue As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents tlpCustomFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpUserInformationsButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents colImg As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents tlpUserDefinedFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpControls As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnAdd As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstCustomFields As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colFieldType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
End Class
