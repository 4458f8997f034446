<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditDatebar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditDatebar))
        Me.txtCaption = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblCaption = New DevComponents.DotNetBar.LabelX()
        Me.rbtnFixedDate = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnAnnually = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblStart = New DevComponents.DotNetBar.LabelX()
        Me.lblEnd = New DevComponents.DotNetBar.LabelX()
        Me.dtiStart = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtiEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblTextColour = New DevComponents.DotNetBar.LabelX()
        Me.cpTextColour = New DevComponents.DotNetBar.ColorPickerButton()
        Me.lblBackColour = New DevComponents.DotNetBar.LabelX()
        Me.cpBackColour = New DevComponents.DotNetBar.ColorPickerButton()
        Me.txtNotes = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblNotes = New DevComponents.DotNetBar.LabelX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.HighlighterDateBarEntry = New DevComponents.DotNetBar.Validator.Highlighter()
        CType(Me.dtiStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCaption
        '
        resources.ApplyResources(Me.txtCaption, "txtCaption")
        '
        '
        '
        Me.txtCaption.Border.Class = "TextBoxBorder"
        Me.txtCaption.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCaption.Name = "txtCaption"
        '
        'lblCaption
        '
        '
        '
        '
        Me.lblCaption.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'rbtnFixedDate
        '
        '
        '
        '
        Me.rbtnFixedDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnFixedDate.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.rbtnFixedDate, "rbtnFixedDate")
        Me.rbtnFixedDate.Name = "rbtnFixedDate"
        Me.rbtnFixedDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'rbtnAnnually
        '
        '
        '
        '
        Me.rbtnAnnually.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnAnnually.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.rbtnAnnually, "rbtnAnnually")
        Me.rbtnAnnually.Name = "rbtnAnnually"
        Me.rbtnAnnually.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblStart
        '
        resources.ApplyResources(Me.lblStart, "lblStart")
        '
        '
        '
        Me.lblStart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblStart.Name = "lblStart"
        '
        'lblEnd
        '
        resources.ApplyResources(Me.lblEnd, "lblEnd")
        '
        '
        '
        Me.lblEnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEnd.Name = "lblEnd"
        '
        'dtiStart
        '
        '
        '
        '
        Me.dtiStart.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiStart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiStart.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiStart.ButtonDropDown.Visible = True
        Me.dtiStart.IsPopupCalendarOpen = False
        resources.ApplyResources(Me.dtiStart, "dtiStart")
        '
        '
        '
        Me.dtiStart.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiStart.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiStart.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiStart.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiStart.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiStart.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiStart.MonthCalendar.DisplayMonth = New Date(2014, 1, 1, 0, 0, 0, 0)
        Me.dtiStart.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiStart.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiStart.MonthCalendar.MarkedDates"), Date())
        Me.dtiStart.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiStart.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiStart.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiStart.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiStart.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiStart.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiStart.MonthCalendar.TodayButtonVisible = True
        Me.dtiStart.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiStart.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiStart.Name = "dtiStart"
        Me.dtiStart.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'dtiEnd
        '
        '
        '
        '
        Me.dtiEnd.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiEnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtiEnd.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiEnd.ButtonDropDown.Visible = True
        Me.dtiEnd.IsPopupCalendarOpen = False
        resources.ApplyResources(Me.dtiEnd, "dtiEnd")
        '
        '
        '
        Me.dtiEnd.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiEnd.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiEnd.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiEnd.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiEnd.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiEnd.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiEnd.MonthCalendar.DisplayMonth = New Date(2014, 1, 1, 0, 0, 0, 0)
        Me.dtiEnd.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiEnd.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiEnd.MonthCalendar.MarkedDates"), Date())
        Me.dtiEnd.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiEnd.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiEnd.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiEnd.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiEnd.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiEnd.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiEnd.MonthCalendar.TodayButtonVisible = True
        Me.dtiEnd.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiEnd.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiEnd.Name = "dtiEnd"
        Me.dtiEnd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTextColour
        '
        '
        '
        '
        Me.lblTextColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTextColour, "lblTextColour")
        Me.lblTextColour.Name = "lblTextColour"
        '
        'cpTextColour
        '
        Me.cpTextColour.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpTextColour.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpTextColour.Image = CType(resources.GetObject("cpTextColour.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpTextColour, "cpTextColour")
        Me.cpTextColour.Name = "cpTextColour"
        Me.cpTextColour.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpTextColour.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblBackColour
        '
        '
        '
        '
        Me.lblBackColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblBackColour, "lblBackColour")
        Me.lblBackColour.Name = "lblBackColour"
        '
        'cpBackColour
        '
        Me.cpBackColour.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpBackColour.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cpBackColour.Image = CType(resources.GetObject("cpBackColour.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpBackColour, "cpBackColour")
        Me.cpBackColour.Name = "cpBackColour"
        Me.cpBackColour.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpBackColour.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtNotes
        '
        resources.ApplyResources(Me.txtNotes, "txtNotes")
        '
        '
        '
        Me.txtNotes.Border.Class = "TextBoxBorder"
        Me.txtNotes.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNotes.Name = "txtNotes"
        '
        'lblNotes
        '
        '
        '
        '
        Me.lblNotes.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblNotes, "lblNotes")
        Me.lblNotes.Name = "lblNotes"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'HighlighterDateBarEntry
        '
        Me.HighlighterDateBarEntry.ContainerControl = Me
        Me.HighlighterDateBarEntry.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'FormEditDatebar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.cpBackColour)
        Me.Controls.Add(Me.lblBackColour)
        Me.Controls.Add(Me.cpTextColour)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lblTextColour)
        Me.Controls.Add(Me.dtiEnd)
        Me.Controls.Add(Me.dtiStart)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.rbtnAnnually)
        Me.Controls.Add(Me.rbtnFixedDate)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.txtCaption)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormEditDatebar"
        CType(Me.dtiStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCaption As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblCaption As DevComponents.DotNetBar.LabelX
    Friend WithEvents rbtnFixedDate As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents rbtnAnnually As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblStart As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblEnd As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtiStart As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents dtiEnd As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblTextColour As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpTextColour As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents lblBackColour As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpBackColour As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents txtNotes As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblNotes As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents HighlighterDateBarEntry As DevComponents.DotNetBar.Validator.Highlighter
End Class
