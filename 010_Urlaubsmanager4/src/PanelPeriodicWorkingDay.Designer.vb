<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class PanelPeriodicWorkingDay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelPeriodicWorkingDay))
        Me.grpPeriodicWorkingDay = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpWorkload = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.cvWorkload = New DevComponents.DotNetBar.Schedule.CalendarView()
        Me.tlpDaysYesNo = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblWeeklyHoursSum = New DevComponents.DotNetBar.LabelX()
        Me.lblWeeklyHours = New DevComponents.DotNetBar.LabelX()
        Me.numWorkTime = New System.Windows.Forms.NumericUpDown()
        Me.lblWorkTime = New DevComponents.DotNetBar.LabelX()
        Me.lblSunday = New DevComponents.DotNetBar.LabelX()
        Me.lblSaturday = New DevComponents.DotNetBar.LabelX()
        Me.lblFriday = New DevComponents.DotNetBar.LabelX()
        Me.lblThursday = New DevComponents.DotNetBar.LabelX()
        Me.lblWednesday = New DevComponents.DotNetBar.LabelX()
        Me.lblTuesday = New DevComponents.DotNetBar.LabelX()
        Me.lblMonday = New DevComponents.DotNetBar.LabelX()
        Me.sbtnSunday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnSaturday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnFriday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnThursday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnWednesday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnTuesday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnMonday = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.chkManualWorkload = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.sldMonday = New DevComponents.DotNetBar.Controls.Slider()
        Me.sldTuesday = New DevComponents.DotNetBar.Controls.Slider()
        Me.sldWednesday = New DevComponents.DotNetBar.Controls.Slider()
        Me.sldThursday = New DevComponents.DotNetBar.Controls.Slider()
        Me.sldFriday = New DevComponents.DotNetBar.Controls.Slider()
        Me.sldSaturday = New DevComponents.DotNetBar.Controls.Slider()
        Me.sldSunday = New DevComponents.DotNetBar.Controls.Slider()
        Me.txtManMonday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtManTuesday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtManWednesday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtManThursday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtManFriday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtManSaturday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtManSunday = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LblMessage = New DevComponents.DotNetBar.LabelX()
        Me.grpPeriodicWorkingDay.SuspendLayout()
        Me.tlpWorkload.SuspendLayout()
        Me.tlpDaysYesNo.SuspendLayout()
        CType(Me.numWorkTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpPeriodicWorkingDay
        '
        Me.grpPeriodicWorkingDay.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpPeriodicWorkingDay.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpPeriodicWorkingDay.Controls.Add(Me.tlpWorkload)
        resources.ApplyResources(Me.grpPeriodicWorkingDay, "grpPeriodicWorkingDay")
        Me.grpPeriodicWorkingDay.Name = "grpPeriodicWorkingDay"
        '
        '
        '
        Me.grpPeriodicWorkingDay.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpPeriodicWorkingDay.Style.BackColorGradientAngle = 90
        Me.grpPeriodicWorkingDay.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpPeriodicWorkingDay.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPeriodicWorkingDay.Style.BorderBottomWidth = 1
        Me.grpPeriodicWorkingDay.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpPeriodicWorkingDay.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPeriodicWorkingDay.Style.BorderLeftWidth = 1
        Me.grpPeriodicWorkingDay.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPeriodicWorkingDay.Style.BorderRightWidth = 1
        Me.grpPeriodicWorkingDay.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPeriodicWorkingDay.Style.BorderTopWidth = 1
        Me.grpPeriodicWorkingDay.Style.CornerDiameter = 4
        Me.grpPeriodicWorkingDay.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpPeriodicWorkingDay.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpPeriodicWorkingDay.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpPeriodicWorkingDay.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpPeriodicWorkingDay.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpPeriodicWorkingDay.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpWorkload
        '
        resources.ApplyResources(Me.tlpWorkload, "tlpWorkload")
        Me.tlpWorkload.BackColor = System.Drawing.Color.Transparent
        Me.tlpWorkload.Controls.Add(Me.cvWorkload, 1, 0)
        Me.tlpWorkload.Controls.Add(Me.tlpDaysYesNo, 0, 0)
        Me.tlpWorkload.Name = "tlpWorkload"
        '
        'cvWorkload
        '
        resources.ApplyResources(Me.cvWorkload, "cvWorkload")
        Me.cvWorkload.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.cvWorkload.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cvWorkload.ContainerControlProcessDialogKey = True
        Me.cvWorkload.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cvWorkload.MultiUserTabHeight = 19
        Me.cvWorkload.Name = "cvWorkload"
        Me.cvWorkload.SelectedView = DevComponents.DotNetBar.Schedule.eCalendarView.Year
        Me.cvWorkload.TimeIndicator.BorderColor = System.Drawing.Color.Empty
        Me.cvWorkload.TimeIndicator.Tag = Nothing
        Me.cvWorkload.TimeSlotDuration = 30
        Me.cvWorkload.YearViewAppointmentLink = DevComponents.DotNetBar.Schedule.eYearViewDayLink.None
        Me.cvWorkload.YearViewNonAppointmentLink = DevComponents.DotNetBar.Schedule.eYearViewDayLink.None
        '
        'tlpDaysYesNo
        '
        resources.ApplyResources(Me.tlpDaysYesNo, "tlpDaysYesNo")
        Me.tlpDaysYesNo.BackColor = System.Drawing.Color.Transparent
        Me.tlpDaysYesNo.Controls.Add(Me.lblWeeklyHoursSum, 1, 1)
        Me.tlpDaysYesNo.Controls.Add(Me.lblWeeklyHours, 0, 1)
        Me.tlpDaysYesNo.Controls.Add(Me.numWorkTime, 1, 0)
        Me.tlpDaysYesNo.Controls.Add(Me.lblWorkTime, 0, 0)
        Me.tlpDaysYesNo.Controls.Add(Me.lblSunday, 0, 10)
        Me.tlpDaysYesNo.Controls.Add(Me.lblSaturday, 0, 9)
        Me.tlpDaysYesNo.Controls.Add(Me.lblFriday, 0, 8)
        Me.tlpDaysYesNo.Controls.Add(Me.lblThursday, 0, 7)
        Me.tlpDaysYesNo.Controls.Add(Me.lblWednesday, 0, 6)
        Me.tlpDaysYesNo.Controls.Add(Me.lblTuesday, 0, 5)
        Me.tlpDaysYesNo.Controls.Add(Me.lblMonday, 0, 4)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnSunday, 1, 10)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnSaturday, 1, 9)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnFriday, 1, 8)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnThursday, 1, 7)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnWednesday, 1, 6)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnTuesday, 1, 5)
        Me.tlpDaysYesNo.Controls.Add(Me.sbtnMonday, 1, 4)
        Me.tlpDaysYesNo.Controls.Add(Me.chkManualWorkload, 0, 3)
        Me.tlpDaysYesNo.Controls.Add(Me.sldMonday, 3, 4)
        Me.tlpDaysYesNo.Controls.Add(Me.sldTuesday, 3, 5)
        Me.tlpDaysYesNo.Controls.Add(Me.sldWednesday, 3, 6)
        Me.tlpDaysYesNo.Controls.Add(Me.sldThursday, 3, 7)
        Me.tlpDaysYesNo.Controls.Add(Me.sldFriday, 3, 8)
        Me.tlpDaysYesNo.Controls.Add(Me.sldSaturday, 3, 9)
        Me.tlpDaysYesNo.Controls.Add(Me.sldSunday, 3, 10)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManMonday, 2, 4)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManTuesday, 2, 5)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManWednesday, 2, 6)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManThursday, 2, 7)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManFriday, 2, 8)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManSaturday, 2, 9)
        Me.tlpDaysYesNo.Controls.Add(Me.txtManSunday, 2, 10)
        Me.tlpDaysYesNo.Controls.Add(Me.LblMessage, 0, 11)
        Me.tlpDaysYesNo.Name = "tlpDaysYesNo"
        '
        'lblWeeklyHoursSum
        '
        resources.ApplyResources(Me.lblWeeklyHoursSum, "lblWeeklyHoursSum")
        Me.lblWeeklyHoursSum.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblWeeklyHoursSum.Name = "lblWeeklyHoursSum"
        Me.lblWeeklyHoursSum.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblWeeklyHours
        '
        Me.lblWeeklyHours.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWeeklyHours, "lblWeeklyHours")
        Me.lblWeeklyHours.Name = "lblWeeklyHours"
        '
        'numWorkTime
        '
        resources.ApplyResources(Me.numWorkTime, "numWorkTime")
        Me.numWorkTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.numWorkTime.DecimalPlaces = 2
        Me.numWorkTime.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.numWorkTime.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.numWorkTime.Name = "numWorkTime"
        '
        'lblWorkTime
        '
        Me.lblWorkTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWorkTime, "lblWorkTime")
        Me.lblWorkTime.Name = "lblWorkTime"
        '
        'lblSunday
        '
        Me.lblSunday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblSunday, "lblSunday")
        Me.lblSunday.Name = "lblSunday"
        '
        'lblSaturday
        '
        Me.lblSaturday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblSaturday, "lblSaturday")
        Me.lblSaturday.Name = "lblSaturday"
        '
        'lblFriday
        '
        Me.lblFriday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblFriday, "lblFriday")
        Me.lblFriday.Name = "lblFriday"
        '
        'lblThursday
        '
        Me.lblThursday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblThursday, "lblThursday")
        Me.lblThursday.Name = "lblThursday"
        '
        'lblWednesday
        '
        Me.lblWednesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWednesday, "lblWednesday")
        Me.lblWednesday.Name = "lblWednesday"
        '
        'lblTuesday
        '
        Me.lblTuesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTuesday, "lblTuesday")
        Me.lblTuesday.Name = "lblTuesday"
        '
        'lblMonday
        '
        Me.lblMonday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblMonday, "lblMonday")
        Me.lblMonday.Name = "lblMonday"
        '
        'sbtnSunday
        '
        Me.sbtnSunday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnSunday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnSunday, "sbtnSunday")
        Me.sbtnSunday.Name = "sbtnSunday"
        Me.sbtnSunday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnSaturday
        '
        Me.sbtnSaturday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnSaturday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnSaturday, "sbtnSaturday")
        Me.sbtnSaturday.Name = "sbtnSaturday"
        Me.sbtnSaturday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnFriday
        '
        Me.sbtnFriday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnFriday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnFriday, "sbtnFriday")
        Me.sbtnFriday.Name = "sbtnFriday"
        Me.sbtnFriday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnThursday
        '
        Me.sbtnThursday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnThursday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnThursday, "sbtnThursday")
        Me.sbtnThursday.Name = "sbtnThursday"
        Me.sbtnThursday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnWednesday
        '
        Me.sbtnWednesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnWednesday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnWednesday, "sbtnWednesday")
        Me.sbtnWednesday.Name = "sbtnWednesday"
        Me.sbtnWednesday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnTuesday
        '
        Me.sbtnTuesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnTuesday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnTuesday, "sbtnTuesday")
        Me.sbtnTuesday.Name = "sbtnTuesday"
        Me.sbtnTuesday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sbtnMonday
        '
        Me.sbtnMonday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnMonday.FocusCuesEnabled = False
        resources.ApplyResources(Me.sbtnMonday, "sbtnMonday")
        Me.sbtnMonday.Name = "sbtnMonday"
        Me.sbtnMonday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkManualWorkload
        '
        Me.chkManualWorkload.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkManualWorkload, "chkManualWorkload")
        Me.tlpDaysYesNo.SetColumnSpan(Me.chkManualWorkload, 2)
        Me.chkManualWorkload.FocusCuesEnabled = False
        Me.chkManualWorkload.Name = "chkManualWorkload"
        Me.chkManualWorkload.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'sldMonday
        '
        Me.sldMonday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldMonday, "sldMonday")
        Me.sldMonday.EnableMarkup = False
        Me.sldMonday.FocusCuesEnabled = False
        Me.sldMonday.LabelVisible = False
        Me.sldMonday.Maximum = 56
        Me.sldMonday.Name = "sldMonday"
        Me.sldMonday.Value = 0
        '
        'sldTuesday
        '
        Me.sldTuesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldTuesday, "sldTuesday")
        Me.sldTuesday.EnableMarkup = False
        Me.sldTuesday.FocusCuesEnabled = False
        Me.sldTuesday.LabelVisible = False
        Me.sldTuesday.Maximum = 56
        Me.sldTuesday.Name = "sldTuesday"
        Me.sldTuesday.Value = 0
        '
        'sldWednesday
        '
        Me.sldWednesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldWednesday, "sldWednesday")
        Me.sldWednesday.EnableMarkup = False
        Me.sldWednesday.FocusCuesEnabled = False
        Me.sldWednesday.LabelVisible = False
        Me.sldWednesday.Maximum = 56
        Me.sldWednesday.Name = "sldWednesday"
        Me.sldWednesday.Value = 0
        '
        'sldThursday
        '
        Me.sldThursday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldThursday, "sldThursday")
        Me.sldThursday.EnableMarkup = False
        Me.sldThursday.FocusCuesEnabled = False
        Me.sldThursday.LabelVisible = False
        Me.sldThursday.Maximum = 56
        Me.sldThursday.Name = "sldThursday"
        Me.sldThursday.Value = 0
        '
        'sldFriday
        '
        Me.sldFriday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldFriday, "sldFriday")
        Me.sldFriday.EnableMarkup = False
        Me.sldFriday.FocusCuesEnabled = False
        Me.sldFriday.LabelVisible = False
        Me.sldFriday.Maximum = 56
        Me.sldFriday.Name = "sldFriday"
        Me.sldFriday.Value = 0
        '
        'sldSaturday
        '
        Me.sldSaturday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldSaturday, "sldSaturday")
        Me.sldSaturday.EnableMarkup = False
        Me.sldSaturday.FocusCuesEnabled = False
        Me.sldSaturday.LabelVisible = False
        Me.sldSaturday.Maximum = 56
        Me.sldSaturday.Name = "sldSaturday"
        Me.sldSaturday.Value = 0
        '
        'sldSunday
        '
        Me.sldSunday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.sldSunday, "sldSunday")
        Me.sldSunday.EnableMarkup = False
        Me.sldSunday.FocusCuesEnabled = False
        Me.sldSunday.LabelVisible = False
        Me.sldSunday.Maximum = 56
        Me.sldSunday.Name = "sldSunday"
        Me.sldSunday.Value = 0
        '
        'txtManMonday
        '
        resources.ApplyResources(Me.txtManMonday, "txtManMonday")
        Me.txtManMonday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManMonday.Border.Class = "TextBoxBorder"
        Me.txtManMonday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManMonday.Name = "txtManMonday"
        '
        'txtManTuesday
        '
        resources.ApplyResources(Me.txtManTuesday, "txtManTuesday")
        Me.txtManTuesday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManTuesday.Border.Class = "TextBoxBorder"
        Me.txtManTuesday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManTuesday.Name = "txtManTuesday"
        '
        'txtManWednesday
        '
        resources.ApplyResources(Me.txtManWednesday, "txtManWednesday")
        Me.txtManWednesday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManWednesday.Border.Class = "TextBoxBorder"
        Me.txtManWednesday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManWednesday.Name = "txtManWednesday"
        '
        'txtManThursday
        '
        resources.ApplyResources(Me.txtManThursday, "txtManThursday")
        Me.txtManThursday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManThursday.Border.Class = "TextBoxBorder"
        Me.txtManThursday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManThursday.Name = "txtManThursday"
        '
        'txtManFriday
        '
        resources.ApplyResources(Me.txtManFriday, "txtManFriday")
        Me.txtManFriday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManFriday.Border.Class = "TextBoxBorder"
        Me.txtManFriday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManFriday.Name = "txtManFriday"
        '
        'txtManSaturday
        '
        resources.ApplyResources(Me.txtManSaturday, "txtManSaturday")
        Me.txtManSaturday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManSaturday.Border.Class = "TextBoxBorder"
        Me.txtManSaturday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManSaturday.Name = "txtManSaturday"
        '
        'txtManSunday
        '
        resources.ApplyResources(Me.txtManSunday, "txtManSunday")
        Me.txtManSunday.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        '
        '
        Me.txtManSunday.Border.Class = "TextBoxBorder"
        Me.txtManSunday.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtManSunday.Name = "txtManSunday"
        '
        'LblMessage
        '
        Me.LblMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.tlpDaysYesNo.SetColumnSpan(Me.LblMessage, 4)
        Me.LblMessage.ForeColor = System.Drawing.Color.Red
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LblMessage.WordWrap = True
        '
        'PanelPeriodicWorkingDay
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpPeriodicWorkingDay)
        Me.Name = "PanelPeriodicWorkingDay"
        Me.grpPeriodicWorkingDay.ResumeLayout(False)
        Me.tlpWorkload.ResumeLayout(False)
        Me.tlpWorkload.PerformLayout()
        Me.tlpDaysYesNo.ResumeLayout(False)
        Me.tlpDaysYesNo.PerformLayout()
        CType(Me.numWorkTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpPeriodicWorkingDay As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpWorkload As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents cvWorkload As DevComponents.DotNetBar.Schedule.CalendarView
    Friend WithEvents tlpDaysYesNo As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lblWeeklyHoursSum As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblWeeklyHours As DevComponents.DotNetBar.LabelX
    Friend WithEvents numWorkTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWorkTime As DevComponents.DotNetBar.LabelX
    Friend WithEvents sbtnMonday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnTuesday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnWednesday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnThursday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnFriday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnSaturday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnSunday As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents lblMonday As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTuesday As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblWednesday As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblThursday As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblFriday As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSaturday As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSunday As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkManualWorkload As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents sldMonday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents sldTuesday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents sldWednesday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents sldThursday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents sldFriday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents sldSaturday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents sldSunday As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents txtManMonday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtManTuesday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtManWednesday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtManThursday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtManFriday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtManSaturday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtManSunday As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LblMessage As DevComponents.DotNetBar.LabelX

End Class
