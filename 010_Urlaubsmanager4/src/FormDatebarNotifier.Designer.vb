<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDatebarNotifier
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDatebarNotifier))
        Me.btnLater = New DevComponents.DotNetBar.ButtonX()
        Me.btnNo = New DevComponents.DotNetBar.ButtonX()
        Me.btnDownload = New DevComponents.DotNetBar.ButtonX()
        Me.lblInfo = New DevComponents.DotNetBar.LabelX()
        Me.pbLoading = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'btnLater
        '
        Me.btnLater.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnLater, "btnLater")
        Me.btnLater.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnLater.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnLater.FocusCuesEnabled = False
        Me.btnLater.Image = CType(resources.GetObject("btnLater.Image"), System.Drawing.Image)
        Me.btnLater.Name = "btnLater"
        Me.btnLater.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnNo
        '
        Me.btnNo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNo, "btnNo")
        Me.btnNo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.FocusCuesEnabled = False
        Me.btnNo.Image = CType(resources.GetObject("btnNo.Image"), System.Drawing.Image)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnDownload
        '
        Me.btnDownload.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDownload, "btnDownload")
        Me.btnDownload.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDownload.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnDownload.FocusCuesEnabled = False
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfo.Name = "lblInfo"
        '
        'pbLoading
        '
        resources.ApplyResources(Me.pbLoading, "pbLoading")
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'FormDatebarNotifier
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbLoading)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnLater)
        Me.Controls.Add(Me.btnNo)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormDatebarNotifier"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLater As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDownload As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents pbLoading As System.Windows.Forms.ProgressBar
End Class
