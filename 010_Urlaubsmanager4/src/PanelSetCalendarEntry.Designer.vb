<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelSetCalendarEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelSetCalendarEntry))
        Me.hlSave = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.bwCreatesEntries = New System.ComponentModel.BackgroundWorker()
        Me.bsEntryTypes = New System.Windows.Forms.BindingSource(Me.components)
        Me.tlpAbsence = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblWhat = New DevComponents.DotNetBar.LabelX()
        Me.lblWho = New DevComponents.DotNetBar.LabelX()
        Me.txtWho = New System.Windows.Forms.TextBox()
        Me.lblAnnualLeave = New DevComponents.DotNetBar.LabelX()
        Me.lblOverTimeAccount = New DevComponents.DotNetBar.LabelX()
        Me.lblRepresentative = New DevComponents.DotNetBar.LabelX()
        Me.lblStatus = New DevComponents.DotNetBar.LabelX()
        Me.btnUser = New DevComponents.DotNetBar.ButtonX()
        Me.txtRepresentative = New System.Windows.Forms.TextBox()
        Me.cboStatus = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbiPlan = New DevComponents.Editors.ComboItem()
        Me.cbiApplicate = New DevComponents.Editors.ComboItem()
        Me.cbiDeputyApprove = New DevComponents.Editors.ComboItem()
        Me.cbiApprove = New DevComponents.Editors.ComboItem()
        Me.lblTimeOfDay = New DevComponents.DotNetBar.LabelX()
        Me.cboTimeOfDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbiAllDay = New DevComponents.Editors.ComboItem()
        Me.cbiAM = New DevComponents.Editors.ComboItem()
        Me.cbiPM = New DevComponents.Editors.ComboItem()
        Me.flpStartEnd = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblFrom = New DevComponents.DotNetBar.LabelX()
        Me.lblOn = New DevComponents.DotNetBar.LabelX()
        Me.dtiFrom = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblUntil = New DevComponents.DotNetBar.LabelX()
        Me.dtiTo = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.cboAbsences = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOverTimeAccountInfo = New DevComponents.DotNetBar.LabelX()
        Me.lblAnnualLeaveInfo = New DevComponents.DotNetBar.LabelX()
        Me.lblInfo = New DevComponents.DotNetBar.LabelX()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.lblOverTime = New DevComponents.DotNetBar.LabelX()
        Me.lblHourResult = New DevComponents.DotNetBar.LabelX()
        Me.lblComment = New DevComponents.DotNetBar.LabelX()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSerials = New DevComponents.DotNetBar.ButtonX()
        Me.pnlCustomFields = New System.Windows.Forms.Panel()
        Me.pnlRepresentativeButtons = New System.Windows.Forms.Panel()
        Me.btnDelDeputy = New DevComponents.DotNetBar.ButtonX()
        Me.btnRepresentative = New DevComponents.DotNetBar.ButtonX()
        Me.pnlFromTo = New System.Windows.Forms.Panel()
        Me.numToMinute = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeToPoint = New DevComponents.DotNetBar.LabelX()
        Me.numToHour = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeTo = New DevComponents.DotNetBar.LabelX()
        Me.numFromMinute = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeFromPoint = New DevComponents.DotNetBar.LabelX()
        Me.numFromHour = New System.Windows.Forms.NumericUpDown()
        Me.lblTimeFrom = New DevComponents.DotNetBar.LabelX()
        Me.lblCurrentDayInfo = New DevComponents.DotNetBar.LabelX()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.chkEndeVormittag = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStartNachmittag = New DevComponents.DotNetBar.Controls.CheckBoxX()
        CType(Me.bsEntryTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpAbsence.SuspendLayout()
        Me.flpStartEnd.SuspendLayout()
        CType(Me.dtiFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtiTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpButtons.SuspendLayout()
        Me.pnlRepresentativeButtons.SuspendLayout()
        Me.pnlFromTo.SuspendLayout()
        CType(Me.numToMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numToHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFromMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFromHour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'hlSave
        '
        Me.hlSave.ContainerControl = Me
        Me.hlSave.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'bwCreatesEntries
        '
        Me.bwCreatesEntries.WorkerReportsProgress = True
        '
        'tlpAbsence
        '
        resources.ApplyResources(Me.tlpAbsence, "tlpAbsence")
        Me.tlpAbsence.Controls.Add(Me.lblWhat, 0, 0)
        Me.tlpAbsence.Controls.Add(Me.lblWho, 0, 1)
        Me.tlpAbsence.Controls.Add(Me.txtWho, 1, 1)
        Me.tlpAbsence.Controls.Add(Me.lblAnnualLeave, 0, 2)
        Me.tlpAbsence.Controls.Add(Me.lblOverTimeAccount, 0, 3)
        Me.tlpAbsence.Controls.Add(Me.lblRepresentative, 0, 4)
        Me.tlpAbsence.Controls.Add(Me.lblStatus, 0, 5)
        Me.tlpAbsence.Controls.Add(Me.btnUser, 2, 1)
        Me.tlpAbsence.Controls.Add(Me.txtRepresentative, 1, 4)
        Me.tlpAbsence.Controls.Add(Me.cboStatus, 1, 5)
        Me.tlpAbsence.Controls.Add(Me.lblTimeOfDay, 0, 6)
        Me.tlpAbsence.Controls.Add(Me.cboTimeOfDay, 1, 6)
        Me.tlpAbsence.Controls.Add(Me.flpStartEnd, 1, 7)
        Me.tlpAbsence.Controls.Add(Me.cboAbsences, 1, 0)
        Me.tlpAbsence.Controls.Add(Me.lblOverTimeAccountInfo, 1, 3)
        Me.tlpAbsence.Controls.Add(Me.lblAnnualLeaveInfo, 1, 2)
        Me.tlpAbsence.Controls.Add(Me.lblInfo, 0, 9)
        Me.tlpAbsence.Controls.Add(Me.txtSubject, 1, 9)
        Me.tlpAbsence.Controls.Add(Me.lblOverTime, 0, 8)
        Me.tlpAbsence.Controls.Add(Me.lblHourResult, 2, 8)
        Me.tlpAbsence.Controls.Add(Me.lblComment, 0, 11)
        Me.tlpAbsence.Controls.Add(Me.txtComment, 1, 11)
        Me.tlpAbsence.Controls.Add(Me.flpButtons, 1, 12)
        Me.tlpAbsence.Controls.Add(Me.pnlCustomFields, 0, 10)
        Me.tlpAbsence.Controls.Add(Me.pnlRepresentativeButtons, 2, 4)
        Me.tlpAbsence.Controls.Add(Me.pnlFromTo, 1, 8)
        Me.tlpAbsence.Controls.Add(Me.lblCurrentDayInfo, 2, 9)
        Me.tlpAbsence.Controls.Add(Me.PanelEx1, 2, 6)
        Me.tlpAbsence.Name = "tlpAbsence"
        '
        'lblWhat
        '
        resources.ApplyResources(Me.lblWhat, "lblWhat")
        Me.lblWhat.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblWhat.Image = CType(resources.GetObject("lblWhat.Image"), System.Drawing.Image)
        Me.lblWhat.Name = "lblWhat"
        '
        'lblWho
        '
        resources.ApplyResources(Me.lblWho, "lblWho")
        Me.lblWho.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblWho.Image = CType(resources.GetObject("lblWho.Image"), System.Drawing.Image)
        Me.lblWho.Name = "lblWho"
        '
        'txtWho
        '
        resources.ApplyResources(Me.txtWho, "txtWho")
        Me.txtWho.Name = "txtWho"
        Me.txtWho.ReadOnly = True
        '
        'lblAnnualLeave
        '
        resources.ApplyResources(Me.lblAnnualLeave, "lblAnnualLeave")
        Me.lblAnnualLeave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAnnualLeave.Image = CType(resources.GetObject("lblAnnualLeave.Image"), System.Drawing.Image)
        Me.lblAnnualLeave.Name = "lblAnnualLeave"
        '
        'lblOverTimeAccount
        '
        resources.ApplyResources(Me.lblOverTimeAccount, "lblOverTimeAccount")
        Me.lblOverTimeAccount.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOverTimeAccount.Image = CType(resources.GetObject("lblOverTimeAccount.Image"), System.Drawing.Image)
        Me.lblOverTimeAccount.Name = "lblOverTimeAccount"
        '
        'lblRepresentative
        '
        resources.ApplyResources(Me.lblRepresentative, "lblRepresentative")
        Me.lblRepresentative.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRepresentative.Image = CType(resources.GetObject("lblRepresentative.Image"), System.Drawing.Image)
        Me.lblRepresentative.Name = "lblRepresentative"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblStatus.Image = CType(resources.GetObject("lblStatus.Image"), System.Drawing.Image)
        Me.lblStatus.Name = "lblStatus"
        '
        'btnUser
        '
        Me.btnUser.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnUser, "btnUser")
        Me.btnUser.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnUser.Name = "btnUser"
        Me.btnUser.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'txtRepresentative
        '
        resources.ApplyResources(Me.txtRepresentative, "txtRepresentative")
        Me.txtRepresentative.Name = "txtRepresentative"
        Me.txtRepresentative.ReadOnly = True
        '
        'cboStatus
        '
        resources.ApplyResources(Me.cboStatus, "cboStatus")
        Me.cboStatus.DisplayMember = "Text"
        Me.cboStatus.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Items.AddRange(New Object() {Me.cbiPlan, Me.cbiApplicate, Me.cbiDeputyApprove, Me.cbiApprove})
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'cbiPlan
        '
        resources.ApplyResources(Me.cbiPlan, "cbiPlan")
        '
        'cbiApplicate
        '
        resources.ApplyResources(Me.cbiApplicate, "cbiApplicate")
        '
        'cbiDeputyApprove
        '
        resources.ApplyResources(Me.cbiDeputyApprove, "cbiDeputyApprove")
        '
        'cbiApprove
        '
        resources.ApplyResources(Me.cbiApprove, "cbiApprove")
        '
        'lblTimeOfDay
        '
        resources.ApplyResources(Me.lblTimeOfDay, "lblTimeOfDay")
        Me.lblTimeOfDay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeOfDay.Image = CType(resources.GetObject("lblTimeOfDay.Image"), System.Drawing.Image)
        Me.lblTimeOfDay.Name = "lblTimeOfDay"
        '
        'cboTimeOfDay
        '
        resources.ApplyResources(Me.cboTimeOfDay, "cboTimeOfDay")
        Me.cboTimeOfDay.DisplayMember = "Text"
        Me.cboTimeOfDay.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTimeOfDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeOfDay.FormattingEnabled = True
        Me.cboTimeOfDay.Items.AddRange(New Object() {Me.cbiAllDay, Me.cbiAM, Me.cbiPM})
        Me.cboTimeOfDay.Name = "cboTimeOfDay"
        Me.cboTimeOfDay.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'cbiAllDay
        '
        resources.ApplyResources(Me.cbiAllDay, "cbiAllDay")
        '
        'cbiAM
        '
        resources.ApplyResources(Me.cbiAM, "cbiAM")
        '
        'cbiPM
        '
        resources.ApplyResources(Me.cbiPM, "cbiPM")
        '
        'flpStartEnd
        '
        resources.ApplyResources(Me.flpStartEnd, "flpStartEnd")
        Me.flpStartEnd.Controls.Add(Me.lblFrom)
        Me.flpStartEnd.Controls.Add(Me.lblOn)
        Me.flpStartEnd.Controls.Add(Me.dtiFrom)
        Me.flpStartEnd.Controls.Add(Me.lblUntil)
        Me.flpStartEnd.Controls.Add(Me.dtiTo)
        Me.flpStartEnd.Name = "flpStartEnd"
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFrom.Name = "lblFrom"
        '
        'lblOn
        '
        resources.ApplyResources(Me.lblOn, "lblOn")
        Me.lblOn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOn.Name = "lblOn"
        '
        'dtiFrom
        '
        Me.dtiFrom.AllowEmptyState = False
        resources.ApplyResources(Me.dtiFrom, "dtiFrom")
        Me.dtiFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDownArrow
        Me.dtiFrom.ButtonDropDown.Visible = True
        Me.dtiFrom.IsPopupCalendarOpen = False
        Me.dtiFrom.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiFrom.MonthCalendar.AnnuallyMarkedDates"), Date())
        Me.dtiFrom.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.MonthCalendar.DisplayMonth = New Date(2013, 8, 1, 0, 0, 0, 0)
        Me.dtiFrom.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiFrom.MonthCalendar.MarkedDates"), Date())
        Me.dtiFrom.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiFrom.MonthCalendar.MonthlyMarkedDates"), Date())
        Me.dtiFrom.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiFrom.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiFrom.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiFrom.Name = "dtiFrom"
        Me.dtiFrom.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblUntil
        '
        resources.ApplyResources(Me.lblUntil, "lblUntil")
        Me.lblUntil.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUntil.Name = "lblUntil"
        '
        'dtiTo
        '
        Me.dtiTo.AllowEmptyState = False
        resources.ApplyResources(Me.dtiTo, "dtiTo")
        Me.dtiTo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiTo.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDownArrow
        Me.dtiTo.ButtonDropDown.Visible = True
        Me.dtiTo.IsPopupCalendarOpen = False
        Me.dtiTo.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiTo.MonthCalendar.AnnuallyMarkedDates"), Date())
        Me.dtiTo.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiTo.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiTo.MonthCalendar.DisplayMonth = New Date(2013, 8, 1, 0, 0, 0, 0)
        Me.dtiTo.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiTo.MonthCalendar.MarkedDates"), Date())
        Me.dtiTo.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiTo.MonthCalendar.MonthlyMarkedDates"), Date())
        Me.dtiTo.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtiTo.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiTo.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
        Me.dtiTo.Name = "dtiTo"
        Me.dtiTo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'cboAbsences
        '
        resources.ApplyResources(Me.cboAbsences, "cboAbsences")
        Me.cboAbsences.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAbsences.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAbsences.FormattingEnabled = True
        Me.cboAbsences.Name = "cboAbsences"
        Me.cboAbsences.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblOverTimeAccountInfo
        '
        resources.ApplyResources(Me.lblOverTimeAccountInfo, "lblOverTimeAccountInfo")
        Me.lblOverTimeAccountInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOverTimeAccountInfo.Name = "lblOverTimeAccountInfo"
        '
        'lblAnnualLeaveInfo
        '
        resources.ApplyResources(Me.lblAnnualLeaveInfo, "lblAnnualLeaveInfo")
        Me.lblAnnualLeaveInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAnnualLeaveInfo.Name = "lblAnnualLeaveInfo"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfo.Image = CType(resources.GetObject("lblInfo.Image"), System.Drawing.Image)
        Me.lblInfo.Name = "lblInfo"
        '
        'txtSubject
        '
        resources.ApplyResources(Me.txtSubject, "txtSubject")
        Me.txtSubject.Name = "txtSubject"
        '
        'lblOverTime
        '
        resources.ApplyResources(Me.lblOverTime, "lblOverTime")
        Me.lblOverTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOverTime.Image = CType(resources.GetObject("lblOverTime.Image"), System.Drawing.Image)
        Me.lblOverTime.Name = "lblOverTime"
        '
        'lblHourResult
        '
        resources.ApplyResources(Me.lblHourResult, "lblHourResult")
        Me.lblHourResult.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHourResult.Name = "lblHourResult"
        '
        'lblComment
        '
        resources.ApplyResources(Me.lblComment, "lblComment")
        Me.lblComment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblComment.Image = CType(resources.GetObject("lblComment.Image"), System.Drawing.Image)
        Me.lblComment.Name = "lblComment"
        '
        'txtComment
        '
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        '
        'flpButtons
        '
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.tlpAbsence.SetColumnSpan(Me.flpButtons, 2)
        Me.flpButtons.Controls.Add(Me.btnSave)
        Me.flpButtons.Controls.Add(Me.btnCancel)
        Me.flpButtons.Controls.Add(Me.btnSerials)
        Me.flpButtons.Name = "flpButtons"
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnSerials
        '
        Me.btnSerials.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSerials.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnSerials.Image = CType(resources.GetObject("btnSerials.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSerials, "btnSerials")
        Me.btnSerials.Name = "btnSerials"
        Me.btnSerials.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'pnlCustomFields
        '
        resources.ApplyResources(Me.pnlCustomFields, "pnlCustomFields")
        Me.tlpAbsence.SetColumnSpan(Me.pnlCustomFields, 2)
        Me.pnlCustomFields.Name = "pnlCustomFields"
        '
        'pnlRepresentativeButtons
        '
        resources.ApplyResources(Me.pnlRepresentativeButtons, "pnlRepresentativeButtons")
        Me.pnlRepresentativeButtons.Controls.Add(Me.btnDelDeputy)
        Me.pnlRepresentativeButtons.Controls.Add(Me.btnRepresentative)
        Me.pnlRepresentativeButtons.Name = "pnlRepresentativeButtons"
        '
        'btnDelDeputy
        '
        Me.btnDelDeputy.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDelDeputy.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnDelDeputy.Image = CType(resources.GetObject("btnDelDeputy.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnDelDeputy, "btnDelDeputy")
        Me.btnDelDeputy.Name = "btnDelDeputy"
        Me.btnDelDeputy.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnRepresentative
        '
        Me.btnRepresentative.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRepresentative.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        resources.ApplyResources(Me.btnRepresentative, "btnRepresentative")
        Me.btnRepresentative.Name = "btnRepresentative"
        Me.btnRepresentative.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'pnlFromTo
        '
        resources.ApplyResources(Me.pnlFromTo, "pnlFromTo")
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
        Me.lblTimeFrom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTimeFrom.Name = "lblTimeFrom"
        '
        'lblCurrentDayInfo
        '
        resources.ApplyResources(Me.lblCurrentDayInfo, "lblCurrentDayInfo")
        Me.lblCurrentDayInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCurrentDayInfo.Name = "lblCurrentDayInfo"
        '
        'PanelEx1
        '
        resources.ApplyResources(Me.PanelEx1, "PanelEx1")
        Me.PanelEx1.CanvasColor = System.Drawing.Color.Transparent
        Me.PanelEx1.Controls.Add(Me.chkEndeVormittag)
        Me.PanelEx1.Controls.Add(Me.chkStartNachmittag)
        Me.PanelEx1.Name = "PanelEx1"
        Me.tlpAbsence.SetRowSpan(Me.PanelEx1, 2)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelEx1.Style.GradientAngle = 90
        '
        'chkEndeVormittag
        '
        Me.chkEndeVormittag.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkEndeVormittag, "chkEndeVormittag")
        Me.chkEndeVormittag.Name = "chkEndeVormittag"
        Me.chkEndeVormittag.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkStartNachmittag
        '
        Me.chkStartNachmittag.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkStartNachmittag, "chkStartNachmittag")
        Me.chkStartNachmittag.Name = "chkStartNachmittag"
        Me.chkStartNachmittag.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'PanelSetCalendarEntry
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tlpAbsence)
        Me.MaximumSize = New System.Drawing.Size(489, 680)
        Me.MinimumSize = New System.Drawing.Size(489, 403)
        Me.Name = "PanelSetCalendarEntry"
        CType(Me.bsEntryTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpAbsence.ResumeLayout(False)
        Me.tlpAbsence.PerformLayout()
        Me.flpStartEnd.ResumeLayout(False)
        Me.flpStartEnd.PerformLayout()
        CType(Me.dtiFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtiTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpButtons.ResumeLayout(False)
        Me.pnlRepresentativeButtons.ResumeLayout(False)
        Me.pnlFromTo.ResumeLayout(False)
        Me.pnlFromTo.PerformLayout()
        CType(Me.numToMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numToHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFromMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFromHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWhat As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblWho As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtWho As System.Windows.Forms.TextBox
    Friend WithEvents lblAnnualLeave As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblRepresentative As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblStatus As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnUser As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtRepresentative As System.Windows.Forms.TextBox
    Friend WithEvents btnRepresentative As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cboStatus As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTimeOfDay As DevComponents.DotNetBar.LabelX
    Friend WithEvents cboTimeOfDay As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents flpStartEnd As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblFrom As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtiFrom As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblUntil As DevComponents.DotNetBar.LabelX
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cboAbsences As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblAnnualLeaveInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCurrentDayInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnSerials As DevComponents.DotNetBar.ButtonX
    Friend WithEvents bsEntryTypes As System.Windows.Forms.BindingSource
    Friend WithEvents dtiTo As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents cbiAM As DevComponents.Editors.ComboItem
    Friend WithEvents cbiPM As DevComponents.Editors.ComboItem
    Friend WithEvents cbiAllDay As DevComponents.Editors.ComboItem
    Friend WithEvents cbiPlan As DevComponents.Editors.ComboItem
    Friend WithEvents cbiApplicate As DevComponents.Editors.ComboItem
    Friend WithEvents cbiApprove As DevComponents.Editors.ComboItem
    Friend WithEvents lblOverTime As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTimeFrom As DevComponents.DotNetBar.LabelX
    Friend WithEvents numFromHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeFromPoint As DevComponents.DotNetBar.LabelX
    Friend WithEvents numFromMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeTo As DevComponents.DotNetBar.LabelX
    Friend WithEvents numToHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeToPoint As DevComponents.DotNetBar.LabelX
    Friend WithEvents numToMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHourResult As DevComponents.DotNetBar.LabelX
    Friend WithEvents hlSave As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents lblComment As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents btnDelDeputy As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cbiDeputyApprove As DevComponents.Editors.ComboItem
    Friend WithEvents pnlCustomFields As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents tlpAbsence As DoubleBufferedTableLayoutPanel
    Friend WithEvents pnlRepresentativeButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlFromTo As System.Windows.Forms.Panel
    Friend WithEvents lblOn As DevComponents.DotNetBar.LabelX
    Friend WithEvents bwCreatesEntries As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblOverTimeAccount As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblOverTimeAccountInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents chkEndeVormittag As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStartNachmittag As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
