<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPersonalStrength
    Inherits Global.DevComponents.DotNetBar.Office2007Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPersonalStrength))
        Me.chkAppliedEntries = New System.Windows.Forms.CheckBox()
        Me.chkHalfEntries = New System.Windows.Forms.CheckBox()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'chkAppliedEntries
        '
        resources.ApplyResources(Me.chkAppliedEntries, "chkAppliedEntries")
        Me.chkAppliedEntries.Name = "chkAppliedEntries"
        Me.chkAppliedEntries.UseVisualStyleBackColor = True
        '
        'chkHalfEntries
        '
        resources.ApplyResources(Me.chkHalfEntries, "chkHalfEntries")
        Me.chkHalfEntries.Name = "chkHalfEntries"
        Me.chkHalfEntries.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormPersonalStrength
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkHalfEntries)
        Me.Controls.Add(Me.chkAppliedEntries)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormPersonalStrength"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAppliedEntries As System.Windows.Forms.CheckBox
    Friend WithEvents chkHalfEntries As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
End Class
