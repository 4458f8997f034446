<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetExpirationDate
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetExpirationDate))
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.dtiExpirationDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.chkUseUserDefault = New System.Windows.Forms.CheckBox()
        CType(Me.dtiExpirationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'dtiExpirationDate
        '
        '
        '
        '
        Me.dtiExpirationDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiExpirationDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiExpirationDate.ButtonDropDown.Visible = True
        resources.ApplyResources(Me.dtiExpirationDate, "dtiExpirationDate")
        Me.dtiExpirationDate.Format = DevComponents.Editors.eDateTimePickerFormat.Long
        Me.dtiExpirationDate.IsPopupCalendarOpen = False
        '
        '
        '
        Me.dtiExpirationDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiExpirationDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiExpirationDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.MonthCalendar.DisplayMonth = New Date(2014, 7, 1, 0, 0, 0, 0)
        Me.dtiExpirationDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiExpirationDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.MarkedDates"), Date())
        Me.dtiExpirationDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.MonthCalendar.TodayButtonVisible = True
        Me.dtiExpirationDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiExpirationDate.Name = "dtiExpirationDate"
        Me.dtiExpirationDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkUseUserDefault
        '
        resources.ApplyResources(Me.chkUseUserDefault, "chkUseUserDefault")
        Me.chkUseUserDefault.Name = "chkUseUserDefault"
        Me.chkUseUserDefault.UseVisualStyleBackColor = True
        '
        'FormSetExpirationDate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkUseUserDefault)
        Me.Controls.Add(Me.dtiExpirationDate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSetExpirationDate"
        CType(Me.dtiExpirationDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents dtiExpirationDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents chkUseUserDefault As CheckBox
End Class
