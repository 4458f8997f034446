<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLogOn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLogOn))
        Me.tlpLogOn = New System.Windows.Forms.TableLayoutPanel()
        Me.rbtnExchange = New System.Windows.Forms.RadioButton()
        Me.rbtnEmployee = New System.Windows.Forms.RadioButton()
        Me.rbtnWindows = New System.Windows.Forms.RadioButton()
        Me.rbtnStandalone = New System.Windows.Forms.RadioButton()
        Me.rbtnAnministrator = New System.Windows.Forms.RadioButton()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblWindows = New System.Windows.Forms.Label()
        Me.lblStandalone = New System.Windows.Forms.Label()
        Me.lblAdministrator = New System.Windows.Forms.Label()
        Me.lblLoginName = New DevComponents.DotNetBar.LabelX()
        Me.lblLoginPassword = New DevComponents.DotNetBar.LabelX()
        Me.txtLoginName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtLoginPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblUM4 = New DevComponents.DotNetBar.LabelX()
        Me.flpOvertimeDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.grpLogOn = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.LogOnAlert = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.tlpLogOn.SuspendLayout()
        Me.flpOvertimeDefaultButtons.SuspendLayout()
        Me.grpLogOn.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpLogOn
        '
        Me.tlpLogOn.BackColor = System.Drawing.Color.Transparent
        Me.tlpLogOn.ColumnCount = 4
        Me.tlpLogOn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLogOn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpLogOn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.tlpLogOn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.tlpLogOn.Controls.Add(Me.rbtnExchange, 1, 1)
        Me.tlpLogOn.Controls.Add(Me.rbtnEmployee, 1, 2)
        Me.tlpLogOn.Controls.Add(Me.rbtnWindows, 1, 3)
        Me.tlpLogOn.Controls.Add(Me.rbtnStandalone, 1, 4)
        Me.tlpLogOn.Controls.Add(Me.rbtnAnministrator, 1, 5)
        Me.tlpLogOn.Controls.Add(Me.lblExchange, 0, 1)
        Me.tlpLogOn.Controls.Add(Me.lblPassword, 0, 2)
        Me.tlpLogOn.Controls.Add(Me.lblWindows, 0, 3)
        Me.tlpLogOn.Controls.Add(Me.lblStandalone, 0, 4)
        Me.tlpLogOn.Controls.Add(Me.lblAdministrator, 0, 5)
        Me.tlpLogOn.Controls.Add(Me.lblLoginName, 0, 7)
        Me.tlpLogOn.Controls.Add(Me.lblLoginPassword, 0, 8)
        Me.tlpLogOn.Controls.Add(Me.txtLoginName, 1, 7)
        Me.tlpLogOn.Controls.Add(Me.txtLoginPassword, 1, 8)
        Me.tlpLogOn.Controls.Add(Me.lblUM4, 3, 9)
        Me.tlpLogOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLogOn.Location = New System.Drawing.Point(0, 0)
        Me.tlpLogOn.Name = "tlpLogOn"
        Me.tlpLogOn.RowCount = 10
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpLogOn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpLogOn.Size = New System.Drawing.Size(478, 323)
        Me.tlpLogOn.TabIndex = 0
        '
        'rbtnExchange
        '
        Me.rbtnExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnExchange.AutoSize = True
        Me.rbtnExchange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbtnExchange.Location = New System.Drawing.Point(93, 31)
        Me.rbtnExchange.MinimumSize = New System.Drawing.Size(0, 26)
        Me.rbtnExchange.Name = "rbtnExchange"
        Me.rbtnExchange.Size = New System.Drawing.Size(178, 26)
        Me.rbtnExchange.TabIndex = 0
        Me.rbtnExchange.TabStop = True
        Me.rbtnExchange.Text = "MS Exchange Mailbox (network)"
        Me.rbtnExchange.UseVisualStyleBackColor = True
        '
        'rbtnEmployee
        '
        Me.rbtnEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnEmployee.AutoSize = True
        Me.rbtnEmployee.Location = New System.Drawing.Point(93, 63)
        Me.rbtnEmployee.MinimumSize = New System.Drawing.Size(0, 26)
        Me.rbtnEmployee.Name = "rbtnEmployee"
        Me.rbtnEmployee.Size = New System.Drawing.Size(178, 26)
        Me.rbtnEmployee.TabIndex = 1
        Me.rbtnEmployee.TabStop = True
        Me.rbtnEmployee.Text = "Employee (network)"
        Me.rbtnEmployee.UseVisualStyleBackColor = True
        '
        'rbtnWindows
        '
        Me.rbtnWindows.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnWindows.AutoSize = True
        Me.tlpLogOn.SetColumnSpan(Me.rbtnWindows, 2)
        Me.rbtnWindows.Location = New System.Drawing.Point(93, 95)
        Me.rbtnWindows.MinimumSize = New System.Drawing.Size(0, 26)
        Me.rbtnWindows.Name = "rbtnWindows"
        Me.rbtnWindows.Size = New System.Drawing.Size(269, 26)
        Me.rbtnWindows.TabIndex = 2
        Me.rbtnWindows.TabStop = True
        Me.rbtnWindows.Text = "Windows authentication ()"
        Me.rbtnWindows.UseVisualStyleBackColor = True
        '
        'rbtnStandalone
        '
        Me.rbtnStandalone.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnStandalone.AutoSize = True
        Me.rbtnStandalone.Location = New System.Drawing.Point(93, 127)
        Me.rbtnStandalone.MinimumSize = New System.Drawing.Size(0, 26)
        Me.rbtnStandalone.Name = "rbtnStandalone"
        Me.rbtnStandalone.Size = New System.Drawing.Size(178, 26)
        Me.rbtnStandalone.TabIndex = 3
        Me.rbtnStandalone.TabStop = True
        Me.rbtnStandalone.Text = "Standalone"
        Me.rbtnStandalone.UseVisualStyleBackColor = True
        '
        'rbtnAnministrator
        '
        Me.rbtnAnministrator.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnAnministrator.AutoSize = True
        Me.rbtnAnministrator.Location = New System.Drawing.Point(93, 159)
        Me.rbtnAnministrator.MinimumSize = New System.Drawing.Size(0, 26)
        Me.rbtnAnministrator.Name = "rbtnAnministrator"
        Me.rbtnAnministrator.Size = New System.Drawing.Size(178, 26)
        Me.rbtnAnministrator.TabIndex = 4
        Me.rbtnAnministrator.TabStop = True
        Me.rbtnAnministrator.Text = "Administrator"
        Me.rbtnAnministrator.UseVisualStyleBackColor = True
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Image = CType(resources.GetObject("lblExchange.Image"), System.Drawing.Image)
        Me.lblExchange.Location = New System.Drawing.Point(63, 32)
        Me.lblExchange.MaximumSize = New System.Drawing.Size(24, 24)
        Me.lblExchange.MinimumSize = New System.Drawing.Size(24, 24)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(24, 24)
        Me.lblExchange.TabIndex = 5
        '
        'lblPassword
        '
        Me.lblPassword.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Image = CType(resources.GetObject("lblPassword.Image"), System.Drawing.Image)
        Me.lblPassword.Location = New System.Drawing.Point(63, 64)
        Me.lblPassword.MaximumSize = New System.Drawing.Size(24, 24)
        Me.lblPassword.MinimumSize = New System.Drawing.Size(24, 24)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(24, 24)
        Me.lblPassword.TabIndex = 5
        '
        'lblWindows
        '
        Me.lblWindows.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblWindows.AutoSize = True
        Me.lblWindows.Image = CType(resources.GetObject("lblWindows.Image"), System.Drawing.Image)
        Me.lblWindows.Location = New System.Drawing.Point(63, 96)
        Me.lblWindows.MaximumSize = New System.Drawing.Size(24, 24)
        Me.lblWindows.MinimumSize = New System.Drawing.Size(24, 24)
        Me.lblWindows.Name = "lblWindows"
        Me.lblWindows.Size = New System.Drawing.Size(24, 24)
        Me.lblWindows.TabIndex = 5
        '
        'lblStandalone
        '
        Me.lblStandalone.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblStandalone.AutoSize = True
        Me.lblStandalone.Image = CType(resources.GetObject("lblStandalone.Image"), System.Drawing.Image)
        Me.lblStandalone.Location = New System.Drawing.Point(63, 128)
        Me.lblStandalone.MaximumSize = New System.Drawing.Size(24, 24)
        Me.lblStandalone.MinimumSize = New System.Drawing.Size(24, 24)
        Me.lblStandalone.Name = "lblStandalone"
        Me.lblStandalone.Size = New System.Drawing.Size(24, 24)
        Me.lblStandalone.TabIndex = 5
        '
        'lblAdministrator
        '
        Me.lblAdministrator.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAdministrator.AutoSize = True
        Me.lblAdministrator.Image = CType(resources.GetObject("lblAdministrator.Image"), System.Drawing.Image)
        Me.lblAdministrator.Location = New System.Drawing.Point(63, 160)
        Me.lblAdministrator.MaximumSize = New System.Drawing.Size(24, 24)
        Me.lblAdministrator.MinimumSize = New System.Drawing.Size(24, 24)
        Me.lblAdministrator.Name = "lblAdministrator"
        Me.lblAdministrator.Size = New System.Drawing.Size(24, 24)
        Me.lblAdministrator.TabIndex = 5
        '
        'lblLoginName
        '
        Me.lblLoginName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLoginName.AutoSize = True
        '
        '
        '
        Me.lblLoginName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLoginName.Location = New System.Drawing.Point(24, 222)
        Me.lblLoginName.Name = "lblLoginName"
        Me.lblLoginName.Size = New System.Drawing.Size(63, 15)
        Me.lblLoginName.TabIndex = 6
        Me.lblLoginName.Text = "Login name:"
        Me.lblLoginName.Visible = False
        '
        'lblLoginPassword
        '
        Me.lblLoginPassword.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLoginPassword.AutoSize = True
        '
        '
        '
        Me.lblLoginPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLoginPassword.Location = New System.Drawing.Point(33, 250)
        Me.lblLoginPassword.Name = "lblLoginPassword"
        Me.lblLoginPassword.Size = New System.Drawing.Size(54, 15)
        Me.lblLoginPassword.TabIndex = 7
        Me.lblLoginPassword.Text = "Password:"
        Me.lblLoginPassword.Visible = False
        '
        'txtLoginName
        '
        Me.txtLoginName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtLoginName.Border.Class = "TextBoxBorder"
        Me.txtLoginName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLoginName.Location = New System.Drawing.Point(93, 220)
        Me.txtLoginName.Name = "txtLoginName"
        Me.txtLoginName.Size = New System.Drawing.Size(178, 20)
        Me.txtLoginName.TabIndex = 8
        Me.txtLoginName.Visible = False
        '
        'txtLoginPassword
        '
        Me.txtLoginPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtLoginPassword.Border.Class = "TextBoxBorder"
        Me.txtLoginPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLoginPassword.Location = New System.Drawing.Point(93, 248)
        Me.txtLoginPassword.Name = "txtLoginPassword"
        Me.txtLoginPassword.Size = New System.Drawing.Size(178, 20)
        Me.txtLoginPassword.TabIndex = 9
        Me.txtLoginPassword.Visible = False
        '
        'lblUM4
        '
        Me.lblUM4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUM4.AutoSize = True
        '
        '
        '
        Me.lblUM4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpLogOn.SetColumnSpan(Me.lblUM4, 2)
        Me.lblUM4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUM4.Location = New System.Drawing.Point(3, 307)
        Me.lblUM4.Name = "lblUM4"
        Me.lblUM4.Size = New System.Drawing.Size(121, 13)
        Me.lblUM4.TabIndex = 10
        Me.lblUM4.Text = "EvroLor UrlaubsManager 4 "
        '
        'flpOvertimeDefaultButtons
        '
        Me.flpOvertimeDefaultButtons.AutoSize = True
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnHelp)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnOK)
        Me.flpOvertimeDefaultButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flpOvertimeDefaultButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpOvertimeDefaultButtons.Location = New System.Drawing.Point(0, 329)
        Me.flpOvertimeDefaultButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.flpOvertimeDefaultButtons.Name = "flpOvertimeDefaultButtons"
        Me.flpOvertimeDefaultButtons.Size = New System.Drawing.Size(484, 33)
        Me.flpOvertimeDefaultButtons.TabIndex = 6
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnHelp.Location = New System.Drawing.Point(427, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(54, 27)
        Me.btnHelp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Right
        Me.btnHelp.Visible = False
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(328, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 27)
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(229, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 27)
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'grpLogOn
        '
        Me.grpLogOn.BackColor = System.Drawing.Color.Transparent
        Me.grpLogOn.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpLogOn.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpLogOn.Controls.Add(Me.tlpLogOn)
        Me.grpLogOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLogOn.Location = New System.Drawing.Point(0, 0)
        Me.grpLogOn.Name = "grpLogOn"
        Me.grpLogOn.Size = New System.Drawing.Size(484, 329)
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
        Me.grpLogOn.TabIndex = 1
        '
        'LogOnAlert
        '
        Me.LogOnAlert.ContainerControl = Me
        Me.LogOnAlert.LicenseKey = "YOUR-LICENSE-KEY"
        '
        'FormLogOn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 362)
        Me.Controls.Add(Me.grpLogOn)
        Me.Controls.Add(Me.flpOvertimeDefaultButtons)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormLogOn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log on"
        Me.tlpLogOn.ResumeLayout(False)
        Me.tlpLogOn.PerformLayout()
        Me.flpOvertimeDefaultButtons.ResumeLayout(False)
        Me.grpLogOn.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlpLogOn As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rbtnEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnWindows As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnStandalone As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAnministrator As System.Windows.Forms.RadioButton
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblWindows As System.Windows.Forms.Label
    Friend WithEvents lblStandalone As System.Windows.Forms.Label
    Friend WithEvents lblAdministrator As System.Windows.Forms.Label
    Friend WithEvents flpOvertimeDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnHelp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents grpLogOn As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lblLoginName As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLoginPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtLoginName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtLoginPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogOnAlert As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblUM4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents rbtnExchange As System.Windows.Forms.RadioButton
End Class
