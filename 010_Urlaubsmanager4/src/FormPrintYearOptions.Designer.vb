<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrintYearOptions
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPrintYearOptions))
        Me.tlpPrintOptions = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpProjectDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.lblTitle = New DevComponents.DotNetBar.LabelX()
        Me.lblYear = New DevComponents.DotNetBar.LabelX()
        Me.txtCaption = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cboYear = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.grpPrintOptions = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIgnoreApplicationEntries = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrintSickLeave = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrintHolidays = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrintLegend = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrintLeaveTable = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.flpColors = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblWorkDays = New DevComponents.DotNetBar.LabelX()
        Me.cpWorkDays = New DevComponents.DotNetBar.ColorPickerButton()
        Me.lblFreeDays = New DevComponents.DotNetBar.LabelX()
        Me.cpFreeDays = New DevComponents.DotNetBar.ColorPickerButton()
        Me.tlpPrintOptions.SuspendLayout()
        Me.flpProjectDefaultButtons.SuspendLayout()
        Me.grpPrintOptions.SuspendLayout()
        Me.tlpOptions.SuspendLayout()
        Me.flpColors.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpPrintOptions
        '
        Me.tlpPrintOptions.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpPrintOptions, "tlpPrintOptions")
        Me.tlpPrintOptions.Controls.Add(Me.flpProjectDefaultButtons, 0, 3)
        Me.tlpPrintOptions.Controls.Add(Me.lblTitle, 0, 0)
        Me.tlpPrintOptions.Controls.Add(Me.lblYear, 0, 1)
        Me.tlpPrintOptions.Controls.Add(Me.txtCaption, 1, 0)
        Me.tlpPrintOptions.Controls.Add(Me.cboYear, 1, 1)
        Me.tlpPrintOptions.Controls.Add(Me.grpPrintOptions, 1, 2)
        Me.tlpPrintOptions.Name = "tlpPrintOptions"
        '
        'flpProjectDefaultButtons
        '
        resources.ApplyResources(Me.flpProjectDefaultButtons, "flpProjectDefaultButtons")
        Me.tlpPrintOptions.SetColumnSpan(Me.flpProjectDefaultButtons, 2)
        Me.flpProjectDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpProjectDefaultButtons.Controls.Add(Me.btnOK)
        Me.flpProjectDefaultButtons.Name = "flpProjectDefaultButtons"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.FocusCuesEnabled = False
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitle.Name = "lblTitle"
        '
        'lblYear
        '
        resources.ApplyResources(Me.lblYear, "lblYear")
        Me.lblYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblYear.Name = "lblYear"
        '
        'txtCaption
        '
        Me.txtCaption.Border.Class = "TextBoxBorder"
        Me.txtCaption.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCaption, "txtCaption")
        Me.txtCaption.Name = "txtCaption"
        '
        'cboYear
        '
        Me.cboYear.DisplayMember = "Text"
        Me.cboYear.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboYear.FocusCuesEnabled = False
        Me.cboYear.FormattingEnabled = True
        resources.ApplyResources(Me.cboYear, "cboYear")
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'grpPrintOptions
        '
        Me.grpPrintOptions.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpPrintOptions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpPrintOptions.Controls.Add(Me.tlpOptions)
        resources.ApplyResources(Me.grpPrintOptions, "grpPrintOptions")
        Me.grpPrintOptions.Name = "grpPrintOptions"
        Me.grpPrintOptions.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpPrintOptions.Style.BackColorGradientAngle = 90
        Me.grpPrintOptions.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpPrintOptions.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPrintOptions.Style.BorderBottomWidth = 1
        Me.grpPrintOptions.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpPrintOptions.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPrintOptions.Style.BorderLeftWidth = 1
        Me.grpPrintOptions.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPrintOptions.Style.BorderRightWidth = 1
        Me.grpPrintOptions.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPrintOptions.Style.BorderTopWidth = 1
        Me.grpPrintOptions.Style.CornerDiameter = 2
        Me.grpPrintOptions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpPrintOptions.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpPrintOptions.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpPrintOptions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpPrintOptions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpOptions
        '
        resources.ApplyResources(Me.tlpOptions, "tlpOptions")
        Me.tlpOptions.Controls.Add(Me.chkIgnoreApplicationEntries, 0, 0)
        Me.tlpOptions.Controls.Add(Me.chkPrintSickLeave, 0, 1)
        Me.tlpOptions.Controls.Add(Me.chkPrintHolidays, 0, 2)
        Me.tlpOptions.Controls.Add(Me.chkPrintLegend, 0, 3)
        Me.tlpOptions.Controls.Add(Me.chkPrintLeaveTable, 0, 4)
        Me.tlpOptions.Controls.Add(Me.flpColors, 0, 5)
        Me.tlpOptions.Name = "tlpOptions"
        '
        'chkIgnoreApplicationEntries
        '
        resources.ApplyResources(Me.chkIgnoreApplicationEntries, "chkIgnoreApplicationEntries")
        Me.chkIgnoreApplicationEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpOptions.SetColumnSpan(Me.chkIgnoreApplicationEntries, 2)
        Me.chkIgnoreApplicationEntries.FocusCuesEnabled = False
        Me.chkIgnoreApplicationEntries.Name = "chkIgnoreApplicationEntries"
        Me.chkIgnoreApplicationEntries.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrintSickLeave
        '
        resources.ApplyResources(Me.chkPrintSickLeave, "chkPrintSickLeave")
        Me.chkPrintSickLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrintSickLeave.Checked = True
        Me.chkPrintSickLeave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintSickLeave.CheckValue = "Y"
        Me.tlpOptions.SetColumnSpan(Me.chkPrintSickLeave, 2)
        Me.chkPrintSickLeave.FocusCuesEnabled = False
        Me.chkPrintSickLeave.Name = "chkPrintSickLeave"
        Me.chkPrintSickLeave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrintHolidays
        '
        resources.ApplyResources(Me.chkPrintHolidays, "chkPrintHolidays")
        Me.chkPrintHolidays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrintHolidays.Checked = True
        Me.chkPrintHolidays.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintHolidays.CheckValue = "Y"
        Me.tlpOptions.SetColumnSpan(Me.chkPrintHolidays, 2)
        Me.chkPrintHolidays.FocusCuesEnabled = False
        Me.chkPrintHolidays.Name = "chkPrintHolidays"
        Me.chkPrintHolidays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrintLegend
        '
        resources.ApplyResources(Me.chkPrintLegend, "chkPrintLegend")
        Me.chkPrintLegend.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrintLegend.Checked = True
        Me.chkPrintLegend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintLegend.CheckValue = "Y"
        Me.tlpOptions.SetColumnSpan(Me.chkPrintLegend, 2)
        Me.chkPrintLegend.FocusCuesEnabled = False
        Me.chkPrintLegend.Name = "chkPrintLegend"
        Me.chkPrintLegend.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrintLeaveTable
        '
        resources.ApplyResources(Me.chkPrintLeaveTable, "chkPrintLeaveTable")
        Me.chkPrintLeaveTable.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrintLeaveTable.Checked = True
        Me.chkPrintLeaveTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintLeaveTable.CheckValue = "Y"
        Me.tlpOptions.SetColumnSpan(Me.chkPrintLeaveTable, 2)
        Me.chkPrintLeaveTable.FocusCuesEnabled = False
        Me.chkPrintLeaveTable.Name = "chkPrintLeaveTable"
        Me.chkPrintLeaveTable.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'flpColors
        '
        resources.ApplyResources(Me.flpColors, "flpColors")
        Me.tlpOptions.SetColumnSpan(Me.flpColors, 2)
        Me.flpColors.Controls.Add(Me.lblWorkDays)
        Me.flpColors.Controls.Add(Me.cpWorkDays)
        Me.flpColors.Controls.Add(Me.lblFreeDays)
        Me.flpColors.Controls.Add(Me.cpFreeDays)
        Me.flpColors.Name = "flpColors"
        '
        'lblWorkDays
        '
        Me.lblWorkDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWorkDays, "lblWorkDays")
        Me.lblWorkDays.Name = "lblWorkDays"
        '
        'cpWorkDays
        '
        Me.cpWorkDays.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpWorkDays.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpWorkDays.Image = CType(resources.GetObject("cpWorkDays.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpWorkDays, "cpWorkDays")
        Me.cpWorkDays.Name = "cpWorkDays"
        Me.cpWorkDays.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpWorkDays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblFreeDays
        '
        Me.lblFreeDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblFreeDays, "lblFreeDays")
        Me.lblFreeDays.Name = "lblFreeDays"
        '
        'cpFreeDays
        '
        Me.cpFreeDays.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpFreeDays.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpFreeDays.Image = CType(resources.GetObject("cpFreeDays.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpFreeDays, "cpFreeDays")
        Me.cpFreeDays.Name = "cpFreeDays"
        Me.cpFreeDays.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpFreeDays.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormPrintYearOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpPrintOptions)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormPrintYearOptions"
        Me.tlpPrintOptions.ResumeLayout(False)
        Me.tlpPrintOptions.PerformLayout()
        Me.flpProjectDefaultButtons.ResumeLayout(False)
        Me.grpPrintOptions.ResumeLayout(False)
        Me.tlpOptions.ResumeLayout(False)
        Me.tlpOptions.PerformLayout()
        Me.flpColors.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpPrintOptions As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents flpProjectDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblYear As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtCaption As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cboYear As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents grpPrintOptions As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkIgnoreApplicationEntries As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrintSickLeave As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrintHolidays As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrintLegend As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrintLeaveTable As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents flpColors As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblWorkDays As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpWorkDays As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents lblFreeDays As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpFreeDays As DevComponents.DotNetBar.ColorPickerButton
End Class
