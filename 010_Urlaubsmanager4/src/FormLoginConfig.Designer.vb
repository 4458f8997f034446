<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLoginConfig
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLoginConfig))
        Me.grpLogin = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGSExtendedLogin = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblAllowStandalone = New DevComponents.DotNetBar.LabelX()
        Me.lblAllowManualLogin = New DevComponents.DotNetBar.LabelX()
        Me.lblAllowAutomaticLogin = New DevComponents.DotNetBar.LabelX()
        Me.lblDefaultLoginType = New DevComponents.DotNetBar.LabelX()
        Me.flpDefaultLoginType = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbtnDefaultLoginExchange = New System.Windows.Forms.RadioButton()
        Me.rbtnDefaultLoginWindows = New System.Windows.Forms.RadioButton()
        Me.sbtnAllowManualLogin = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnAllowStandalone = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnAllowAutomaticLogin = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.btnChangeAdminPassword = New DevComponents.DotNetBar.ButtonX()
        Me.flpGlobalSettingsDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.grpLogin.SuspendLayout()
        Me.tlpGSExtendedLogin.SuspendLayout()
        Me.flpDefaultLoginType.SuspendLayout()
        Me.flpGlobalSettingsDefaultButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLogin
        '
        resources.ApplyResources(Me.grpLogin, "grpLogin")
        Me.grpLogin.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpLogin.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpLogin.Controls.Add(Me.tlpGSExtendedLogin)
        Me.grpLogin.Name = "grpLogin"
        Me.grpLogin.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpLogin.Style.BackColorGradientAngle = 90
        Me.grpLogin.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpLogin.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogin.Style.BorderBottomWidth = 1
        Me.grpLogin.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpLogin.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogin.Style.BorderLeftWidth = 1
        Me.grpLogin.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogin.Style.BorderRightWidth = 1
        Me.grpLogin.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogin.Style.BorderTopWidth = 1
        Me.grpLogin.Style.CornerDiameter = 4
        Me.grpLogin.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpLogin.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpLogin.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpLogin.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpLogin.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpLogin.TitleImagePosition = CType(1, DevComponents.DotNetBar.eTitleImagePosition)
        '
        'tlpGSExtendedLogin
        '
        resources.ApplyResources(Me.tlpGSExtendedLogin, "tlpGSExtendedLogin")
        Me.tlpGSExtendedLogin.BackColor = System.Drawing.Color.Transparent
        Me.tlpGSExtendedLogin.Controls.Add(Me.lblAllowStandalone, 0, 1)
        Me.tlpGSExtendedLogin.Controls.Add(Me.lblAllowManualLogin, 0, 2)
        Me.tlpGSExtendedLogin.Controls.Add(Me.lblAllowAutomaticLogin, 0, 3)
        Me.tlpGSExtendedLogin.Controls.Add(Me.lblDefaultLoginType, 0, 4)
        Me.tlpGSExtendedLogin.Controls.Add(Me.flpDefaultLoginType, 1, 4)
        Me.tlpGSExtendedLogin.Controls.Add(Me.sbtnAllowManualLogin, 1, 2)
        Me.tlpGSExtendedLogin.Controls.Add(Me.sbtnAllowStandalone, 1, 1)
        Me.tlpGSExtendedLogin.Controls.Add(Me.sbtnAllowAutomaticLogin, 1, 3)
        Me.tlpGSExtendedLogin.Name = "tlpGSExtendedLogin"
        '
        'lblAllowStandalone
        '
        resources.ApplyResources(Me.lblAllowStandalone, "lblAllowStandalone")
        Me.lblAllowStandalone.BackColor = System.Drawing.Color.Transparent
        Me.lblAllowStandalone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAllowStandalone.Name = "lblAllowStandalone"
        '
        'lblAllowManualLogin
        '
        resources.ApplyResources(Me.lblAllowManualLogin, "lblAllowManualLogin")
        Me.lblAllowManualLogin.BackColor = System.Drawing.Color.Transparent
        Me.lblAllowManualLogin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAllowManualLogin.Name = "lblAllowManualLogin"
        '
        'lblAllowAutomaticLogin
        '
        resources.ApplyResources(Me.lblAllowAutomaticLogin, "lblAllowAutomaticLogin")
        Me.lblAllowAutomaticLogin.BackColor = System.Drawing.Color.Transparent
        Me.lblAllowAutomaticLogin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAllowAutomaticLogin.Name = "lblAllowAutomaticLogin"
        '
        'lblDefaultLoginType
        '
        resources.ApplyResources(Me.lblDefaultLoginType, "lblDefaultLoginType")
        Me.lblDefaultLoginType.BackColor = System.Drawing.Color.Transparent
        Me.lblDefaultLoginType.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDefaultLoginType.Name = "lblDefaultLoginType"
        '
        'flpDefaultLoginType
        '
        resources.ApplyResources(Me.flpDefaultLoginType, "flpDefaultLoginType")
        Me.flpDefaultLoginType.Controls.Add(Me.rbtnDefaultLoginExchange)
        Me.flpDefaultLoginType.Controls.Add(Me.rbtnDefaultLoginWindows)
        Me.flpDefaultLoginType.Name = "flpDefaultLoginType"
        '
        'rbtnDefaultLoginExchange
        '
        resources.ApplyResources(Me.rbtnDefaultLoginExchange, "rbtnDefaultLoginExchange")
        Me.rbtnDefaultLoginExchange.Name = "rbtnDefaultLoginExchange"
        Me.rbtnDefaultLoginExchange.TabStop = True
        Me.rbtnDefaultLoginExchange.UseVisualStyleBackColor = True
        '
        'rbtnDefaultLoginWindows
        '
        resources.ApplyResources(Me.rbtnDefaultLoginWindows, "rbtnDefaultLoginWindows")
        Me.rbtnDefaultLoginWindows.Name = "rbtnDefaultLoginWindows"
        Me.rbtnDefaultLoginWindows.TabStop = True
        Me.rbtnDefaultLoginWindows.UseVisualStyleBackColor = True
        '
        'sbtnAllowManualLogin
        '
        resources.ApplyResources(Me.sbtnAllowManualLogin, "sbtnAllowManualLogin")
        Me.sbtnAllowManualLogin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnAllowManualLogin.Name = "sbtnAllowManualLogin"
        Me.sbtnAllowManualLogin.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'sbtnAllowStandalone
        '
        resources.ApplyResources(Me.sbtnAllowStandalone, "sbtnAllowStandalone")
        Me.sbtnAllowStandalone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnAllowStandalone.Name = "sbtnAllowStandalone"
        Me.sbtnAllowStandalone.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'sbtnAllowAutomaticLogin
        '
        resources.ApplyResources(Me.sbtnAllowAutomaticLogin, "sbtnAllowAutomaticLogin")
        Me.sbtnAllowAutomaticLogin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnAllowAutomaticLogin.Name = "sbtnAllowAutomaticLogin"
        Me.sbtnAllowAutomaticLogin.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnChangeAdminPassword
        '
        Me.btnChangeAdminPassword.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnChangeAdminPassword, "btnChangeAdminPassword")
        Me.btnChangeAdminPassword.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnChangeAdminPassword.Name = "btnChangeAdminPassword"
        Me.btnChangeAdminPassword.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'flpGlobalSettingsDefaultButtons
        '
        resources.ApplyResources(Me.flpGlobalSettingsDefaultButtons, "flpGlobalSettingsDefaultButtons")
        Me.flpGlobalSettingsDefaultButtons.Controls.Add(Me.btnCancel)
        Me.flpGlobalSettingsDefaultButtons.Controls.Add(Me.btnSave)
        Me.flpGlobalSettingsDefaultButtons.Name = "flpGlobalSettingsDefaultButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'FormLoginConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.flpGlobalSettingsDefaultButtons)
        Me.Controls.Add(Me.btnChangeAdminPassword)
        Me.Controls.Add(Me.grpLogin)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormLoginConfig"
        Me.grpLogin.ResumeLayout(False)
        Me.grpLogin.PerformLayout()
        Me.tlpGSExtendedLogin.ResumeLayout(False)
        Me.tlpGSExtendedLogin.PerformLayout()
        Me.flpDefaultLoginType.ResumeLayout(False)
        Me.flpDefaultLoginType.PerformLayout()
        Me.flpGlobalSettingsDefaultButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpLogin As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpGSExtendedLogin As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lblAllowStandalone As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblAllowManualLogin As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblAllowAutomaticLogin As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDefaultLoginType As DevComponents.DotNetBar.LabelX
    Friend WithEvents flpDefaultLoginType As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbtnDefaultLoginExchange As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDefaultLoginWindows As System.Windows.Forms.RadioButton
    Friend WithEvents sbtnAllowManualLogin As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnAllowStandalone As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnAllowAutomaticLogin As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents btnChangeAdminPassword As DevComponents.DotNetBar.ButtonX
    Friend WithEvents flpGlobalSettingsDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
End Class
