<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEmployeeinformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEmployeeinformation))
        Me.expUserInformations = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lblVacationNotes = New DevComponents.DotNetBar.LabelX()
        Me.tbVacationNotes = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.expnlExpirationDate = New DevComponents.DotNetBar.ExpandablePanel()
        Me.pnlExpirationDate = New DevComponents.DotNetBar.PanelEx()
        Me.chkUseUserDefault = New System.Windows.Forms.CheckBox()
        Me.dtiExpirationDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.expnlLeaveData = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.expnlNameSurname = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.tlpLeaveData = New UrlaubsManager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lbl11 = New DevComponents.DotNetBar.LabelX()
        Me.txtAvaliable = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblPaidLeave = New DevComponents.DotNetBar.LabelX()
        Me.txtPaydLeave = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl9 = New DevComponents.DotNetBar.LabelX()
        Me.lblExpired = New DevComponents.DotNetBar.LabelX()
        Me.lblRequested = New DevComponents.DotNetBar.LabelX()
        Me.lblApproved = New DevComponents.DotNetBar.LabelX()
        Me.lbl6 = New DevComponents.DotNetBar.LabelX()
        Me.txtEntitlement = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl5 = New DevComponents.DotNetBar.LabelX()
        Me.lblModificationValue = New DevComponents.DotNetBar.LabelX()
        Me.lblSpecialLeaveDesc = New DevComponents.DotNetBar.LabelX()
        Me.lblYearLeave = New DevComponents.DotNetBar.LabelX()
        Me.txtSpecialLeave = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnualLeave = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblPaydLeaveOfPrevYear = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.txtPaidPrevYear = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblDeductions = New System.Windows.Forms.LinkLabel()
        Me.lblRequest = New System.Windows.Forms.LinkLabel()
        Me.txtLeavePrevYear = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDefaultCarriedLeave = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkCustomCarriedLeave = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tlpUser = New UrlaubsManager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblOrgUnit = New DevComponents.DotNetBar.LabelX()
        Me.lblRegion = New DevComponents.DotNetBar.LabelX()
        Me.lblEmail = New System.Windows.Forms.LinkLabel()
        Me.expUserInformations.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.expnlExpirationDate.SuspendLayout()
        Me.pnlExpirationDate.SuspendLayout()
        CType(Me.dtiExpirationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.expnlLeaveData.SuspendLayout()
        Me.PanelEx2.SuspendLayout()
        Me.expnlNameSurname.SuspendLayout()
        Me.PanelEx1.SuspendLayout()
        Me.tlpLeaveData.SuspendLayout()
        Me.tlpUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'expUserInformations
        '
        resources.ApplyResources(Me.expUserInformations, "expUserInformations")
        Me.expUserInformations.CanvasColor = System.Drawing.SystemColors.Control
        Me.expUserInformations.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.TopToBottom
        Me.expUserInformations.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.expUserInformations.Controls.Add(Me.lblVacationNotes)
        Me.expUserInformations.Controls.Add(Me.tbVacationNotes)
        Me.expUserInformations.Controls.Add(Me.FlowLayoutPanel1)
        Me.expUserInformations.Controls.Add(Me.expnlExpirationDate)
        Me.expUserInformations.Controls.Add(Me.expnlLeaveData)
        Me.expUserInformations.Controls.Add(Me.expnlNameSurname)
        Me.expUserInformations.HideControlsWhenCollapsed = True
        Me.expUserInformations.Name = "expUserInformations"
        Me.expUserInformations.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expUserInformations.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expUserInformations.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expUserInformations.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expUserInformations.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expUserInformations.Style.CornerDiameter = 1
        Me.expUserInformations.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expUserInformations.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expUserInformations.Style.GradientAngle = 90
        Me.expUserInformations.TitleHeight = 0
        Me.expUserInformations.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expUserInformations.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expUserInformations.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expUserInformations.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expUserInformations.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expUserInformations.TitleStyle.CornerDiameter = 1
        Me.expUserInformations.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expUserInformations.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expUserInformations.TitleStyle.GradientAngle = 90
        '
        'lblVacationNotes
        '
        resources.ApplyResources(Me.lblVacationNotes, "lblVacationNotes")
        Me.lblVacationNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblVacationNotes.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblVacationNotes.Name = "lblVacationNotes"
        '
        'tbVacationNotes
        '
        resources.ApplyResources(Me.tbVacationNotes, "tbVacationNotes")
        Me.tbVacationNotes.Name = "tbVacationNotes"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSave)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'expnlExpirationDate
        '
        Me.expnlExpirationDate.AnimationTime = 50
        resources.ApplyResources(Me.expnlExpirationDate, "expnlExpirationDate")
        Me.expnlExpirationDate.CanvasColor = System.Drawing.SystemColors.Control
        Me.expnlExpirationDate.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.expnlExpirationDate.Controls.Add(Me.pnlExpirationDate)
        Me.expnlExpirationDate.ExpandOnTitleClick = True
        Me.expnlExpirationDate.Name = "expnlExpirationDate"
        Me.expnlExpirationDate.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlExpirationDate.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlExpirationDate.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlExpirationDate.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expnlExpirationDate.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expnlExpirationDate.Style.CornerDiameter = 1
        Me.expnlExpirationDate.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlExpirationDate.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expnlExpirationDate.Style.GradientAngle = 90
        Me.expnlExpirationDate.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlExpirationDate.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlExpirationDate.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlExpirationDate.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expnlExpirationDate.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expnlExpirationDate.TitleStyle.CornerDiameter = 1
        Me.expnlExpirationDate.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlExpirationDate.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expnlExpirationDate.TitleStyle.GradientAngle = 90
        '
        'pnlExpirationDate
        '
        resources.ApplyResources(Me.pnlExpirationDate, "pnlExpirationDate")
        Me.pnlExpirationDate.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlExpirationDate.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlExpirationDate.Controls.Add(Me.chkUseUserDefault)
        Me.pnlExpirationDate.Controls.Add(Me.dtiExpirationDate)
        Me.pnlExpirationDate.Name = "pnlExpirationDate"
        Me.pnlExpirationDate.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlExpirationDate.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlExpirationDate.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlExpirationDate.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlExpirationDate.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlExpirationDate.Style.CornerDiameter = 1
        Me.pnlExpirationDate.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlExpirationDate.Style.GradientAngle = 90
        '
        'chkUseUserDefault
        '
        resources.ApplyResources(Me.chkUseUserDefault, "chkUseUserDefault")
        Me.chkUseUserDefault.Name = "chkUseUserDefault"
        Me.chkUseUserDefault.UseVisualStyleBackColor = True
        '
        'dtiExpirationDate
        '
        Me.dtiExpirationDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtiExpirationDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtiExpirationDate.ButtonDropDown.Visible = True
        resources.ApplyResources(Me.dtiExpirationDate, "dtiExpirationDate")
        Me.dtiExpirationDate.Format = DevComponents.Editors.eDateTimePickerFormat.[Long]
        Me.dtiExpirationDate.IsPopupCalendarOpen = False
        Me.dtiExpirationDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.AnnuallyMarkedDates"), Date())
        Me.dtiExpirationDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtiExpirationDate.MonthCalendar.ClearButtonVisible = True
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtiExpirationDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.MonthCalendar.DisplayMonth = New Date(CType(0, Long))
        Me.dtiExpirationDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtiExpirationDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.MarkedDates"), Date())
        Me.dtiExpirationDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.MonthlyMarkedDates"), Date())
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtiExpirationDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiExpirationDate.MonthCalendar.TodayButtonVisible = True
        Me.dtiExpirationDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiExpirationDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiExpirationDate.Name = "dtiExpirationDate"
        Me.dtiExpirationDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'expnlLeaveData
        '
        Me.expnlLeaveData.AnimationTime = 50
        Me.expnlLeaveData.CanvasColor = System.Drawing.SystemColors.Control
        Me.expnlLeaveData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.expnlLeaveData.Controls.Add(Me.PanelEx2)
        resources.ApplyResources(Me.expnlLeaveData, "expnlLeaveData")
        Me.expnlLeaveData.ExpandOnTitleClick = True
        Me.expnlLeaveData.HideControlsWhenCollapsed = True
        Me.expnlLeaveData.Name = "expnlLeaveData"
        Me.expnlLeaveData.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlLeaveData.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlLeaveData.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlLeaveData.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expnlLeaveData.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expnlLeaveData.Style.CornerDiameter = 1
        Me.expnlLeaveData.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expnlLeaveData.Style.GradientAngle = 90
        Me.expnlLeaveData.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlLeaveData.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlLeaveData.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlLeaveData.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expnlLeaveData.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expnlLeaveData.TitleStyle.CornerDiameter = 1
        Me.expnlLeaveData.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlLeaveData.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expnlLeaveData.TitleStyle.GradientAngle = 90
        '
        'PanelEx2
        '
        Me.PanelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx2.Controls.Add(Me.tlpLeaveData)
        resources.ApplyResources(Me.PanelEx2, "PanelEx2")
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.CornerDiameter = 1
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        '
        'expnlNameSurname
        '
        Me.expnlNameSurname.AnimationTime = 50
        resources.ApplyResources(Me.expnlNameSurname, "expnlNameSurname")
        Me.expnlNameSurname.CanvasColor = System.Drawing.SystemColors.Control
        Me.expnlNameSurname.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.expnlNameSurname.Controls.Add(Me.PanelEx1)
        Me.expnlNameSurname.ExpandOnTitleClick = True
        Me.expnlNameSurname.Name = "expnlNameSurname"
        Me.expnlNameSurname.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlNameSurname.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlNameSurname.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlNameSurname.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expnlNameSurname.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expnlNameSurname.Style.CornerDiameter = 1
        Me.expnlNameSurname.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlNameSurname.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expnlNameSurname.Style.GradientAngle = 90
        Me.expnlNameSurname.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expnlNameSurname.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expnlNameSurname.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expnlNameSurname.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expnlNameSurname.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expnlNameSurname.TitleStyle.CornerDiameter = 1
        Me.expnlNameSurname.TitleStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expnlNameSurname.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expnlNameSurname.TitleStyle.GradientAngle = 90
        '
        'PanelEx1
        '
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx1.Controls.Add(Me.tlpUser)
        resources.ApplyResources(Me.PanelEx1, "PanelEx1")
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx1.Style.CornerDiameter = 1
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        '
        'tlpLeaveData
        '
        resources.ApplyResources(Me.tlpLeaveData, "tlpLeaveData")
        Me.tlpLeaveData.BackColor = System.Drawing.Color.Transparent
        Me.tlpLeaveData.Controls.Add(Me.lbl11, 1, 11)
        Me.tlpLeaveData.Controls.Add(Me.txtAvaliable, 2, 11)
        Me.tlpLeaveData.Controls.Add(Me.lblPaidLeave, 1, 10)
        Me.tlpLeaveData.Controls.Add(Me.txtPaydLeave, 2, 10)
        Me.tlpLeaveData.Controls.Add(Me.lbl9, 1, 9)
        Me.tlpLeaveData.Controls.Add(Me.lblExpired, 2, 9)
        Me.tlpLeaveData.Controls.Add(Me.lblRequested, 2, 8)
        Me.tlpLeaveData.Controls.Add(Me.lblApproved, 2, 7)
        Me.tlpLeaveData.Controls.Add(Me.lbl6, 1, 6)
        Me.tlpLeaveData.Controls.Add(Me.txtEntitlement, 2, 6)
        Me.tlpLeaveData.Controls.Add(Me.lbl5, 1, 5)
        Me.tlpLeaveData.Controls.Add(Me.lblModificationValue, 2, 5)
        Me.tlpLeaveData.Controls.Add(Me.lblSpecialLeaveDesc, 1, 4)
        Me.tlpLeaveData.Controls.Add(Me.lblYearLeave, 1, 3)
        Me.tlpLeaveData.Controls.Add(Me.txtSpecialLeave, 2, 4)
        Me.tlpLeaveData.Controls.Add(Me.txtAnnualLeave, 2, 3)
        Me.tlpLeaveData.Controls.Add(Me.lblPaydLeaveOfPrevYear, 1, 2)
        Me.tlpLeaveData.Controls.Add(Me.LabelX2, 1, 0)
        Me.tlpLeaveData.Controls.Add(Me.txtPaidPrevYear, 2, 2)
        Me.tlpLeaveData.Controls.Add(Me.lblDeductions, 1, 7)
        Me.tlpLeaveData.Controls.Add(Me.lblRequest, 1, 8)
        Me.tlpLeaveData.Controls.Add(Me.txtLeavePrevYear, 2, 1)
        Me.tlpLeaveData.Controls.Add(Me.txtDefaultCarriedLeave, 2, 0)
        Me.tlpLeaveData.Controls.Add(Me.chkCustomCarriedLeave, 1, 1)
        Me.tlpLeaveData.Name = "tlpLeaveData"
        '
        'lbl11
        '
        resources.ApplyResources(Me.lbl11, "lbl11")
        Me.lbl11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl11.Image = CType(resources.GetObject("lbl11.Image"), System.Drawing.Image)
        Me.lbl11.Name = "lbl11"
        '
        'txtAvaliable
        '
        resources.ApplyResources(Me.txtAvaliable, "txtAvaliable")
        Me.txtAvaliable.BackColor = System.Drawing.Color.LightGreen
        Me.txtAvaliable.Border.BorderBottom = CType(7, DevComponents.DotNetBar.eStyleBorderType)
        Me.txtAvaliable.Border.BorderBottomColorSchemePart = CType(7, DevComponents.DotNetBar.eColorSchemePart)
        Me.txtAvaliable.Border.BorderBottomWidth = 1
        Me.txtAvaliable.Border.Class = "TextBoxBorder"
        Me.txtAvaliable.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAvaliable.Name = "txtAvaliable"
        Me.txtAvaliable.ReadOnly = True
        '
        'lblPaidLeave
        '
        resources.ApplyResources(Me.lblPaidLeave, "lblPaidLeave")
        Me.lblPaidLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPaidLeave.Image = CType(resources.GetObject("lblPaidLeave.Image"), System.Drawing.Image)
        Me.lblPaidLeave.Name = "lblPaidLeave"
        '
        'txtPaydLeave
        '
        resources.ApplyResources(Me.txtPaydLeave, "txtPaydLeave")
        Me.txtPaydLeave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPaydLeave.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtPaydLeave.Border.BorderBottomColorSchemePart = CType(7, DevComponents.DotNetBar.eColorSchemePart)
        Me.txtPaydLeave.Border.BorderBottomWidth = 1
        Me.txtPaydLeave.Border.Class = "TextBoxBorder"
        Me.txtPaydLeave.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPaydLeave.Name = "txtPaydLeave"
        '
        'lbl9
        '
        resources.ApplyResources(Me.lbl9, "lbl9")
        Me.lbl9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl9.Image = CType(resources.GetObject("lbl9.Image"), System.Drawing.Image)
        Me.lbl9.Name = "lbl9"
        '
        'lblExpired
        '
        resources.ApplyResources(Me.lblExpired, "lblExpired")
        Me.lblExpired.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExpired.Name = "lblExpired"
        '
        'lblRequested
        '
        resources.ApplyResources(Me.lblRequested, "lblRequested")
        Me.lblRequested.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRequested.Name = "lblRequested"
        '
        'lblApproved
        '
        resources.ApplyResources(Me.lblApproved, "lblApproved")
        Me.lblApproved.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblApproved.Name = "lblApproved"
        '
        'lbl6
        '
        resources.ApplyResources(Me.lbl6, "lbl6")
        Me.lbl6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl6.Image = CType(resources.GetObject("lbl6.Image"), System.Drawing.Image)
        Me.lbl6.Name = "lbl6"
        '
        'txtEntitlement
        '
        resources.ApplyResources(Me.txtEntitlement, "txtEntitlement")
        Me.txtEntitlement.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.txtEntitlement.Border.Class = "TextBoxBorder"
        Me.txtEntitlement.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEntitlement.Name = "txtEntitlement"
        Me.txtEntitlement.ReadOnly = True
        '
        'lbl5
        '
        resources.ApplyResources(Me.lbl5, "lbl5")
        Me.lbl5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl5.Image = CType(resources.GetObject("lbl5.Image"), System.Drawing.Image)
        Me.lbl5.Name = "lbl5"
        '
        'lblModificationValue
        '
        resources.ApplyResources(Me.lblModificationValue, "lblModificationValue")
        Me.lblModificationValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblModificationValue.Name = "lblModificationValue"
        '
        'lblSpecialLeaveDesc
        '
        resources.ApplyResources(Me.lblSpecialLeaveDesc, "lblSpecialLeaveDesc")
        Me.lblSpecialLeaveDesc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSpecialLeaveDesc.Image = CType(resources.GetObject("lblSpecialLeaveDesc.Image"), System.Drawing.Image)
        Me.lblSpecialLeaveDesc.Name = "lblSpecialLeaveDesc"
        '
        'lblYearLeave
        '
        resources.ApplyResources(Me.lblYearLeave, "lblYearLeave")
        Me.lblYearLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblYearLeave.Image = CType(resources.GetObject("lblYearLeave.Image"), System.Drawing.Image)
        Me.lblYearLeave.Name = "lblYearLeave"
        '
        'txtSpecialLeave
        '
        resources.ApplyResources(Me.txtSpecialLeave, "txtSpecialLeave")
        Me.txtSpecialLeave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSpecialLeave.Border.Class = "TextBoxBorder"
        Me.txtSpecialLeave.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSpecialLeave.Name = "txtSpecialLeave"
        '
        'txtAnnualLeave
        '
        resources.ApplyResources(Me.txtAnnualLeave, "txtAnnualLeave")
        Me.txtAnnualLeave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAnnualLeave.Border.Class = "TextBoxBorder"
        Me.txtAnnualLeave.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnualLeave.Name = "txtAnnualLeave"
        '
        'lblPaydLeaveOfPrevYear
        '
        resources.ApplyResources(Me.lblPaydLeaveOfPrevYear, "lblPaydLeaveOfPrevYear")
        Me.lblPaydLeaveOfPrevYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPaydLeaveOfPrevYear.Image = CType(resources.GetObject("lblPaydLeaveOfPrevYear.Image"), System.Drawing.Image)
        Me.lblPaydLeaveOfPrevYear.Name = "lblPaydLeaveOfPrevYear"
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Image = CType(resources.GetObject("LabelX2.Image"), System.Drawing.Image)
        Me.LabelX2.Name = "LabelX2"
        '
        'txtPaidPrevYear
        '
        resources.ApplyResources(Me.txtPaidPrevYear, "txtPaidPrevYear")
        Me.txtPaidPrevYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPaidPrevYear.Border.Class = "TextBoxBorder"
        Me.txtPaidPrevYear.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPaidPrevYear.Name = "txtPaidPrevYear"
        '
        'lblDeductions
        '
        resources.ApplyResources(Me.lblDeductions, "lblDeductions")
        Me.lblDeductions.Name = "lblDeductions"
        Me.lblDeductions.TabStop = True
        '
        'lblRequest
        '
        resources.ApplyResources(Me.lblRequest, "lblRequest")
        Me.lblRequest.Name = "lblRequest"
        Me.lblRequest.TabStop = True
        '
        'txtLeavePrevYear
        '
        resources.ApplyResources(Me.txtLeavePrevYear, "txtLeavePrevYear")
        Me.txtLeavePrevYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLeavePrevYear.Border.Class = "TextBoxBorder"
        Me.txtLeavePrevYear.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLeavePrevYear.Name = "txtLeavePrevYear"
        '
        'txtDefaultCarriedLeave
        '
        resources.ApplyResources(Me.txtDefaultCarriedLeave, "txtDefaultCarriedLeave")
        Me.txtDefaultCarriedLeave.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.txtDefaultCarriedLeave.Border.Class = "TextBoxBorder"
        Me.txtDefaultCarriedLeave.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDefaultCarriedLeave.Name = "txtDefaultCarriedLeave"
        Me.txtDefaultCarriedLeave.ReadOnly = True
        '
        'chkCustomCarriedLeave
        '
        resources.ApplyResources(Me.chkCustomCarriedLeave, "chkCustomCarriedLeave")
        Me.chkCustomCarriedLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCustomCarriedLeave.Name = "chkCustomCarriedLeave"
        Me.chkCustomCarriedLeave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tlpUser
        '
        Me.tlpUser.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpUser, "tlpUser")
        Me.tlpUser.Controls.Add(Me.lblOrgUnit, 1, 0)
        Me.tlpUser.Controls.Add(Me.lblRegion, 1, 1)
        Me.tlpUser.Controls.Add(Me.lblEmail, 1, 2)
        Me.tlpUser.Name = "tlpUser"
        '
        'lblOrgUnit
        '
        resources.ApplyResources(Me.lblOrgUnit, "lblOrgUnit")
        Me.lblOrgUnit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOrgUnit.Name = "lblOrgUnit"
        '
        'lblRegion
        '
        resources.ApplyResources(Me.lblRegion, "lblRegion")
        Me.lblRegion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRegion.Name = "lblRegion"
        '
        'lblEmail
        '
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.ForeColor = System.Drawing.Color.Transparent
        Me.lblEmail.Name = "lblEmail"
        '
        'FormEmployeeinformation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.expUserInformations)
        Me.DoubleBuffered = True
        Me.Name = "FormEmployeeinformation"
        Me.expUserInformations.ResumeLayout(False)
        Me.expUserInformations.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.expnlExpirationDate.ResumeLayout(False)
        Me.expnlExpirationDate.PerformLayout()
        Me.pnlExpirationDate.ResumeLayout(False)
        Me.pnlExpirationDate.PerformLayout()
        CType(Me.dtiExpirationDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.expnlLeaveData.ResumeLayout(False)
        Me.PanelEx2.ResumeLayout(False)
        Me.expnlNameSurname.ResumeLayout(False)
        Me.PanelEx1.ResumeLayout(False)
        Me.tlpLeaveData.ResumeLayout(False)
        Me.tlpLeaveData.PerformLayout()
        Me.tlpUser.ResumeLayout(False)
        Me.tlpUser.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents expUserInformations As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents expnlLeaveData As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents tlpLeaveData As DoubleBufferedTableLayoutPanel
    Friend WithEvents lblYearLeave As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSpecialLeaveDesc As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblPaidLeave As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblRequested As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblApproved As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblModificationValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblExpired As DevComponents.DotNetBar.LabelX
    Friend WithEvents expnlNameSurname As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents tlpUser As DoubleBufferedTableLayoutPanel
    Friend WithEvents lblOrgUnit As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblRegion As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents txtAnnualLeave As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSpecialLeave As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPaydLeave As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAvaliable As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtEntitlement As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblPaydLeaveOfPrevYear As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtPaidPrevYear As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtLeavePrevYear As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblDeductions As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRequest As System.Windows.Forms.LinkLabel
    Friend WithEvents expnlExpirationDate As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents pnlExpirationDate As DevComponents.DotNetBar.PanelEx
    Friend WithEvents chkUseUserDefault As System.Windows.Forms.CheckBox
    Friend WithEvents dtiExpirationDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblVacationNotes As DevComponents.DotNetBar.LabelX
    Friend WithEvents tbVacationNotes As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtDefaultCarriedLeave As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkCustomCarriedLeave As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
