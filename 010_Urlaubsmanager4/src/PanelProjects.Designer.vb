<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelProjects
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelProjects))
        Me.tlpProjects = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpProjectList = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lstProjects = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColProjectName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColProjectLeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColProjectBeginn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColProjectEnd = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpProjectButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnNewProject = New DevComponents.DotNetBar.ButtonX()
        Me.btnDeleteProject = New DevComponents.DotNetBar.ButtonX()
        Me.flpProjectDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
        Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.grpProject = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpProjectProperties = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblProjectName = New DevComponents.DotNetBar.LabelX()
        Me.txtProjectName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.lblProjectBegin = New DevComponents.DotNetBar.LabelX()
        Me.lblProjectEnd = New DevComponents.DotNetBar.LabelX()
        Me.dtiProjectBegin = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtiProjectEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblColour = New DevComponents.DotNetBar.LabelX()
        Me.lblTextColour = New DevComponents.DotNetBar.LabelX()
        Me.cpbColour = New DevComponents.DotNetBar.ColorPickerButton()
        Me.cpbColourText = New DevComponents.DotNetBar.ColorPickerButton()
        Me.lblPreview = New DevComponents.DotNetBar.LabelX()
        Me.tlpLeader = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelectLeader = New DevComponents.DotNetBar.ButtonX()
        Me.txtLeader = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.grpMembers = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpMembers = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnRemoveMembers = New DevComponents.DotNetBar.ButtonX()
        Me.btnAddMembers = New DevComponents.DotNetBar.ButtonX()
        Me.lstMembers = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpProjectMembersButtons = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnCancelProject = New DevComponents.DotNetBar.ButtonX()
        Me.btnSaveProject = New DevComponents.DotNetBar.ButtonX()
        Me.HighlighterProjectName = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.tlpProjects.SuspendLayout()
        Me.grpProjectList.SuspendLayout()
        Me.tlpProjectButtons.SuspendLayout()
        Me.flpProjectDefaultButtons.SuspendLayout()
        Me.grpProject.SuspendLayout()
        Me.tlpProjectProperties.SuspendLayout()
        CType(Me.dtiProjectBegin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiProjectEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpLeader.SuspendLayout()
        Me.grpMembers.SuspendLayout()
        Me.tlpMembers.SuspendLayout()
        Me.tlpProjectMembersButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpProjects
        '
        Me.tlpProjects.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpProjects, "tlpProjects")
        Me.tlpProjects.Controls.Add(Me.grpProjectList, 0, 0)
        Me.tlpProjects.Controls.Add(Me.tlpProjectButtons, 2, 0)
        Me.tlpProjects.Controls.Add(Me.flpProjectDefaultButtons, 0, 2)
        Me.tlpProjects.Controls.Add(Me.grpProject, 0, 1)
        Me.tlpProjects.Controls.Add(Me.grpMembers, 1, 1)
        Me.tlpProjects.Controls.Add(Me.tlpProjectMembersButtons, 2, 1)
        Me.tlpProjects.Name = "tlpProjects"
        '
        'grpProjectList
        '
        Me.grpProjectList.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpProjectList.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.tlpProjects.SetColumnSpan(Me.grpProjectList, 2)
        Me.grpProjectList.Controls.Add(Me.lstProjects)
        resources.ApplyResources(Me.grpProjectList, "grpProjectList")
        Me.grpProjectList.Name = "grpProjectList"
        '
        '
        '
        Me.grpProjectList.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpProjectList.Style.BackColorGradientAngle = 90
        Me.grpProjectList.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpProjectList.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProjectList.Style.BorderBottomWidth = 1
        Me.grpProjectList.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpProjectList.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProjectList.Style.BorderLeftWidth = 1
        Me.grpProjectList.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProjectList.Style.BorderRightWidth = 1
        Me.grpProjectList.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProjectList.Style.BorderTopWidth = 1
        Me.grpProjectList.Style.CornerDiameter = 4
        Me.grpProjectList.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpProjectList.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpProjectList.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpProjectList.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpProjectList.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpProjectList.TitleImage = CType(resources.GetObject("grpProjectList.TitleImage"), System.Drawing.Image)
        '
        'lstProjects
        '
        '
        '
        '
        Me.lstProjects.Border.Class = "ListViewBorder"
        Me.lstProjects.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstProjects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColProjectName, Me.ColProjectLeader, Me.ColProjectBeginn, Me.ColProjectEnd})
        resources.ApplyResources(Me.lstProjects, "lstProjects")
        Me.lstProjects.FullRowSelect = True
        Me.lstProjects.Name = "lstProjects"
        Me.lstProjects.UseCompatibleStateImageBehavior = False
        Me.lstProjects.View = System.Windows.Forms.View.Details
        '
        'ColProjectName
        '
        resources.ApplyResources(Me.ColProjectName, "ColProjectName")
        '
        'ColProjectLeader
        '
        resources.ApplyResources(Me.ColProjectLeader, "ColProjectLeader")
        '
        'ColProjectBeginn
        '
        resources.ApplyResources(Me.ColProjectBeginn, "ColProjectBeginn")
        '
        'ColProjectEnd
        '
        resources.ApplyResources(Me.ColProjectEnd, "ColProjectEnd")
        '
        'tlpProjectButtons
        '
        Me.tlpProjectButtons.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpProjectButtons, "tlpProjectButtons")
        Me.tlpProjectButtons.Controls.Add(Me.btnNewProject, 0, 1)
        Me.tlpProjectButtons.Controls.Add(Me.btnDeleteProject, 0, 3)
        Me.tlpProjectButtons.Name = "tlpProjectButtons"
        '
        'btnNewProject
        '
        Me.btnNewProject.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNewProject, "btnNewProject")
        Me.btnNewProject.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnNewProject.Image = CType(resources.GetObject("btnNewProject.Image"), System.Drawing.Image)
        Me.btnNewProject.Name = "btnNewProject"
        Me.btnNewProject.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnNewProject.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnDeleteProject
        '
        Me.btnDeleteProject.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnDeleteProject, "btnDeleteProject")
        Me.btnDeleteProject.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnDeleteProject.Image = CType(resources.GetObject("btnDeleteProject.Image"), System.Drawing.Image)
        Me.btnDeleteProject.Name = "btnDeleteProject"
        Me.btnDeleteProject.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnDeleteProject.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'flpProjectDefaultButtons
        '
        resources.ApplyResources(Me.flpProjectDefaultButtons, "flpProjectDefaultButtons")
        Me.tlpProjects.SetColumnSpan(Me.flpProjectDefaultButtons, 3)
        Me.flpProjectDefaultButtons.Controls.Add(Me.btnPopUpOut)
        Me.flpProjectDefaultButtons.Controls.Add(Me.btnPopUpIn)
        Me.flpProjectDefaultButtons.Controls.Add(Me.btnClose)
        Me.flpProjectDefaultButtons.Name = "flpProjectDefaultButtons"
        '
        'btnPopUpOut
        '
        Me.btnPopUpOut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpOut.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPopUpOut.Image = CType(resources.GetObject("btnPopUpOut.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpOut, "btnPopUpOut")
        Me.btnPopUpOut.Name = "btnPopUpOut"
        Me.btnPopUpOut.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnPopUpIn
        '
        Me.btnPopUpIn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpIn.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPopUpIn.Image = CType(resources.GetObject("btnPopUpIn.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpIn, "btnPopUpIn")
        Me.btnPopUpIn.Name = "btnPopUpIn"
        Me.btnPopUpIn.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'grpProject
        '
        Me.grpProject.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpProject.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpProject.Controls.Add(Me.tlpProjectProperties)
        resources.ApplyResources(Me.grpProject, "grpProject")
        Me.grpProject.Name = "grpProject"
        '
        '
        '
        Me.grpProject.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpProject.Style.BackColorGradientAngle = 90
        Me.grpProject.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpProject.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProject.Style.BorderBottomWidth = 1
        Me.grpProject.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpProject.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProject.Style.BorderLeftWidth = 1
        Me.grpProject.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProject.Style.BorderRightWidth = 1
        Me.grpProject.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpProject.Style.BorderTopWidth = 1
        Me.grpProject.Style.CornerDiameter = 4
        Me.grpProject.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpProject.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpProject.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpProject.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpProject.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpProject.TitleImage = CType(resources.GetObject("grpProject.TitleImage"), System.Drawing.Image)
        '
        'tlpProjectProperties
        '
        Me.tlpProjectProperties.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpProjectProperties, "tlpProjectProperties")
        Me.tlpProjectProperties.Controls.Add(Me.lblProjectName, 0, 0)
        Me.tlpProjectProperties.Controls.Add(Me.txtProjectName, 1, 0)
        Me.tlpProjectProperties.Controls.Add(Me.LabelX1, 0, 1)
        Me.tlpProjectProperties.Controls.Add(Me.lblProjectBegin, 0, 2)
        Me.tlpProjectProperties.Controls.Add(Me.lblProjectEnd, 0, 3)
        Me.tlpProjectProperties.Controls.Add(Me.dtiProjectBegin, 1, 2)
        Me.tlpProjectProperties.Controls.Add(Me.dtiProjectEnd, 1, 3)
        Me.tlpProjectProperties.Controls.Add(Me.lblColour, 2, 0)
        Me.tlpProjectProperties.Controls.Add(Me.lblTextColour, 2, 2)
        Me.tlpProjectProperties.Controls.Add(Me.cpbColour, 2, 1)
        Me.tlpProjectProperties.Controls.Add(Me.cpbColourText, 2, 3)
        Me.tlpProjectProperties.Controls.Add(Me.lblPreview, 2, 4)
        Me.tlpProjectProperties.Controls.Add(Me.tlpLeader, 1, 1)
        Me.tlpProjectProperties.Name = "tlpProjectProperties"
        '
        'lblProjectName
        '
        resources.ApplyResources(Me.lblProjectName, "lblProjectName")
        '
        '
        '
        Me.lblProjectName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProjectName.Name = "lblProjectName"
        '
        'txtProjectName
        '
        resources.ApplyResources(Me.txtProjectName, "txtProjectName")
        '
        '
        '
        Me.txtProjectName.Border.Class = "TextBoxBorder"
        Me.txtProjectName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProjectName.Name = "txtProjectName"
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        '
        'lblProjectBegin
        '
        resources.ApplyResources(Me.lblProjectBegin, "lblProjectBegin")
        '
        '
        '
        Me.lblProjectBegin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProjectBegin.Name = "lblProjectBegin"
        '
        'lblProjectEnd
        '
        resources.ApplyResources(Me.lblProjectEnd, "lblProjectEnd")
        '
        '
        '
        Me.lblProjectEnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProjectEnd.Name = "lblProjectEnd"
        '
        'dtiProjectBegin
        '
        '
        '
        '
        Me.dtiProjectBegin.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiProjectBegin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectBegin.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiProjectBegin.ButtonDropDown.Visible = True
        Me.dtiProjectBegin.IsPopupCalendarOpen = False
        resources.ApplyResources(Me.dtiProjectBegin, "dtiProjectBegin")
        '
        '
        '
        Me.dtiProjectBegin.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiProjectBegin.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiProjectBegin.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectBegin.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiProjectBegin.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiProjectBegin.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectBegin.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiProjectBegin.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiProjectBegin.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiProjectBegin.MonthCalendar.MarkedDates"), Date())
        Me.dtiProjectBegin.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiProjectBegin.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiProjectBegin.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiProjectBegin.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiProjectBegin.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiProjectBegin.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectBegin.MonthCalendar.TodayButtonVisible = True
        Me.dtiProjectBegin.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiProjectBegin.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiProjectBegin.Name = "dtiProjectBegin"
        Me.dtiProjectBegin.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'dtiProjectEnd
        '
        '
        '
        '
        Me.dtiProjectEnd.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiProjectEnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectEnd.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiProjectEnd.ButtonDropDown.Visible = True
        Me.dtiProjectEnd.IsPopupCalendarOpen = False
        resources.ApplyResources(Me.dtiProjectEnd, "dtiProjectEnd")
        '
        '
        '
        Me.dtiProjectEnd.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiProjectEnd.MonthCalendar.AnnuallyMarkedDates"), Date())
        '
        '
        '
        Me.dtiProjectEnd.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectEnd.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiProjectEnd.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiProjectEnd.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectEnd.MonthCalendar.DisplayMonth = New Date(2013, 5, 1, 0, 0, 0, 0)
        Me.dtiProjectEnd.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiProjectEnd.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiProjectEnd.MonthCalendar.MarkedDates"), Date())
        Me.dtiProjectEnd.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiProjectEnd.MonthCalendar.MonthlyMarkedDates"), Date())
        '
        '
        '
        Me.dtiProjectEnd.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiProjectEnd.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiProjectEnd.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiProjectEnd.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiProjectEnd.MonthCalendar.TodayButtonVisible = True
        Me.dtiProjectEnd.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiProjectEnd.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiProjectEnd.Name = "dtiProjectEnd"
        Me.dtiProjectEnd.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblColour
        '
        resources.ApplyResources(Me.lblColour, "lblColour")
        '
        '
        '
        Me.lblColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblColour.Name = "lblColour"
        '
        'lblTextColour
        '
        resources.ApplyResources(Me.lblTextColour, "lblTextColour")
        '
        '
        '
        Me.lblTextColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTextColour.Name = "lblTextColour"
        '
        'cpbColour
        '
        Me.cpbColour.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpbColour.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cpbColour.Image = CType(resources.GetObject("cpbColour.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpbColour, "cpbColour")
        Me.cpbColour.Name = "cpbColour"
        Me.cpbColour.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpbColour.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cpbColourText
        '
        Me.cpbColourText.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cpbColourText.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cpbColourText.Image = CType(resources.GetObject("cpbColourText.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.cpbColourText, "cpbColourText")
        Me.cpbColourText.Name = "cpbColourText"
        Me.cpbColourText.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.cpbColourText.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        '
        '
        '
        Me.lblPreview.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPreview.Name = "lblPreview"
        '
        'tlpLeader
        '
        resources.ApplyResources(Me.tlpLeader, "tlpLeader")
        Me.tlpLeader.Controls.Add(Me.btnSelectLeader, 1, 0)
        Me.tlpLeader.Controls.Add(Me.txtLeader, 0, 0)
        Me.tlpLeader.Name = "tlpLeader"
        '
        'btnSelectLeader
        '
        Me.btnSelectLeader.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSelectLeader, "btnSelectLeader")
        Me.btnSelectLeader.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSelectLeader.Name = "btnSelectLeader"
        Me.btnSelectLeader.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtLeader
        '
        resources.ApplyResources(Me.txtLeader, "txtLeader")
        '
        '
        '
        Me.txtLeader.Border.Class = "TextBoxBorder"
        Me.txtLeader.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLeader.Name = "txtLeader"
        Me.txtLeader.ReadOnly = True
        '
        'grpMembers
        '
        Me.grpMembers.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpMembers.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpMembers.Controls.Add(Me.tlpMembers)
        resources.ApplyResources(Me.grpMembers, "grpMembers")
        Me.grpMembers.Name = "grpMembers"
        '
        '
        '
        Me.grpMembers.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpMembers.Style.BackColorGradientAngle = 90
        Me.grpMembers.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpMembers.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMembers.Style.BorderBottomWidth = 1
        Me.grpMembers.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpMembers.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMembers.Style.BorderLeftWidth = 1
        Me.grpMembers.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMembers.Style.BorderRightWidth = 1
        Me.grpMembers.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMembers.Style.BorderTopWidth = 1
        Me.grpMembers.Style.CornerDiameter = 4
        Me.grpMembers.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpMembers.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpMembers.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpMembers.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpMembers.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpMembers.TitleImage = CType(resources.GetObject("grpMembers.TitleImage"), System.Drawing.Image)
        '
        'tlpMembers
        '
        Me.tlpMembers.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpMembers, "tlpMembers")
        Me.tlpMembers.Controls.Add(Me.btnRemoveMembers, 1, 1)
        Me.tlpMembers.Controls.Add(Me.btnAddMembers, 0, 1)
        Me.tlpMembers.Controls.Add(Me.lstMembers, 0, 0)
        Me.tlpMembers.Name = "tlpMembers"
        '
        'btnRemoveMembers
        '
        Me.btnRemoveMembers.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveMembers.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRemoveMembers.Image = CType(resources.GetObject("btnRemoveMembers.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRemoveMembers, "btnRemoveMembers")
        Me.btnRemoveMembers.Name = "btnRemoveMembers"
        Me.btnRemoveMembers.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnAddMembers
        '
        Me.btnAddMembers.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddMembers.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAddMembers.Image = CType(resources.GetObject("btnAddMembers.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddMembers, "btnAddMembers")
        Me.btnAddMembers.Name = "btnAddMembers"
        Me.btnAddMembers.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lstMembers
        '
        '
        '
        '
        Me.lstMembers.Border.Class = "ListViewBorder"
        Me.lstMembers.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstMembers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColOrgUnit})
        Me.tlpMembers.SetColumnSpan(Me.lstMembers, 2)
        resources.ApplyResources(Me.lstMembers, "lstMembers")
        Me.lstMembers.FullRowSelect = True
        Me.lstMembers.Name = "lstMembers"
        Me.lstMembers.UseCompatibleStateImageBehavior = False
        Me.lstMembers.View = System.Windows.Forms.View.Details
        '
        'ColName
        '
        resources.ApplyResources(Me.ColName, "ColName")
        '
        'ColOrgUnit
        '
        resources.ApplyResources(Me.ColOrgUnit, "ColOrgUnit")
        '
        'tlpProjectMembersButtons
        '
        Me.tlpProjectMembersButtons.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpProjectMembersButtons, "tlpProjectMembersButtons")
        Me.tlpProjectMembersButtons.Controls.Add(Me.btnCancelProject, 0, 1)
        Me.tlpProjectMembersButtons.Controls.Add(Me.btnSaveProject, 0, 0)
        Me.tlpProjectMembersButtons.Name = "tlpProjectMembersButtons"
        '
        'btnCancelProject
        '
        Me.btnCancelProject.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancelProject, "btnCancelProject")
        Me.btnCancelProject.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnCancelProject.Image = CType(resources.GetObject("btnCancelProject.Image"), System.Drawing.Image)
        Me.btnCancelProject.Name = "btnCancelProject"
        Me.btnCancelProject.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCancelProject.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSaveProject
        '
        Me.btnSaveProject.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSaveProject, "btnSaveProject")
        Me.btnSaveProject.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSaveProject.Image = CType(resources.GetObject("btnSaveProject.Image"), System.Drawing.Image)
        Me.btnSaveProject.Name = "btnSaveProject"
        Me.btnSaveProject.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSaveProject.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'HighlighterProjectName
        '
        Me.HighlighterProjectName.ContainerControl = Me
        Me.HighlighterProjectName.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'PanelProjects
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tlpProjects)
        Me.Name = "PanelProjects"
        Me.tlpProjects.ResumeLayout(False)
        Me.tlpProjects.PerformLayout()
        Me.grpProjectList.ResumeLayout(False)
        Me.tlpProjectButtons.ResumeLayout(False)
        Me.flpProjectDefaultButtons.ResumeLayout(False)
        Me.grpProject.ResumeLayout(False)
        Me.tlpProjectProperties.ResumeLayout(False)
        Me.tlpProjectProperties.PerformLayout()
        CType(Me.dtiProjectBegin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiProjectEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpLeader.ResumeLayout(False)
        Me.grpMembers.ResumeLayout(False)
        Me.tlpMembers.ResumeLayout(False)
        Me.tlpProjectMembersButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpProjects As DoubleBufferedTableLayoutPanel
    Friend WithEvents grpProjectList As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lstProjects As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColProjectName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColProjectLeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColProjectBeginn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColProjectEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlpProjectButtons As DoubleBufferedTableLayoutPanel
    Friend WithEvents btnNewProject As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDeleteProject As DevComponents.DotNetBar.ButtonX
    Friend WithEvents flpProjectDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents grpProject As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpProjectProperties As DoubleBufferedTableLayoutPanel
    Friend WithEvents lblProjectName As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtProjectName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents grpMembers As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpProjectMembersButtons As DoubleBufferedTableLayoutPanel
    Friend WithEvents btnCancelProject As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSaveProject As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblProjectBegin As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblProjectEnd As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtiProjectBegin As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents dtiProjectEnd As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblColour As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTextColour As DevComponents.DotNetBar.LabelX
    Friend WithEvents cpbColour As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents cpbColourText As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents lblPreview As DevComponents.DotNetBar.LabelX
    Friend WithEvents tlpMembers As DoubleBufferedTableLayoutPanel
    Friend WithEvents btnRemoveMembers As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAddMembers As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstMembers As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlpLeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectLeader As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtLeader As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents HighlighterProjectName As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX

End Class
