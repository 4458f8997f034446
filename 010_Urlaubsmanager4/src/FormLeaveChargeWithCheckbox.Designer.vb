<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLeaveChargeWithCheckbox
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
    Friend WithEvents lblCurrentCharge As DevComponents.DotNetBar.LabelX
    Friend WithEvents numChargeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLeaveChargeWithCheckbox))
        Me.lblCurrentCharge = New DevComponents.DotNetBar.LabelX()
        Me.numChargeValue = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.chkUseDefault = New DevComponents.DotNetBar.Controls.CheckBoxX()
        CType(Me.numChargeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCurrentCharge
        '
        Me.lblCurrentCharge.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblCurrentCharge, "lblCurrentCharge")
        Me.lblCurrentCharge.Name = "lblCurrentCharge"
        '
        'numChargeValue
        '
        Me.numChargeValue.DecimalPlaces = 1
        resources.ApplyResources(Me.numChargeValue, "numChargeValue")
        Me.numChargeValue.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numChargeValue.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.numChargeValue.Name = "numChargeValue"
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkUseDefault
        '
        resources.ApplyResources(Me.chkUseDefault, "chkUseDefault")
        '
        '
        '
        Me.chkUseDefault.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUseDefault.Name = "chkUseDefault"
        Me.chkUseDefault.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'FormLeaveChargeWithCheckbox
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.chkUseDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.numChargeValue)
        Me.Controls.Add(Me.lblCurrentCharge)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormLeaveChargeWithCheckbox"
        CType(Me.numChargeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkUseDefault As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
