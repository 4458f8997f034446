<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDatebarDownload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDatebarDownload))
        Me.pbLoading = New System.Windows.Forms.ProgressBar()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnDownload = New DevComponents.DotNetBar.ButtonX()
        Me.lblStatus = New DevComponents.DotNetBar.LabelX()
        Me.lvDateBars = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colNam = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkSelectAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.SuspendLayout()
        '
        'pbLoading
        '
        resources.ApplyResources(Me.pbLoading, "pbLoading")
        Me.pbLoading.MarqueeAnimationSpeed = 30
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Step = 100
        Me.pbLoading.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnDownload
        '
        Me.btnDownload.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDownload, "btnDownload")
        Me.btnDownload.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDownload.FocusCuesEnabled = False
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lvDateBars
        '
        resources.ApplyResources(Me.lvDateBars, "lvDateBars")
        '
        '
        '
        Me.lvDateBars.Border.Class = "ListViewBorder"
        Me.lvDateBars.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lvDateBars.CheckBoxes = True
        Me.lvDateBars.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNam, Me.colYear, Me.colDate})
        Me.lvDateBars.Name = "lvDateBars"
        Me.lvDateBars.UseCompatibleStateImageBehavior = False
        Me.lvDateBars.View = System.Windows.Forms.View.Details
        '
        'colNam
        '
        resources.ApplyResources(Me.colNam, "colNam")
        '
        'colYear
        '
        resources.ApplyResources(Me.colYear, "colYear")
        '
        'colDate
        '
        resources.ApplyResources(Me.colDate, "colDate")
        '
        'chkSelectAll
        '
        Me.chkSelectAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkSelectAll, "chkSelectAll")
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormDatebarDownload
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.lvDateBars)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pbLoading)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDownload)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormDatebarDownload"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbLoading As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDownload As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblStatus As DevComponents.DotNetBar.LabelX
    Friend WithEvents lvDateBars As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colNam As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkSelectAll As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
