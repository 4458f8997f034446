<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelCurrentEntries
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelCurrentEntries))
        Me.cmsEntryEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiDeputyAccept = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeputyDisapprove = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiApprove = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDismiss = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRejectCancelation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.tctlCurrentEntries = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpCurrentEntries = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstCurrentEntries = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colCurEmployee = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCurApplications = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCurStart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCurEnd = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCurClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCurStatus = New System.Windows.Forms.ColumnHeader()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkOnlyShowTimeline = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOnlySelectedYear = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tiCurrentEntries = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpAllEntries = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lstAllEntries = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colAllEmployee = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColAllApplications = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAllStart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAllEnd = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAllClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAllStatus = New System.Windows.Forms.ColumnHeader()
        Me.tiShowAllEntries = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnProperties = New DevComponents.DotNetBar.ButtonItem()
        Me.lblGroupSpacer = New DevComponents.DotNetBar.LabelItem()
        Me.btnDeputyAccept = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDeputyDisapprove = New DevComponents.DotNetBar.ButtonItem()
        Me.btnApprove = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDismiss = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRejectCancelation = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonItem()
        Me.grpShowDefinedApplications = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstDefinedApplications = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colAbsence = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsEntryEdit.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.tctlCurrentEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tctlCurrentEntries.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.tlpCurrentEntries.SuspendLayout()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.tlpAllEntries.SuspendLayout()
        Me.grpShowDefinedApplications.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsEntryEdit
        '
        Me.cmsEntryEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiDeputyAccept, Me.tmiDeputyDisapprove, Me.tmiApprove, Me.tmiDismiss, Me.tmiRejectCancelation, Me.tmiCancel, Me.toolStripSeparator3, Me.tmiProperties})
        Me.cmsEntryEdit.Name = "cmsTimeLine"
        resources.ApplyResources(Me.cmsEntryEdit, "cmsEntryEdit")
        '
        'tmiDeputyAccept
        '
        resources.ApplyResources(Me.tmiDeputyAccept, "tmiDeputyAccept")
        Me.tmiDeputyAccept.Name = "tmiDeputyAccept"
        '
        'tmiDeputyDisapprove
        '
        resources.ApplyResources(Me.tmiDeputyDisapprove, "tmiDeputyDisapprove")
        Me.tmiDeputyDisapprove.Name = "tmiDeputyDisapprove"
        '
        'tmiApprove
        '
        resources.ApplyResources(Me.tmiApprove, "tmiApprove")
        Me.tmiApprove.Name = "tmiApprove"
        '
        'tmiDismiss
        '
        resources.ApplyResources(Me.tmiDismiss, "tmiDismiss")
        Me.tmiDismiss.Name = "tmiDismiss"
        '
        'tmiRejectCancelation
        '
        resources.ApplyResources(Me.tmiRejectCancelation, "tmiRejectCancelation")
        Me.tmiRejectCancelation.Name = "tmiRejectCancelation"
        '
        'tmiCancel
        '
        resources.ApplyResources(Me.tmiCancel, "tmiCancel")
        Me.tmiCancel.Name = "tmiCancel"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
        '
        'tmiProperties
        '
        resources.ApplyResources(Me.tmiProperties, "tmiProperties")
        Me.tmiProperties.Name = "tmiProperties"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.tctlCurrentEntries, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpShowDefinedApplications, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'tctlCurrentEntries
        '
        '
        '
        '
        Me.tctlCurrentEntries.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.tctlCurrentEntries.ControlBox.MenuBox.Name = ""
        Me.tctlCurrentEntries.ControlBox.Name = ""
        Me.tctlCurrentEntries.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tctlCurrentEntries.ControlBox.MenuBox, Me.tctlCurrentEntries.ControlBox.CloseBox})
        Me.tctlCurrentEntries.Controls.Add(Me.SuperTabControlPanel1)
        Me.tctlCurrentEntries.Controls.Add(Me.SuperTabControlPanel2)
        resources.ApplyResources(Me.tctlCurrentEntries, "tctlCurrentEntries")
        Me.tctlCurrentEntries.Name = "tctlCurrentEntries"
        Me.tctlCurrentEntries.ReorderTabsEnabled = True
        Me.tctlCurrentEntries.SelectedTabIndex = 0
        Me.tctlCurrentEntries.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tiCurrentEntries, Me.tiShowAllEntries, Me.btnProperties, Me.lblGroupSpacer, Me.btnDeputyAccept, Me.btnDeputyDisapprove, Me.btnApprove, Me.btnDismiss, Me.btnRejectCancelation, Me.btnCancel})
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.tlpCurrentEntries)
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.tiCurrentEntries
        '
        'tlpCurrentEntries
        '
        Me.tlpCurrentEntries.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpCurrentEntries, "tlpCurrentEntries")
        Me.tlpCurrentEntries.Controls.Add(Me.DoubleBufferedTableLayoutPanel1, 0, 0)
        Me.tlpCurrentEntries.Name = "tlpCurrentEntries"
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.lstCurrentEntries, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'lstCurrentEntries
        '
        Me.lstCurrentEntries.Border.Class = "ListViewBorder"
        Me.lstCurrentEntries.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstCurrentEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCurEmployee, Me.colCurApplications, Me.colCurStart, Me.colCurEnd, Me.colCurClass, Me.colCurStatus})
        Me.lstCurrentEntries.ContextMenuStrip = Me.cmsEntryEdit
        resources.ApplyResources(Me.lstCurrentEntries, "lstCurrentEntries")
        Me.lstCurrentEntries.FullRowSelect = True
        Me.lstCurrentEntries.HideSelection = False
        Me.lstCurrentEntries.MultiSelect = False
        Me.lstCurrentEntries.Name = "lstCurrentEntries"
        Me.lstCurrentEntries.UseCompatibleStateImageBehavior = False
        Me.lstCurrentEntries.View = System.Windows.Forms.View.Details
        '
        'colCurEmployee
        '
        resources.ApplyResources(Me.colCurEmployee, "colCurEmployee")
        '
        'colCurApplications
        '
        resources.ApplyResources(Me.colCurApplications, "colCurApplications")
        '
        'colCurStart
        '
        resources.ApplyResources(Me.colCurStart, "colCurStart")
        '
        'colCurEnd
        '
        resources.ApplyResources(Me.colCurEnd, "colCurEnd")
        '
        'colCurClass
        '
        resources.ApplyResources(Me.colCurClass, "colCurClass")
        '
        'colCurStatus
        '
        resources.ApplyResources(Me.colCurStatus, "colCurStatus")
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.chkOnlyShowTimeline)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkOnlySelectedYear)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'chkOnlyShowTimeline
        '
        resources.ApplyResources(Me.chkOnlyShowTimeline, "chkOnlyShowTimeline")
        '
        '
        '
        Me.chkOnlyShowTimeline.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOnlyShowTimeline.Name = "chkOnlyShowTimeline"
        Me.chkOnlyShowTimeline.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkOnlySelectedYear
        '
        resources.ApplyResources(Me.chkOnlySelectedYear, "chkOnlySelectedYear")
        '
        '
        '
        Me.chkOnlySelectedYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOnlySelectedYear.Name = "chkOnlySelectedYear"
        Me.chkOnlySelectedYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'tiCurrentEntries
        '
        Me.tiCurrentEntries.AttachedControl = Me.SuperTabControlPanel1
        Me.tiCurrentEntries.GlobalItem = False
        Me.tiCurrentEntries.Name = "tiCurrentEntries"
        resources.ApplyResources(Me.tiCurrentEntries, "tiCurrentEntries")
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.tlpAllEntries)
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.tiShowAllEntries
        '
        'tlpAllEntries
        '
        Me.tlpAllEntries.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAllEntries, "tlpAllEntries")
        Me.tlpAllEntries.Controls.Add(Me.lstAllEntries, 0, 0)
        Me.tlpAllEntries.Name = "tlpAllEntries"
        '
        'lstAllEntries
        '
        Me.lstAllEntries.Border.Class = "ListViewBorder"
        Me.lstAllEntries.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstAllEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAllEmployee, Me.ColAllApplications, Me.colAllStart, Me.colAllEnd, Me.colAllClass, Me.colAllStatus})
        Me.lstAllEntries.ContextMenuStrip = Me.cmsEntryEdit
        resources.ApplyResources(Me.lstAllEntries, "lstAllEntries")
        Me.lstAllEntries.FullRowSelect = True
        Me.lstAllEntries.HideSelection = False
        Me.lstAllEntries.MultiSelect = False
        Me.lstAllEntries.Name = "lstAllEntries"
        Me.lstAllEntries.UseCompatibleStateImageBehavior = False
        Me.lstAllEntries.View = System.Windows.Forms.View.Details
        '
        'colAllEmployee
        '
        resources.ApplyResources(Me.colAllEmployee, "colAllEmployee")
        '
        'ColAllApplications
        '
        resources.ApplyResources(Me.ColAllApplications, "ColAllApplications")
        '
        'colAllStart
        '
        resources.ApplyResources(Me.colAllStart, "colAllStart")
        '
        'colAllEnd
        '
        resources.ApplyResources(Me.colAllEnd, "colAllEnd")
        '
        'colAllClass
        '
        resources.ApplyResources(Me.colAllClass, "colAllClass")
        '
        'colAllStatus
        '
        resources.ApplyResources(Me.colAllStatus, "colAllStatus")
        '
        'tiShowAllEntries
        '
        Me.tiShowAllEntries.AttachedControl = Me.SuperTabControlPanel2
        Me.tiShowAllEntries.GlobalItem = False
        Me.tiShowAllEntries.Name = "tiShowAllEntries"
        resources.ApplyResources(Me.tiShowAllEntries, "tiShowAllEntries")
        '
        'btnProperties
        '
        Me.btnProperties.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnProperties.Enabled = False
        Me.btnProperties.Image = CType(resources.GetObject("btnProperties.Image"), System.Drawing.Image)
        Me.btnProperties.Name = "btnProperties"
        resources.ApplyResources(Me.btnProperties, "btnProperties")
        '
        'lblGroupSpacer
        '
        Me.lblGroupSpacer.BeginGroup = True
        Me.lblGroupSpacer.Name = "lblGroupSpacer"
        '
        'btnDeputyAccept
        '
        Me.btnDeputyAccept.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDeputyAccept.Enabled = False
        Me.btnDeputyAccept.Image = CType(resources.GetObject("btnDeputyAccept.Image"), System.Drawing.Image)
        Me.btnDeputyAccept.Name = "btnDeputyAccept"
        resources.ApplyResources(Me.btnDeputyAccept, "btnDeputyAccept")
        Me.btnDeputyAccept.Visible = False
        '
        'btnDeputyDisapprove
        '
        Me.btnDeputyDisapprove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDeputyDisapprove.Enabled = False
        Me.btnDeputyDisapprove.Image = CType(resources.GetObject("btnDeputyDisapprove.Image"), System.Drawing.Image)
        Me.btnDeputyDisapprove.Name = "btnDeputyDisapprove"
        resources.ApplyResources(Me.btnDeputyDisapprove, "btnDeputyDisapprove")
        Me.btnDeputyDisapprove.Visible = False
        '
        'btnApprove
        '
        Me.btnApprove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnApprove.Enabled = False
        Me.btnApprove.Image = CType(resources.GetObject("btnApprove.Image"), System.Drawing.Image)
        Me.btnApprove.Name = "btnApprove"
        resources.ApplyResources(Me.btnApprove, "btnApprove")
        '
        'btnDismiss
        '
        Me.btnDismiss.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDismiss.Enabled = False
        Me.btnDismiss.Image = CType(resources.GetObject("btnDismiss.Image"), System.Drawing.Image)
        Me.btnDismiss.Name = "btnDismiss"
        resources.ApplyResources(Me.btnDismiss, "btnDismiss")
        '
        'btnRejectCancelation
        '
        Me.btnRejectCancelation.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRejectCancelation.Image = CType(resources.GetObject("btnRejectCancelation.Image"), System.Drawing.Image)
        Me.btnRejectCancelation.Name = "btnRejectCancelation"
        resources.ApplyResources(Me.btnRejectCancelation, "btnRejectCancelation")
        Me.btnRejectCancelation.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCancel.Enabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'grpShowDefinedApplications
        '
        Me.grpShowDefinedApplications.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpShowDefinedApplications.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpShowDefinedApplications.Controls.Add(Me.lstDefinedApplications)
        resources.ApplyResources(Me.grpShowDefinedApplications, "grpShowDefinedApplications")
        Me.grpShowDefinedApplications.Name = "grpShowDefinedApplications"
        Me.grpShowDefinedApplications.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpShowDefinedApplications.Style.BackColorGradientAngle = 90
        Me.grpShowDefinedApplications.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpShowDefinedApplications.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpShowDefinedApplications.Style.BorderBottomWidth = 1
        Me.grpShowDefinedApplications.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpShowDefinedApplications.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpShowDefinedApplications.Style.BorderLeftWidth = 1
        Me.grpShowDefinedApplications.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpShowDefinedApplications.Style.BorderRightWidth = 1
        Me.grpShowDefinedApplications.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpShowDefinedApplications.Style.BorderTopWidth = 1
        Me.grpShowDefinedApplications.Style.CornerDiameter = 4
        Me.grpShowDefinedApplications.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpShowDefinedApplications.Style.PaddingTop = 11
        Me.grpShowDefinedApplications.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.grpShowDefinedApplications.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpShowDefinedApplications.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lstDefinedApplications
        '
        Me.lstDefinedApplications.Border.Class = "ListViewBorder"
        Me.lstDefinedApplications.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstDefinedApplications.CheckBoxes = True
        Me.lstDefinedApplications.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAbsence, Me.colClass})
        resources.ApplyResources(Me.lstDefinedApplications, "lstDefinedApplications")
        Me.lstDefinedApplications.FocusCuesEnabled = False
        Me.lstDefinedApplications.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDefinedApplications.MultiSelect = False
        Me.lstDefinedApplications.Name = "lstDefinedApplications"
        Me.lstDefinedApplications.UseCompatibleStateImageBehavior = False
        Me.lstDefinedApplications.View = System.Windows.Forms.View.Details
        '
        'colAbsence
        '
        resources.ApplyResources(Me.colAbsence, "colAbsence")
        '
        'colClass
        '
        resources.ApplyResources(Me.colClass, "colClass")
        '
        'PanelCurrentEntries
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "PanelCurrentEntries"
        Me.cmsEntryEdit.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.tctlCurrentEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tctlCurrentEntries.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.tlpCurrentEntries.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.tlpAllEntries.ResumeLayout(False)
        Me.grpShowDefinedApplications.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tctlCurrentEntries As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lstAllEntries As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colAllEmployee As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAllApplications As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAllStart As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAllEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAllClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiShowAllEntries As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lstCurrentEntries As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colCurEmployee As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCurApplications As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCurStart As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCurEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCurClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiCurrentEntries As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents tlpCurrentEntries As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents tlpAllEntries As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents btnApprove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDismiss As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents grpShowDefinedApplications As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lstDefinedApplications As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colAbsence As System.Windows.Forms.ColumnHeader
    Friend WithEvents colClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAllStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCurStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnProperties As DevComponents.DotNetBar.ButtonItem
    Private WithEvents cmsEntryEdit As ContextMenuStrip
    Private WithEvents tmiApprove As ToolStripMenuItem
    Private WithEvents tmiDismiss As ToolStripMenuItem
    Private WithEvents tmiCancel As ToolStripMenuItem
    Private WithEvents toolStripSeparator3 As ToolStripSeparator
    Private WithEvents tmiProperties As ToolStripMenuItem
    Friend WithEvents btnDeputyAccept As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDeputyDisapprove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblGroupSpacer As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnRejectCancelation As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As DoubleBufferedTableLayoutPanel
    Friend WithEvents chkOnlyShowTimeline As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents chkOnlySelectedYear As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents tmiDeputyDisapprove As ToolStripMenuItem
    Private WithEvents tmiDeputyAccept As ToolStripMenuItem
    Private WithEvents tmiRejectCancelation As ToolStripMenuItem
End Class
