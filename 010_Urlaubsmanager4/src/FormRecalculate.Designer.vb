<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRecalculate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRecalculate))
        Me.gpCarried = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.chkForceManual = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblYear = New DevComponents.DotNetBar.LabelX()
        Me.btnStartCarried = New DevComponents.DotNetBar.ButtonX()
        Me.numSelectedYear = New System.Windows.Forms.NumericUpDown()
        Me.gpEntries = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lblDate = New DevComponents.DotNetBar.LabelX()
        Me.btnStartEntries = New DevComponents.DotNetBar.ButtonX()
        Me.dtiSelectedDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.btnApplyDefaults = New DevComponents.DotNetBar.ButtonX()
        Me.gpCarried.SuspendLayout()
        CType(Me.numSelectedYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpEntries.SuspendLayout()
        CType(Me.dtiSelectedDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpCarried
        '
        resources.ApplyResources(Me.gpCarried, "gpCarried")
        Me.gpCarried.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpCarried.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpCarried.Controls.Add(Me.chkForceManual)
        Me.gpCarried.Controls.Add(Me.lblYear)
        Me.gpCarried.Controls.Add(Me.btnStartCarried)
        Me.gpCarried.Controls.Add(Me.numSelectedYear)
        Me.gpCarried.Name = "gpCarried"
        '
        '
        '
        Me.gpCarried.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground2
        Me.gpCarried.Style.BackColorGradientAngle = 90
        Me.gpCarried.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.gpCarried.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCarried.Style.BorderBottomWidth = 1
        Me.gpCarried.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
        Me.gpCarried.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCarried.Style.BorderLeftWidth = 1
        Me.gpCarried.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCarried.Style.BorderRightWidth = 1
        Me.gpCarried.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpCarried.Style.BorderTopWidth = 1
        Me.gpCarried.Style.CornerDiameter = 4
        Me.gpCarried.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpCarried.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpCarried.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.gpCarried.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpCarried.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpCarried.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'chkForceManual
        '
        resources.ApplyResources(Me.chkForceManual, "chkForceManual")
        Me.chkForceManual.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkForceManual.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkForceManual.Name = "chkForceManual"
        Me.chkForceManual.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblYear
        '
        resources.ApplyResources(Me.lblYear, "lblYear")
        Me.lblYear.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblYear.Name = "lblYear"
        '
        'btnStartCarried
        '
        resources.ApplyResources(Me.btnStartCarried, "btnStartCarried")
        Me.btnStartCarried.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStartCarried.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnStartCarried.Name = "btnStartCarried"
        Me.btnStartCarried.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'numSelectedYear
        '
        resources.ApplyResources(Me.numSelectedYear, "numSelectedYear")
        Me.numSelectedYear.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.numSelectedYear.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.numSelectedYear.Name = "numSelectedYear"
        Me.numSelectedYear.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'gpEntries
        '
        resources.ApplyResources(Me.gpEntries, "gpEntries")
        Me.gpEntries.CanvasColor = System.Drawing.SystemColors.Control
        Me.gpEntries.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.gpEntries.Controls.Add(Me.lblDate)
        Me.gpEntries.Controls.Add(Me.btnStartEntries)
        Me.gpEntries.Controls.Add(Me.dtiSelectedDate)
        Me.gpEntries.Name = "gpEntries"
        '
        '
        '
        Me.gpEntries.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground2
        Me.gpEntries.Style.BackColorGradientAngle = 90
        Me.gpEntries.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.gpEntries.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpEntries.Style.BorderBottomWidth = 1
        Me.gpEntries.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
        Me.gpEntries.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpEntries.Style.BorderLeftWidth = 1
        Me.gpEntries.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpEntries.Style.BorderRightWidth = 1
        Me.gpEntries.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.gpEntries.Style.BorderTopWidth = 1
        Me.gpEntries.Style.CornerDiameter = 4
        Me.gpEntries.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.gpEntries.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.gpEntries.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.gpEntries.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.gpEntries.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.gpEntries.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblDate
        '
        resources.ApplyResources(Me.lblDate, "lblDate")
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDate.Name = "lblDate"
        '
        'btnStartEntries
        '
        resources.ApplyResources(Me.btnStartEntries, "btnStartEntries")
        Me.btnStartEntries.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStartEntries.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnStartEntries.Name = "btnStartEntries"
        Me.btnStartEntries.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'dtiSelectedDate
        '
        resources.ApplyResources(Me.dtiSelectedDate, "dtiSelectedDate")
        Me.dtiSelectedDate.AllowEmptyState = False
        '
        '
        '
        Me.dtiSelectedDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiSelectedDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiSelectedDate.ButtonClear.DisplayPosition = CInt(resources.GetObject("dtiSelectedDate.ButtonClear.DisplayPosition"))
        Me.dtiSelectedDate.ButtonClear.Image = CType(resources.GetObject("dtiSelectedDate.ButtonClear.Image"), System.Drawing.Image)
        Me.dtiSelectedDate.ButtonClear.Text = resources.GetString("dtiSelectedDate.ButtonClear.Text")
        '
        '
        '
        Me.dtiSelectedDate.ButtonCustom.DisplayPosition = CInt(resources.GetObject("dtiSelectedDate.ButtonCustom.DisplayPosition"))
        Me.dtiSelectedDate.ButtonCustom.Image = CType(resources.GetObject("dtiSelectedDate.ButtonCustom.Image"), System.Drawing.Image)
        Me.dtiSelectedDate.ButtonCustom.Text = resources.GetString("dtiSelectedDate.ButtonCustom.Text")
        '
        '
        '
        Me.dtiSelectedDate.ButtonCustom2.DisplayPosition = CInt(resources.GetObject("dtiSelectedDate.ButtonCustom2.DisplayPosition"))
        Me.dtiSelectedDate.ButtonCustom2.Image = CType(resources.GetObject("dtiSelectedDate.ButtonCustom2.Image"), System.Drawing.Image)
        Me.dtiSelectedDate.ButtonCustom2.Text = resources.GetString("dtiSelectedDate.ButtonCustom2.Text")
        '
        '
        '
        Me.dtiSelectedDate.ButtonDropDown.DisplayPosition = CInt(resources.GetObject("dtiSelectedDate.ButtonDropDown.DisplayPosition"))
        Me.dtiSelectedDate.ButtonDropDown.Image = CType(resources.GetObject("dtiSelectedDate.ButtonDropDown.Image"), System.Drawing.Image)
        Me.dtiSelectedDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiSelectedDate.ButtonDropDown.Text = resources.GetString("dtiSelectedDate.ButtonDropDown.Text")
        Me.dtiSelectedDate.ButtonDropDown.Visible = True
        '
        '
        '
        Me.dtiSelectedDate.ButtonFreeText.DisplayPosition = CInt(resources.GetObject("dtiSelectedDate.ButtonFreeText.DisplayPosition"))
        Me.dtiSelectedDate.ButtonFreeText.Image = CType(resources.GetObject("dtiSelectedDate.ButtonFreeText.Image"), System.Drawing.Image)
        Me.dtiSelectedDate.ButtonFreeText.Text = resources.GetString("dtiSelectedDate.ButtonFreeText.Text")
        Me.dtiSelectedDate.DateTimeSelectorVisibility = DevComponents.Editors.DateTimeAdv.eDateTimeSelectorVisibility.DateSelector
        Me.dtiSelectedDate.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiSelectedDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiSelectedDate.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelectedDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectedDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiSelectedDate.MonthCalendar.Category = resources.GetString("dtiSelectedDate.MonthCalendar.Category")
        Me.dtiSelectedDate.MonthCalendar.CommandParameter = resources.GetObject("dtiSelectedDate.MonthCalendar.CommandParameter")
        '
        '
        '
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiSelectedDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectedDate.MonthCalendar.DayNames = CType(resources.GetObject("dtiSelectedDate.MonthCalendar.DayNames"), String())
        Me.dtiSelectedDate.MonthCalendar.Description = resources.GetString("dtiSelectedDate.MonthCalendar.Description")
        Me.dtiSelectedDate.MonthCalendar.DisplayMonth = New Date(2016, 9, 1, 0, 0, 0, 0)
        Me.dtiSelectedDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiSelectedDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiSelectedDate.MonthCalendar.MarkedDates"), Date())
        Me.dtiSelectedDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiSelectedDate.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiSelectedDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground2
        Me.dtiSelectedDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiSelectedDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.dtiSelectedDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiSelectedDate.MonthCalendar.Tag = resources.GetString("dtiSelectedDate.MonthCalendar.Tag")
        Me.dtiSelectedDate.MonthCalendar.Text = resources.GetString("dtiSelectedDate.MonthCalendar.Text")
        Me.dtiSelectedDate.MonthCalendar.TodayButtonVisible = True
        Me.dtiSelectedDate.MonthCalendar.Tooltip = resources.GetString("dtiSelectedDate.MonthCalendar.Tooltip")
        Me.dtiSelectedDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiSelectedDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiSelectedDate.Name = "dtiSelectedDate"
        Me.dtiSelectedDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.GroupPanel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gpCarried, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gpEntries, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'GroupPanel1
        '
        resources.ApplyResources(Me.GroupPanel1, "GroupPanel1")
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.btnApplyDefaults)
        Me.GroupPanel1.Name = "GroupPanel1"
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnApplyDefaults
        '
        resources.ApplyResources(Me.btnApplyDefaults, "btnApplyDefaults")
        Me.btnApplyDefaults.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApplyDefaults.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnApplyDefaults.Name = "btnApplyDefaults"
        Me.btnApplyDefaults.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'FormRecalculate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRecalculate"
        Me.gpCarried.ResumeLayout(False)
        CType(Me.numSelectedYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpEntries.ResumeLayout(False)
        CType(Me.dtiSelectedDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpCarried As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents gpEntries As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtiSelectedDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblYear As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnStartCarried As DevComponents.DotNetBar.ButtonX
    Friend WithEvents numSelectedYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDate As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnStartEntries As DevComponents.DotNetBar.ButtonX
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents btnApplyDefaults As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkForceManual As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
