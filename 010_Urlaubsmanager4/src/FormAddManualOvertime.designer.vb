<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddManualOvertime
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddManualOvertime))
        Me.grpAddEditOvertime = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpAddEditOvertime = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblManualDate = New DevComponents.DotNetBar.LabelX()
        Me.lblHoursOfOvertime = New DevComponents.DotNetBar.LabelX()
        Me.lblComment = New DevComponents.DotNetBar.LabelX()
        Me.txtComment = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSaveManualOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancelManualOvertime = New DevComponents.DotNetBar.ButtonX()
        Me.dtiManualDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.numOverTimeHours = New System.Windows.Forms.NumericUpDown()
        Me.chkShowTimeInComment = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblManualTime = New DevComponents.DotNetBar.LabelX()
        Me.pnlFromTo = New System.Windows.Forms.Panel()
        Me.numToMinute = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeToPoint = New DevComponents.DotNetBar.LabelX()
        Me.numToHour = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeTo = New DevComponents.DotNetBar.LabelX()
        Me.numFromMinute = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeFromPoint = New DevComponents.DotNetBar.LabelX()
        Me.numFromHour = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeFrom = New DevComponents.DotNetBar.LabelX()
        Me.grpAddEditOvertime.SuspendLayout()
        Me.tlpAddEditOvertime.SuspendLayout()
        CType(Me.dtiManualDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOverTimeHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFromTo.SuspendLayout()
        CType(Me.numToMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numToHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFromMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFromHour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAddEditOvertime
        '
        Me.grpAddEditOvertime.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAddEditOvertime.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAddEditOvertime.Controls.Add(Me.tlpAddEditOvertime)
        resources.ApplyResources(Me.grpAddEditOvertime, "grpAddEditOvertime")
        Me.grpAddEditOvertime.Name = "grpAddEditOvertime"
        Me.grpAddEditOvertime.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.grpAddEditOvertime.Style.BackColorGradientAngle = 90
        Me.grpAddEditOvertime.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.grpAddEditOvertime.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderBottomWidth = 1
        Me.grpAddEditOvertime.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBorder
        Me.grpAddEditOvertime.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderLeftWidth = 1
        Me.grpAddEditOvertime.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderRightWidth = 1
        Me.grpAddEditOvertime.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAddEditOvertime.Style.BorderTopWidth = 1
        Me.grpAddEditOvertime.Style.CornerDiameter = 4
        Me.grpAddEditOvertime.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAddEditOvertime.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.grpAddEditOvertime.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpAddEditOvertime.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAddEditOvertime.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAddEditOvertime.TitleImage = CType(resources.GetObject("grpAddEditOvertime.TitleImage"), System.Drawing.Image)
        '
        'tlpAddEditOvertime
        '
        Me.tlpAddEditOvertime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAddEditOvertime, "tlpAddEditOvertime")
        Me.tlpAddEditOvertime.Controls.Add(Me.lblManualDate, 0, 0)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblHoursOfOvertime, 0, 2)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblComment, 0, 3)
        Me.tlpAddEditOvertime.Controls.Add(Me.txtComment, 1, 3)
        Me.tlpAddEditOvertime.Controls.Add(Me.btnSaveManualOvertime, 0, 4)
        Me.tlpAddEditOvertime.Controls.Add(Me.btnCancelManualOvertime, 1, 4)
        Me.tlpAddEditOvertime.Controls.Add(Me.dtiManualDate, 1, 0)
        Me.tlpAddEditOvertime.Controls.Add(Me.numOverTimeHours, 1, 2)
        Me.tlpAddEditOvertime.Controls.Add(Me.chkShowTimeInComment, 2, 0)
        Me.tlpAddEditOvertime.Controls.Add(Me.lblManualTime, 0, 1)
        Me.tlpAddEditOvertime.Controls.Add(Me.pnlFromTo, 1, 1)
        Me.tlpAddEditOvertime.Name = "tlpAddEditOvertime"
        '
        'lblManualDate
        '
        resources.ApplyResources(Me.lblManualDate, "lblManualDate")
        '
        '
        '
        Me.lblManualDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblManualDate.Name = "lblManualDate"
        '
        'lblHoursOfOvertime
        '
        resources.ApplyResources(Me.lblHoursOfOvertime, "lblHoursOfOvertime")
        '
        '
        '
        Me.lblHoursOfOvertime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHoursOfOvertime.Name = "lblHoursOfOvertime"
        '
        'lblComment
        '
        resources.ApplyResources(Me.lblComment, "lblComment")
        '
        '
        '
        Me.lblComment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblComment.Name = "lblComment"
        '
        'txtComment
        '
        '
        '
        '
        Me.txtComment.Border.Class = "TextBoxBorder"
        Me.txtComment.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpAddEditOvertime.SetColumnSpan(Me.txtComment, 3)
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        '
        'btnSaveManualOvertime
        '
        Me.btnSaveManualOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveManualOvertime, "btnSaveManualOvertime")
        Me.btnSaveManualOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSaveManualOvertime.Image = CType(resources.GetObject("btnSaveManualOvertime.Image"), System.Drawing.Image)
        Me.btnSaveManualOvertime.Name = "btnSaveManualOvertime"
        Me.btnSaveManualOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCancelManualOvertime
        '
        Me.btnCancelManualOvertime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancelManualOvertime, "btnCancelManualOvertime")
        Me.btnCancelManualOvertime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancelManualOvertime.Image = CType(resources.GetObject("btnCancelManualOvertime.Image"), System.Drawing.Image)
        Me.btnCancelManualOvertime.Name = "btnCancelManualOvertime"
        Me.btnCancelManualOvertime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'dtiManualDate
        '
        resources.ApplyResources(Me.dtiManualDate, "dtiManualDate")
        '
        '
        '
        Me.dtiManualDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiManualDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.ButtonDropDown.Shortcut = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), DevComponents.DotNetBar.eShortcut)
        Me.dtiManualDate.ButtonDropDown.Visible = True
        Me.dtiManualDate.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiManualDate.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiManualDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiManualDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiManualDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiManualDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiManualDate.MonthCalendar.MarkedDates"), Date())
        Me.dtiManualDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiManualDate.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.dtiManualDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiManualDate.MonthCalendar.TodayButtonVisible = True
        Me.dtiManualDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiManualDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiManualDate.Name = "dtiManualDate"
        Me.dtiManualDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'numOverTimeHours
        '
        Me.numOverTimeHours.DecimalPlaces = 2
        Me.numOverTimeHours.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        resources.ApplyResources(Me.numOverTimeHours, "numOverTimeHours")
        Me.numOverTimeHours.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numOverTimeHours.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numOverTimeHours.Name = "numOverTimeHours"
        '
        'chkShowTimeInComment
        '
        resources.ApplyResources(Me.chkShowTimeInComment, "chkShowTimeInComment")
        '
        '
        '
        Me.chkShowTimeInComment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkShowTimeInComment.Name = "chkShowTimeInComment"
        Me.chkShowTimeInComment.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblManualTime
        '
        resources.ApplyResources(Me.lblManualTime, "lblManualTime")
        '
        '
        '
        Me.lblManualTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblManualTime.Name = "lblManualTime"
        '
        'pnlFromTo
        '
        resources.ApplyResources(Me.pnlFromTo, "pnlFromTo")
        Me.tlpAddEditOvertime.SetColumnSpan(Me.pnlFromTo, 3)
        Me.pnlFromTo.Controls.Add(Me.numToMinute)
        Me.pnlFromTo.Controls.Add(Me.lblTimeToPoint)
        Me.pnlFromTo.Controls.Add(Me.numToHour)
        Me.pnlFromTo.Controls.Add(Me.lblTimeTo)
        Me.pnlFromTo.Controls.Add(Me.numFromMinute)
        Me.pnlFromTo.Controls.Add(Me.lblTimeFromPoint)
        Me.pnlFromTo.Controls.Add(Me.numFromHour)
        Me.pnlFromTo.Controls.Add(Me.lblTimeFrom)
        Me.pnlFromTo.Name = "pnlFromTo"
        '
        'numToMinute
        '
        resources.ApplyResources(Me.numToMinute, "numToMinute")
        Me.numToMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numToMinute.Name = "numToMinute"
        '
        'lblTimeToPoint
        '
        resources.ApplyResources(Me.lblTimeToPoint, "lblTimeToPoint")
        '
        '
        '
        Me.lblTimeToPoint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeToPoint.Name = "lblTimeToPoint"
        Me.lblTimeToPoint.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'numToHour
        '
        resources.ApplyResources(Me.numToHour, "numToHour")
        Me.numToHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numToHour.Name = "numToHour"
        '
        'lblTimeTo
        '
        resources.ApplyResources(Me.lblTimeTo, "lblTimeTo")
        '
        '
        '
        Me.lblTimeTo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeTo.Name = "lblTimeTo"
        Me.lblTimeTo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'numFromMinute
        '
        resources.ApplyResources(Me.numFromMinute, "numFromMinute")
        Me.numFromMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numFromMinute.Name = "numFromMinute"
        '
        'lblTimeFromPoint
        '
        resources.ApplyResources(Me.lblTimeFromPoint, "lblTimeFromPoint")
        '
        '
        '
        Me.lblTimeFromPoint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeFromPoint.Name = "lblTimeFromPoint"
        Me.lblTimeFromPoint.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'numFromHour
        '
        resources.ApplyResources(Me.numFromHour, "numFromHour")
        Me.numFromHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numFromHour.Name = "numFromHour"
        '
        'lblTimeFrom
        '
        resources.ApplyResources(Me.lblTimeFrom, "lblTimeFrom")
        '
        '
        '
        Me.lblTimeFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeFrom.Name = "lblTimeFrom"
        '
        'FormAddManualOvertime
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpAddEditOvertime)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "FormAddManualOvertime"
        Me.grpAddEditOvertime.ResumeLayout(False)
        Me.tlpAddEditOvertime.ResumeLayout(False)
        Me.tlpAddEditOvertime.PerformLayout()
        CType(Me.dtiManualDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOverTimeHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFromTo.ResumeLayout(False)
        Me.pnlFromTo.PerformLayout()
        CType(Me.numToMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numToHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFromMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFromHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAddEditOvertime As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpAddEditOvertime As DoubleBufferedTableLayoutPanel
    Friend WithEvents lblManualDate As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblHoursOfOvertime As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblComment As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtComment As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnSaveManualOvertime As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancelManualOvertime As DevComponents.DotNetBar.ButtonX
    Friend WithEvents dtiManualDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents numOverTimeHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkShowTimeInComment As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblManualTime As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlFromTo As System.Windows.Forms.Panel
    Friend WithEvents numToMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeToPoint As DevComponents.DotNetBar.LabelX
    Friend WithEvents numToHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeTo As DevComponents.DotNetBar.LabelX
    Friend WithEvents numFromMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeFromPoint As DevComponents.DotNetBar.LabelX
    Friend WithEvents numFromHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeFrom As DevComponents.DotNetBar.LabelX
End Class
