<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLoading
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLoading))
        Me.lblLoading = New System.Windows.Forms.Label
        Me.pbTotal = New System.Windows.Forms.ProgressBar
        Me.lblLoadingText = New DevComponents.DotNetBar.LabelX
        Me.lblTotalProgress = New System.Windows.Forms.Label
        Me.pbStep = New System.Windows.Forms.ProgressBar
        Me.lblActualProgress = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblLoading
        '
        resources.ApplyResources(Me.lblLoading, "lblLoading")
        Me.lblLoading.Name = "lblLoading"
        '
        'pbTotal
        '
        resources.ApplyResources(Me.pbTotal, "pbTotal")
        Me.pbTotal.Name = "pbTotal"
        Me.pbTotal.Step = 1
        '
        'lblLoadingText
        '
        '
        '
        '
        Me.lblLoadingText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblLoadingText, "lblLoadingText")
        Me.lblLoadingText.Name = "lblLoadingText"
        Me.lblLoadingText.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblLoadingText.WordWrap = True
        '
        'lblTotalProgress
        '
        resources.ApplyResources(Me.lblTotalProgress, "lblTotalProgress")
        Me.lblTotalProgress.Name = "lblTotalProgress"
        '
        'pbStep
        '
        resources.ApplyResources(Me.pbStep, "pbStep")
        Me.pbStep.Name = "pbStep"
        '
        'lblActualProgress
        '
        resources.ApplyResources(Me.lblActualProgress, "lblActualProgress")
        Me.lblActualProgress.Name = "lblActualProgress"
        '
        'FormLoading
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblActualProgress)
        Me.Controls.Add(Me.pbStep)
        Me.Controls.Add(Me.lblTotalProgress)
        Me.Controls.Add(Me.lblLoadingText)
        Me.Controls.Add(Me.pbTotal)
        Me.Controls.Add(Me.lblLoading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormLoading"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbTotal As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLoadingText As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTotalProgress As System.Windows.Forms.Label
    Friend WithEvents pbStep As System.Windows.Forms.ProgressBar
    Friend WithEvents lblActualProgress As System.Windows.Forms.Label
End Class
