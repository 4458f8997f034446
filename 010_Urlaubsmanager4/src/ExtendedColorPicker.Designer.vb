<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExtendedColorPicker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExtendedColorPicker))
        Me.cpColor = New DevComponents.DotNetBar.ColorPickerButton
        Me.SuspendLayout()
        '
        'cpColor
        '
        Me.cpColor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpColor.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cpColor.FocusCuesEnabled = False
        Me.cpColor.Image = CType(resources.GetObject("cpColor.Image"), System.Drawing.Image)
        Me.cpColor.Location = New System.Drawing.Point(0, 0)
        Me.cpColor.Name = "cpColor"
        Me.cpColor.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpColor.Size = New System.Drawing.Size(191, 21)
        Me.cpColor.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cpColor.TabIndex = 0
        '
        'ExtendedColorPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cpColor)
        Me.Name = "ExtendedColorPicker"
        Me.Size = New System.Drawing.Size(191, 21)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cpColor As DevComponents.DotNetBar.ColorPickerButton

End Class
