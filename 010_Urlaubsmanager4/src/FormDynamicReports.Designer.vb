<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDynamicReports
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDynamicReports))
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.tlpDynamicReports = New System.Windows.Forms.TableLayoutPanel()
        Me.flpUserInformationsButtons.SuspendLayout()
        Me.tlpDynamicReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReportViewer1
        '
        resources.ApplyResources(Me.ReportViewer1, "ReportViewer1")
        Me.ReportViewer1.Name = "ReportViewer1"
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
        Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tlpDynamicReports
        '
        resources.ApplyResources(Me.tlpDynamicReports, "tlpDynamicReports")
        Me.tlpDynamicReports.Controls.Add(Me.ReportViewer1, 0, 0)
        Me.tlpDynamicReports.Controls.Add(Me.flpUserInformationsButtons, 0, 1)
        Me.tlpDynamicReports.Name = "tlpDynamicReports"
        '
        'FormDynamicReports
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpDynamicReports)
        Me.DoubleBuffered = True
        Me.Name = "FormDynamicReports"
        Me.flpUserInformationsButtons.ResumeLayout(False)
        Me.tlpDynamicReports.ResumeLayout(False)
        Me.tlpDynamicReports.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents flpUserInformationsButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tlpDynamicReports As System.Windows.Forms.TableLayoutPanel
End Class
