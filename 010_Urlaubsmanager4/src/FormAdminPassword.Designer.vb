<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAdminPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAdminPassword))
        Me.lblCurrentPassword = New DevComponents.DotNetBar.LabelX()
        Me.txtCurrentPwd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblNewPassword = New DevComponents.DotNetBar.LabelX()
        Me.txtNewPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblRepeatPassword = New DevComponents.DotNetBar.LabelX()
        Me.txtRepeatPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.hlChangePassword = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.SuspendLayout()
        '
        'lblCurrentPassword
        '
        resources.ApplyResources(Me.lblCurrentPassword, "lblCurrentPassword")
        '
        '
        '
        Me.lblCurrentPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.hlChangePassword.SetHighlightColor(Me.lblCurrentPassword, CType(resources.GetObject("lblCurrentPassword.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.lblCurrentPassword, CType(resources.GetObject("lblCurrentPassword.HighlightOnFocus"), Boolean))
        Me.lblCurrentPassword.Name = "lblCurrentPassword"
        '
        'txtCurrentPwd
        '
        resources.ApplyResources(Me.txtCurrentPwd, "txtCurrentPwd")
        '
        '
        '
        Me.txtCurrentPwd.Border.Class = "TextBoxBorder"
        Me.txtCurrentPwd.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCurrentPwd.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtCurrentPwd.ButtonCustom.DisplayPosition"), Integer)
        Me.txtCurrentPwd.ButtonCustom.Image = CType(resources.GetObject("txtCurrentPwd.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCurrentPwd.ButtonCustom.Text = resources.GetString("txtCurrentPwd.ButtonCustom.Text")
        Me.txtCurrentPwd.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtCurrentPwd.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtCurrentPwd.ButtonCustom2.Image = CType(resources.GetObject("txtCurrentPwd.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtCurrentPwd.ButtonCustom2.Text = resources.GetString("txtCurrentPwd.ButtonCustom2.Text")
        Me.hlChangePassword.SetHighlightColor(Me.txtCurrentPwd, CType(resources.GetObject("txtCurrentPwd.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.txtCurrentPwd, CType(resources.GetObject("txtCurrentPwd.HighlightOnFocus"), Boolean))
        Me.txtCurrentPwd.Name = "txtCurrentPwd"
        '
        'lblNewPassword
        '
        resources.ApplyResources(Me.lblNewPassword, "lblNewPassword")
        '
        '
        '
        Me.lblNewPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.hlChangePassword.SetHighlightColor(Me.lblNewPassword, CType(resources.GetObject("lblNewPassword.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.lblNewPassword, CType(resources.GetObject("lblNewPassword.HighlightOnFocus"), Boolean))
        Me.lblNewPassword.Name = "lblNewPassword"
        '
        'txtNewPassword
        '
        resources.ApplyResources(Me.txtNewPassword, "txtNewPassword")
        '
        '
        '
        Me.txtNewPassword.Border.Class = "TextBoxBorder"
        Me.txtNewPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNewPassword.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtNewPassword.ButtonCustom.DisplayPosition"), Integer)
        Me.txtNewPassword.ButtonCustom.Image = CType(resources.GetObject("txtNewPassword.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtNewPassword.ButtonCustom.Text = resources.GetString("txtNewPassword.ButtonCustom.Text")
        Me.txtNewPassword.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtNewPassword.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtNewPassword.ButtonCustom2.Image = CType(resources.GetObject("txtNewPassword.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtNewPassword.ButtonCustom2.Text = resources.GetString("txtNewPassword.ButtonCustom2.Text")
        Me.hlChangePassword.SetHighlightColor(Me.txtNewPassword, CType(resources.GetObject("txtNewPassword.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.txtNewPassword, CType(resources.GetObject("txtNewPassword.HighlightOnFocus"), Boolean))
        Me.txtNewPassword.Name = "txtNewPassword"
        '
        'lblRepeatPassword
        '
        resources.ApplyResources(Me.lblRepeatPassword, "lblRepeatPassword")
        '
        '
        '
        Me.lblRepeatPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.hlChangePassword.SetHighlightColor(Me.lblRepeatPassword, CType(resources.GetObject("lblRepeatPassword.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.lblRepeatPassword, CType(resources.GetObject("lblRepeatPassword.HighlightOnFocus"), Boolean))
        Me.lblRepeatPassword.Name = "lblRepeatPassword"
        '
        'txtRepeatPassword
        '
        resources.ApplyResources(Me.txtRepeatPassword, "txtRepeatPassword")
        '
        '
        '
        Me.txtRepeatPassword.Border.Class = "TextBoxBorder"
        Me.txtRepeatPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRepeatPassword.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtRepeatPassword.ButtonCustom.DisplayPosition"), Integer)
        Me.txtRepeatPassword.ButtonCustom.Image = CType(resources.GetObject("txtRepeatPassword.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtRepeatPassword.ButtonCustom.Text = resources.GetString("txtRepeatPassword.ButtonCustom.Text")
        Me.txtRepeatPassword.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtRepeatPassword.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtRepeatPassword.ButtonCustom2.Image = CType(resources.GetObject("txtRepeatPassword.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtRepeatPassword.ButtonCustom2.Text = resources.GetString("txtRepeatPassword.ButtonCustom2.Text")
        Me.hlChangePassword.SetHighlightColor(Me.txtRepeatPassword, CType(resources.GetObject("txtRepeatPassword.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.txtRepeatPassword, CType(resources.GetObject("txtRepeatPassword.HighlightOnFocus"), Boolean))
        Me.txtRepeatPassword.Name = "txtRepeatPassword"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.hlChangePassword.SetHighlightColor(Me.btnOK, CType(resources.GetObject("btnOK.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.btnOK, CType(resources.GetObject("btnOK.HighlightOnFocus"), Boolean))
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.hlChangePassword.SetHighlightColor(Me.btnCancel, CType(resources.GetObject("btnCancel.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me.btnCancel, CType(resources.GetObject("btnCancel.HighlightOnFocus"), Boolean))
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'hlChangePassword
        '
        Me.hlChangePassword.ContainerControl = Me
        resources.ApplyResources(Me.hlChangePassword, "hlChangePassword")
        Me.hlChangePassword.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'FormAdminPassword
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtRepeatPassword)
        Me.Controls.Add(Me.lblRepeatPassword)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.lblNewPassword)
        Me.Controls.Add(Me.txtCurrentPwd)
        Me.Controls.Add(Me.lblCurrentPassword)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.hlChangePassword.SetHighlightColor(Me, CType(resources.GetObject("$this.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.hlChangePassword.SetHighlightOnFocus(Me, CType(resources.GetObject("$this.HighlightOnFocus"), Boolean))
        Me.Name = "FormAdminPassword"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCurrentPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtCurrentPwd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblNewPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtNewPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblRepeatPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtRepeatPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents hlChangePassword As DevComponents.DotNetBar.Validator.Highlighter
End Class
