<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUserEntries
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUserEntries))
        Me.tlpUserEntries = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.spacer = New System.Windows.Forms.Label()
        Me.lblSum = New DevComponents.DotNetBar.LabelX()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrint = New DevComponents.DotNetBar.ButtonX()
        Me.lstEntries = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colStartDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colEndDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colChargeValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpUserEntries.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpUserEntries
        '
        resources.ApplyResources(Me.tlpUserEntries, "tlpUserEntries")
        Me.tlpUserEntries.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.tlpUserEntries.Controls.Add(Me.flpButtons, 0, 2)
        Me.tlpUserEntries.Controls.Add(Me.lstEntries, 0, 0)
        Me.tlpUserEntries.Name = "tlpUserEntries"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.Controls.Add(Me.spacer)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblSum)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'spacer
        '
        resources.ApplyResources(Me.spacer, "spacer")
        Me.spacer.Name = "spacer"
        '
        'lblSum
        '
        resources.ApplyResources(Me.lblSum, "lblSum")
        '
        '
        '
        Me.lblSum.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSum.Name = "lblSum"
        '
        'flpButtons
        '
        Me.flpButtons.Controls.Add(Me.btnClose)
        Me.flpButtons.Controls.Add(Me.btnPrint)
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.flpButtons.Name = "flpButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstEntries
        '
        '
        '
        '
        Me.lstEntries.Border.Class = "ListViewBorder"
        Me.lstEntries.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colStartDate, Me.colEndDate, Me.colChargeValue})
        resources.ApplyResources(Me.lstEntries, "lstEntries")
        Me.lstEntries.FocusCuesEnabled = False
        Me.lstEntries.FullRowSelect = True
        Me.lstEntries.Name = "lstEntries"
        Me.lstEntries.UseCompatibleStateImageBehavior = False
        Me.lstEntries.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'colStartDate
        '
        resources.ApplyResources(Me.colStartDate, "colStartDate")
        '
        'colEndDate
        '
        resources.ApplyResources(Me.colEndDate, "colEndDate")
        '
        'colChargeValue
        '
        resources.ApplyResources(Me.colChargeValue, "colChargeValue")
        '
        'FormUserEntries
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpUserEntries)
        Me.DoubleBuffered = True
        Me.Name = "FormUserEntries"
        Me.tlpUserEntries.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.flpButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpUserEntries As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lstEntries As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStartDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colChargeValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEndDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSum As DevComponents.DotNetBar.LabelX
    Friend WithEvents flpButtons As FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonX
    Friend WithEvents spacer As Label
End Class
