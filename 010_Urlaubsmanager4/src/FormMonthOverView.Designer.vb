<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMonthOverView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMonthOverView))
        Me.tlpPrintPreview = New System.Windows.Forms.TableLayoutPanel()
        Me.flpOvertimeDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrint = New DevComponents.DotNetBar.ButtonX()
        Me.btnForward = New DevComponents.DotNetBar.ButtonX()
        Me.btnBack = New DevComponents.DotNetBar.ButtonX()
        Me.PrintPreviewControl = New System.Windows.Forms.PrintPreviewControl()
        Me.tlpPrintPreview.SuspendLayout()
        Me.flpOvertimeDefaultButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpPrintPreview
        '
        resources.ApplyResources(Me.tlpPrintPreview, "tlpPrintPreview")
        Me.tlpPrintPreview.Controls.Add(Me.flpOvertimeDefaultButtons, 0, 1)
        Me.tlpPrintPreview.Controls.Add(Me.PrintPreviewControl, 0, 0)
        Me.tlpPrintPreview.Name = "tlpPrintPreview"
        '
        'flpOvertimeDefaultButtons
        '
        resources.ApplyResources(Me.flpOvertimeDefaultButtons, "flpOvertimeDefaultButtons")
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnPrint)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnForward)
        Me.flpOvertimeDefaultButtons.Controls.Add(Me.btnBack)
        Me.flpOvertimeDefaultButtons.Name = "flpOvertimeDefaultButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPrint.FocusCuesEnabled = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnForward
        '
        Me.btnForward.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnForward.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnForward.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnForward, "btnForward")
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnBack
        '
        Me.btnBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBack.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnBack.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PrintPreviewControl
        '
        resources.ApplyResources(Me.PrintPreviewControl, "PrintPreviewControl")
        Me.PrintPreviewControl.Name = "PrintPreviewControl"
        '
        'FormMonthOverView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpPrintPreview)
        Me.DoubleBuffered = True
        Me.Name = "FormMonthOverView"
        Me.tlpPrintPreview.ResumeLayout(False)
        Me.tlpPrintPreview.PerformLayout()
        Me.flpOvertimeDefaultButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpPrintPreview As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpOvertimeDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PrintPreviewControl As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents btnForward As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnBack As DevComponents.DotNetBar.ButtonX
End Class
