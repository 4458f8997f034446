<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSpecialVacation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSpecialVacation))
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.numChargeValue = New System.Windows.Forms.NumericUpDown()
        Me.lblCurrentCharge = New DevComponents.DotNetBar.LabelX()
        Me.txtComment = New DevComponents.DotNetBar.Controls.TextBoxX()
        CType(Me.numChargeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'numChargeValue
        '
        resources.ApplyResources(Me.numChargeValue, "numChargeValue")
        Me.numChargeValue.DecimalPlaces = 1
        Me.numChargeValue.Name = "numChargeValue"
        '
        'lblCurrentCharge
        '
        resources.ApplyResources(Me.lblCurrentCharge, "lblCurrentCharge")
        '
        '
        '
        Me.lblCurrentCharge.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCurrentCharge.Name = "lblCurrentCharge"
        '
        'txtComment
        '
        resources.ApplyResources(Me.txtComment, "txtComment")
        '
        '
        '
        Me.txtComment.Border.Class = "TextBoxBorder"
        Me.txtComment.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtComment.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtComment.ButtonCustom.DisplayPosition"), DevComponents.DotNetBar.eButtonDisplayPosition)
        Me.txtComment.ButtonCustom.Image = CType(resources.GetObject("txtComment.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtComment.ButtonCustom.Text = resources.GetString("txtComment.ButtonCustom.Text")
        Me.txtComment.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtComment.ButtonCustom2.DisplayPosition"), DevComponents.DotNetBar.eButtonDisplayPosition)
        Me.txtComment.ButtonCustom2.Image = CType(resources.GetObject("txtComment.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtComment.ButtonCustom2.Text = resources.GetString("txtComment.ButtonCustom2.Text")
        Me.txtComment.Name = "txtComment"
        '
        'FormSpecialVacation
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.numChargeValue)
        Me.Controls.Add(Me.lblCurrentCharge)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormSpecialVacation"
        CType(Me.numChargeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents numChargeValue As NumericUpDown
    Friend WithEvents lblCurrentCharge As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtComment As DevComponents.DotNetBar.Controls.TextBoxX
End Class
