<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUpdateControlNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUpdateControlNew))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStatus = New DevComponents.DotNetBar.LabelX()
        Me.lblNotes = New DevComponents.DotNetBar.LabelX()
        Me.lnkRecentChanges = New System.Windows.Forms.LinkLabel()
        Me.pnlUnderBar = New System.Windows.Forms.Panel()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnUpdate = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.pnlBarLayouter = New System.Windows.Forms.Panel()
        Me.pbLoading = New System.Windows.Forms.ProgressBar()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlUnderBar.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        Me.pnlBarLayouter.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNotes, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkRecentChanges, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlUnderBar, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        '
        '
        '
        Me.lblStatus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.WordWrap = True
        '
        'lblNotes
        '
        resources.ApplyResources(Me.lblNotes, "lblNotes")
        '
        '
        '
        Me.lblNotes.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.WordWrap = True
        '
        'lnkRecentChanges
        '
        resources.ApplyResources(Me.lnkRecentChanges, "lnkRecentChanges")
        Me.lnkRecentChanges.Name = "lnkRecentChanges"
        Me.lnkRecentChanges.TabStop = True
        '
        'pnlUnderBar
        '
        resources.ApplyResources(Me.pnlUnderBar, "pnlUnderBar")
        Me.pnlUnderBar.Controls.Add(Me.flpButtons)
        Me.pnlUnderBar.Controls.Add(Me.pnlBarLayouter)
        Me.pnlUnderBar.Name = "pnlUnderBar"
        '
        'flpButtons
        '
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.flpButtons.Controls.Add(Me.btnUpdate)
        Me.flpButtons.Controls.Add(Me.btnClose)
        Me.flpButtons.Name = "flpButtons"
        '
        'btnUpdate
        '
        Me.btnUpdate.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnUpdate, "btnUpdate")
        Me.btnUpdate.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnUpdate.FocusCuesEnabled = False
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'pnlBarLayouter
        '
        resources.ApplyResources(Me.pnlBarLayouter, "pnlBarLayouter")
        Me.pnlBarLayouter.Controls.Add(Me.pbLoading)
        Me.pnlBarLayouter.Name = "pnlBarLayouter"
        '
        'pbLoading
        '
        resources.ApplyResources(Me.pbLoading, "pbLoading")
        Me.pbLoading.MarqueeAnimationSpeed = 30
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Step = 100
        Me.pbLoading.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'FormUpdateControlNew
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormUpdateControlNew"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlUnderBar.ResumeLayout(False)
        Me.pnlUnderBar.PerformLayout()
        Me.flpButtons.ResumeLayout(False)
        Me.pnlBarLayouter.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlUnderBar As System.Windows.Forms.Panel
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnUpdate As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pbLoading As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblNotes As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlBarLayouter As System.Windows.Forms.Panel
    Friend WithEvents lnkRecentChanges As System.Windows.Forms.LinkLabel
End Class
