<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelStatusBar
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelStatusBar))
        Me.StatusBar = New DevComponents.DotNetBar.Bar
        Me.lblTTanchor = New System.Windows.Forms.Label
        Me.btnUpdateIcon = New DevComponents.DotNetBar.ButtonItem
        Me.btnUpdateText = New DevComponents.DotNetBar.ButtonItem
        Me.btnDownloadDatebarsIcon = New DevComponents.DotNetBar.ButtonItem
        Me.btnDownloadDatebarsText = New DevComponents.DotNetBar.ButtonItem
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem
        Me.biRestart = New DevComponents.DotNetBar.ButtonItem
        Me.lblSpacer = New DevComponents.DotNetBar.LabelItem
        Me.lblLoading = New DevComponents.DotNetBar.LabelItem
        Me.cpiStatus = New DevComponents.DotNetBar.CircularProgressItem
        Me.lblGenderIcon = New DevComponents.DotNetBar.LabelItem
        Me.lblEmployeeName = New DevComponents.DotNetBar.LabelItem
        Me.lblOrgUnitIcon = New DevComponents.DotNetBar.LabelItem
        Me.lblOrgUnitName = New DevComponents.DotNetBar.LabelItem
        Me.imgStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.bwSearchUpdate = New System.ComponentModel.BackgroundWorker
        Me.bwSearchDatebars = New System.ComponentModel.BackgroundWorker
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        resources.ApplyResources(Me.StatusBar, "StatusBar")
        Me.StatusBar.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.StatusBar.AntiAlias = True
        Me.StatusBar.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.StatusBar.Controls.Add(Me.lblTTanchor)
        Me.StatusBar.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.Caption
        Me.StatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnUpdateIcon, Me.btnUpdateText, Me.btnDownloadDatebarsIcon, Me.btnDownloadDatebarsText, Me.ControlContainerItem1, Me.biRestart, Me.lblSpacer, Me.lblLoading, Me.cpiStatus, Me.lblGenderIcon, Me.lblEmployeeName, Me.lblOrgUnitIcon, Me.lblOrgUnitName})
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Stretch = True
        Me.StatusBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.StatusBar.TabStop = False
        '
        'lblTTanchor
        '
        resources.ApplyResources(Me.lblTTanchor, "lblTTanchor")
        Me.lblTTanchor.Name = "lblTTanchor"
        '
        'btnUpdateIcon
        '
        Me.btnUpdateIcon.BeginGroup = True
        Me.btnUpdateIcon.Image = CType(resources.GetObject("btnUpdateIcon.Image"), System.Drawing.Image)
        Me.btnUpdateIcon.Name = "btnUpdateIcon"
        resources.ApplyResources(Me.btnUpdateIcon, "btnUpdateIcon")
        Me.btnUpdateIcon.Visible = False
        '
        'btnUpdateText
        '
        Me.btnUpdateText.Name = "btnUpdateText"
        resources.ApplyResources(Me.btnUpdateText, "btnUpdateText")
        Me.btnUpdateText.Visible = False
        '
        'btnDownloadDatebarsIcon
        '
        Me.btnDownloadDatebarsIcon.BeginGroup = True
        Me.btnDownloadDatebarsIcon.Image = CType(resources.GetObject("btnDownloadDatebarsIcon.Image"), System.Drawing.Image)
        Me.btnDownloadDatebarsIcon.Name = "btnDownloadDatebarsIcon"
        resources.ApplyResources(Me.btnDownloadDatebarsIcon, "btnDownloadDatebarsIcon")
        Me.btnDownloadDatebarsIcon.Visible = False
        '
        'btnDownloadDatebarsText
        '
        Me.btnDownloadDatebarsText.Name = "btnDownloadDatebarsText"
        resources.ApplyResources(Me.btnDownloadDatebarsText, "btnDownloadDatebarsText")
        Me.btnDownloadDatebarsText.Visible = False
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.lblTTanchor
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'biRestart
        '
        Me.biRestart.BeginGroup = True
        Me.biRestart.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biRestart.HotForeColor = System.Drawing.Color.Red
        Me.biRestart.Image = CType(resources.GetObject("biRestart.Image"), System.Drawing.Image)
        Me.biRestart.Name = "biRestart"
        resources.ApplyResources(Me.biRestart, "biRestart")
        Me.biRestart.Visible = False
        '
        'lblSpacer
        '
        Me.lblSpacer.BeginGroup = True
        Me.lblSpacer.Name = "lblSpacer"
        Me.lblSpacer.Stretch = True
        '
        'lblLoading
        '
        Me.lblLoading.BeginGroup = True
        Me.lblLoading.Name = "lblLoading"
        resources.ApplyResources(Me.lblLoading, "lblLoading")
        Me.lblLoading.Visible = False
        '
        'cpiStatus
        '
        Me.cpiStatus.Diameter = 20
        Me.cpiStatus.Name = "cpiStatus"
        Me.cpiStatus.Visible = False
        '
        'lblGenderIcon
        '
        Me.lblGenderIcon.BeginGroup = True
        Me.lblGenderIcon.Image = CType(resources.GetObject("lblGenderIcon.Image"), System.Drawing.Image)
        Me.lblGenderIcon.Name = "lblGenderIcon"
        '
        'lblEmployeeName
        '
        Me.lblEmployeeName.Name = "lblEmployeeName"
        resources.ApplyResources(Me.lblEmployeeName, "lblEmployeeName")
        '
        'lblOrgUnitIcon
        '
        Me.lblOrgUnitIcon.BeginGroup = True
        Me.lblOrgUnitIcon.Image = CType(resources.GetObject("lblOrgUnitIcon.Image"), System.Drawing.Image)
        Me.lblOrgUnitIcon.Name = "lblOrgUnitIcon"
        '
        'lblOrgUnitName
        '
        Me.lblOrgUnitName.Name = "lblOrgUnitName"
        resources.ApplyResources(Me.lblOrgUnitName, "lblOrgUnitName")
        '
        'imgStatus
        '
        Me.imgStatus.ImageStream = CType(resources.GetObject("imgStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgStatus.Images.SetKeyName(0, "User.png")
        Me.imgStatus.Images.SetKeyName(1, "UserFem.png")
        Me.imgStatus.Images.SetKeyName(2, "Mail.png")
        Me.imgStatus.Images.SetKeyName(3, "Mail_Red.png")
        '
        'PanelStatusBar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusBar)
        Me.Name = "PanelStatusBar"
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As DevComponents.DotNetBar.Bar
    Friend WithEvents lblSpacer As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblGenderIcon As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblEmployeeName As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblOrgUnitIcon As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblOrgUnitName As DevComponents.DotNetBar.LabelItem
    Friend WithEvents imgStatus As System.Windows.Forms.ImageList
    Friend WithEvents btnUpdateText As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnUpdateIcon As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bwSearchUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnDownloadDatebarsIcon As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDownloadDatebarsText As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bwSearchDatebars As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblTTanchor As System.Windows.Forms.Label
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents lblLoading As DevComponents.DotNetBar.LabelItem
    Friend WithEvents cpiStatus As DevComponents.DotNetBar.CircularProgressItem
    Friend WithEvents biRestart As DevComponents.DotNetBar.ButtonItem

End Class
