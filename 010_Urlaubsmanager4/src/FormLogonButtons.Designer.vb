<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLogonButtons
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLogonButtons))
        Me.grpLogOn = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpLogOn = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAdministrator = New System.Windows.Forms.Label()
        Me.lblLoginName = New DevComponents.DotNetBar.LabelX()
        Me.lblLoginPassword = New DevComponents.DotNetBar.LabelX()
        Me.txtLoginName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtLoginPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblUM4 = New DevComponents.DotNetBar.LabelX()
        Me.btnAdministrator = New DevComponents.DotNetBar.ButtonX()
        Me.lblMessage = New DevComponents.DotNetBar.LabelX()
        Me.chkSaveLogin = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAutomatic = New System.Windows.Forms.Label()
        Me.btnManualLogin = New DevComponents.DotNetBar.ButtonX()
        Me.btnAutomaticLogin = New Urlaubsmanager4.DoubleClickableButtonX()
        Me.lblManual = New System.Windows.Forms.Label()
        Me.btnDBConnection = New DevComponents.DotNetBar.ButtonX()
        Me.flpOvertimeDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.LogOnAlertButtons = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpLogOn.SuspendLayout()
        Me.tlpLogOn.SuspendLayout()
        Me.flpOvertimeDefaultButtons.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLogOn
        '
        Me.grpLogOn.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.grpLogOn.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpLogOn.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpLogOn.Controls.Add(Me.tlpLogOn)
        resources.ApplyResources(Me.grpLogOn, "grpLogOn")
        Me.grpLogOn.Name = "grpLogOn"
        '
        '
        '
        Me.grpLogOn.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpLogOn.Style.BackColorGradientAngle = 90
        Me.grpLogOn.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpLogOn.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogOn.Style.BorderBottomWidth = 1
        Me.grpLogOn.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpLogOn.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogOn.Style.BorderLeftWidth = 1
        Me.grpLogOn.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogOn.Style.BorderRightWidth = 1
        Me.grpLogOn.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLogOn.Style.BorderTopWidth = 1
        Me.grpLogOn.Style.CornerDiameter = 4
        Me.grpLogOn.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpLogOn.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpLogOn.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpLogOn.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpLogOn.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpLogOn.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpLogOn
        '
        Me.tlpLogOn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpLogOn, "tlpLogOn")
        Me.tlpLogOn.Controls.Add(Me.lblAdministrator, 0, 3)
        Me.tlpLogOn.Controls.Add(Me.lblLoginName, 0, 5)
        Me.tlpLogOn.Controls.Add(Me.lblLoginPassword, 0, 6)
        Me.tlpLogOn.Controls.Add(Me.txtLoginName, 1, 5)
        Me.tlpLogOn.Controls.Add(Me.txtLoginPassword, 1, 6)
        Me.tlpLogOn.Controls.Add(Me.lblUM4, 3, 7)
        Me.tlpLogOn.Controls.Add(Me.btnAdministrator, 1, 3)
        Me.tlpLogOn.Controls.Add(Me.lblMessage, 1, 7)
        Me.tlpLogOn.Controls.Add(Me.chkSaveLogin, 1, 4)
        Me.tlpLogOn.Controls.Add(Me.lblAutomatic, 0, 1)
        Me.tlpLogOn.Controls.Add(Me.btnManualLogin, 1, 2)
        Me.tlpLogOn.Controls.Add(Me.btnAutomaticLogin, 1, 1)
        Me.tlpLogOn.Controls.Add(Me.lblManual, 0, 2)
        Me.tlpLogOn.Controls.Add(Me.btnDBConnection, 3, 0)
        Me.tlpLogOn.Name = "tlpLogOn"
        '
        'lblAdministrator
        '
        resources.ApplyResources(Me.lblAdministrator, "lblAdministrator")
        Me.lblAdministrator.Name = "lblAdministrator"
        '
        'lblLoginName
        '
        resources.ApplyResources(Me.lblLoginName, "lblLoginName")
        '
        '
        '
        Me.lblLoginName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLoginName.Name = "lblLoginName"
        '
        'lblLoginPassword
        '
        resources.ApplyResources(Me.lblLoginPassword, "lblLoginPassword")
        '
        '
        '
        Me.lblLoginPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLoginPassword.Name = "lblLoginPassword"
        '
        'txtLoginName
        '
        resources.ApplyResources(Me.txtLoginName, "txtLoginName")
        '
        '
        '
        Me.txtLoginName.Border.Class = "TextBoxBorder"
        Me.txtLoginName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpLogOn.SetColumnSpan(Me.txtLoginName, 2)
        Me.txtLoginName.Name = "txtLoginName"
        '
        'txtLoginPassword
        '
        resources.ApplyResources(Me.txtLoginPassword, "txtLoginPassword")
        '
        '
        '
        Me.txtLoginPassword.Border.Class = "TextBoxBorder"
        Me.txtLoginPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpLogOn.SetColumnSpan(Me.txtLoginPassword, 2)
        Me.txtLoginPassword.Name = "txtLoginPassword"
        '
        'lblUM4
        '
        resources.ApplyResources(Me.lblUM4, "lblUM4")
        '
        '
        '
        Me.lblUM4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpLogOn.SetColumnSpan(Me.lblUM4, 2)
        Me.lblUM4.Name = "lblUM4"
        '
        'btnAdministrator
        '
        Me.btnAdministrator.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        resources.ApplyResources(Me.btnAdministrator, "btnAdministrator")
        Me.btnAdministrator.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.tlpLogOn.SetColumnSpan(Me.btnAdministrator, 2)
        Me.btnAdministrator.FocusCuesEnabled = False
        Me.btnAdministrator.Name = "btnAdministrator"
        Me.btnAdministrator.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        '
        '
        '
        Me.lblMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpLogOn.SetColumnSpan(Me.lblMessage, 2)
        Me.lblMessage.Name = "lblMessage"
        '
        'chkSaveLogin
        '
        '
        '
        '
        Me.chkSaveLogin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpLogOn.SetColumnSpan(Me.chkSaveLogin, 2)
        resources.ApplyResources(Me.chkSaveLogin, "chkSaveLogin")
        Me.chkSaveLogin.FocusCuesEnabled = False
        Me.chkSaveLogin.Name = "chkSaveLogin"
        Me.chkSaveLogin.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblAutomatic
        '
        resources.ApplyResources(Me.lblAutomatic, "lblAutomatic")
        Me.lblAutomatic.Name = "lblAutomatic"
        '
        'btnManualLogin
        '
        Me.btnManualLogin.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        resources.ApplyResources(Me.btnManualLogin, "btnManualLogin")
        Me.btnManualLogin.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.tlpLogOn.SetColumnSpan(Me.btnManualLogin, 2)
        Me.btnManualLogin.FocusCuesEnabled = False
        Me.btnManualLogin.Name = "btnManualLogin"
        Me.btnManualLogin.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnAutomaticLogin
        '
        Me.btnAutomaticLogin.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        resources.ApplyResources(Me.btnAutomaticLogin, "btnAutomaticLogin")
        Me.btnAutomaticLogin.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.tlpLogOn.SetColumnSpan(Me.btnAutomaticLogin, 2)
        Me.btnAutomaticLogin.FocusCuesEnabled = False
        Me.btnAutomaticLogin.Name = "btnAutomaticLogin"
        Me.btnAutomaticLogin.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblManual
        '
        resources.ApplyResources(Me.lblManual, "lblManual")
        Me.lblManual.Name = "lblManual"
        '
        'btnDBConnection
        '
        Me.btnDBConnection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDBConnection, "btnDBConnection")
        Me.btnDBConnection.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnDBConnection.Image = CType(resources.GetObject("btnDBConnection.Image"), System.Drawing.Image)
        Me.btnDBConnection.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDBConnection.Name = "btnDBConnection"
        Me.tlpLogOn.SetRowSpan(Me.btnDBConnection, 2)
        Me.btnDBConnection.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'flpOvertimeDefaultButtons
        '
        resources.ApplyResources(Me.flpOvertimeDefaultButtons, "flpOvertimeDefaultButtons")
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnOK)
        Me.flpOvertimeDefaultButtons.Name = "flpOvertimeDefaultButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LogOnAlertButtons
        '
        Me.LogOnAlertButtons.ContainerControl = Me
        Me.LogOnAlertButtons.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.flpOvertimeDefaultButtons, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.grpLogOn, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FormLogonButtons
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormLogonButtons"
        Me.grpLogOn.ResumeLayout(False)
        Me.tlpLogOn.ResumeLayout(False)
        Me.tlpLogOn.PerformLayout()
        Me.flpOvertimeDefaultButtons.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpLogOn As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpLogOn As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblManual As System.Windows.Forms.Label
    Friend WithEvents lblAutomatic As System.Windows.Forms.Label
    Friend WithEvents lblAdministrator As System.Windows.Forms.Label
    Friend WithEvents lblLoginName As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLoginPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtLoginName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtLoginPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblUM4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnManualLogin As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAdministrator As DevComponents.DotNetBar.ButtonX
    Friend WithEvents flpOvertimeDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LogOnAlertButtons As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMessage As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkSaveLogin As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnAutomaticLogin As Urlaubsmanager4.DoubleClickableButtonX
    Friend WithEvents btnDBConnection As DevComponents.DotNetBar.ButtonX
End Class
