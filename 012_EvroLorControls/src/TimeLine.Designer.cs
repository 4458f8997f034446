namespace EvroLor.Controls
{
    public partial class TimeLine
    {
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TimeLine));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            this.splcTimeLineHeader = new System.Windows.Forms.SplitContainer();
            this.tlpButtons = new System.Windows.Forms.TableLayoutPanel();
            this.btnFirst = new DevComponents.DotNetBar.ButtonX();
            this.btnBack = new DevComponents.DotNetBar.ButtonX();
            this.btnLast = new DevComponents.DotNetBar.ButtonX();
            this.btnForward = new DevComponents.DotNetBar.ButtonX();
            this.lblMonth = new DevComponents.DotNetBar.LabelX();
            this.panelJumpToDate = new System.Windows.Forms.Panel();
            this.dtJumpToPicker = new DevComponents.Editors.DateTimeAdv.DateTimeInput();
            this.btnToday = new DevComponents.DotNetBar.ButtonX();
            this.pnlTimeLineHeader = new System.Windows.Forms.Panel();
            this.cmsTimeLine = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.newEntryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator7 = new System.Windows.Forms.ToolStripSeparator();
            this.sendRequestToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tspSendApplication = new System.Windows.Forms.ToolStripSeparator();
            this.approveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.dismissToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cancelToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cancelSeriesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.changeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.propertiesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cmsTimeLineHdr = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.groupEntryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tsSepGroupEntry = new System.Windows.Forms.ToolStripSeparator();
            this.todayToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tsSepToday = new System.Windows.Forms.ToolStripSeparator();
            this.datelistsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tsSepDatelists = new System.Windows.Forms.ToolStripSeparator();
            this.dayViewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.weekViewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cmsUserHeader = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.newUserEntryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.entriesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.overtimeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deputiesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.sendMessageToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.printYearCalendarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.printApplicationFormToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.userPropertiesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cmsOrgUnitHeader = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.editUnitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteUnitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tsepOrgMenu = new System.Windows.Forms.ToolStripSeparator();
            this.addEmployeeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteEmployeeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
            this.addDatebarToOrgUnitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tsepProperties = new System.Windows.Forms.ToolStripSeparator();
            this.unitPropertiesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cmsDateBars = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.addDatebarEntryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.editDatebarEntryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteDatebarEntryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tssDateBars = new System.Windows.Forms.ToolStripSeparator();
            this.addDatebarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.editDatebarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.hideDatebarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.dgTimeLine = new RestrictedDataGridView();
            this.TestColumn01 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TestColumn02 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.splcTimeLineHeader)).BeginInit();
            this.splcTimeLineHeader.Panel1.SuspendLayout();
            this.splcTimeLineHeader.Panel2.SuspendLayout();
            this.splcTimeLineHeader.SuspendLayout();
            this.tlpButtons.SuspendLayout();
            this.panelJumpToDate.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dtJumpToPicker)).BeginInit();
            this.cmsTimeLine.SuspendLayout();
            this.cmsTimeLineHdr.SuspendLayout();
            this.cmsUserHeader.SuspendLayout();
            this.cmsOrgUnitHeader.SuspendLayout();
            this.cmsDateBars.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgTimeLine)).BeginInit();
            this.SuspendLayout();
            // 
            // splcTimeLineHeader
            // 
            resources.ApplyResources(this.splcTimeLineHeader, "splcTimeLineHeader");
            this.splcTimeLineHeader.Name = "splcTimeLineHeader";
            // 
            // splcTimeLineHeader.Panel1
            // 
            this.splcTimeLineHeader.Panel1.Controls.Add(this.tlpButtons);
            // 
            // splcTimeLineHeader.Panel2
            // 
            this.splcTimeLineHeader.Panel2.Controls.Add(this.pnlTimeLineHeader);
            // 
            // tlpButtons
            // 
            resources.ApplyResources(this.tlpButtons, "tlpButtons");
            this.tlpButtons.Controls.Add(this.btnFirst, 0, 0);
            this.tlpButtons.Controls.Add(this.btnBack, 1, 0);
            this.tlpButtons.Controls.Add(this.btnLast, 4, 0);
            this.tlpButtons.Controls.Add(this.btnForward, 3, 0);
            this.tlpButtons.Controls.Add(this.lblMonth, 2, 0);
            this.tlpButtons.Controls.Add(this.panelJumpToDate, 2, 1);
            this.tlpButtons.Name = "tlpButtons";
            // 
            // btnFirst
            // 
            this.btnFirst.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.btnFirst.BackColor = System.Drawing.Color.Transparent;
            this.btnFirst.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground;
            this.btnFirst.FocusCuesEnabled = false;
            this.btnFirst.Image = ((System.Drawing.Image)(resources.GetObject("btnFirst.Image")));
            this.btnFirst.ImageFixedSize = new System.Drawing.Size(24, 24);
            resources.ApplyResources(this.btnFirst, "btnFirst");
            this.btnFirst.Name = "btnFirst";
            this.btnFirst.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.btnFirst.Click += new System.EventHandler(this.btnFirst_Click);
            // 
            // btnBack
            // 
            this.btnBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.btnBack.BackColor = System.Drawing.Color.Transparent;
            this.btnBack.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground;
            this.btnBack.FocusCuesEnabled = false;
            this.btnBack.Image = ((System.Drawing.Image)(resources.GetObject("btnBack.Image")));
            this.btnBack.ImageFixedSize = new System.Drawing.Size(24, 24);
            resources.ApplyResources(this.btnBack, "btnBack");
            this.btnBack.Name = "btnBack";
            this.btnBack.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.btnBack.Click += new System.EventHandler(this.btnBack_Click);
            // 
            // btnLast
            // 
            this.btnLast.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            resources.ApplyResources(this.btnLast, "btnLast");
            this.btnLast.BackColor = System.Drawing.Color.Transparent;
            this.btnLast.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground;
            this.btnLast.FocusCuesEnabled = false;
            this.btnLast.Image = ((System.Drawing.Image)(resources.GetObject("btnLast.Image")));
            this.btnLast.ImageFixedSize = new System.Drawing.Size(24, 24);
            this.btnLast.Name = "btnLast";
            this.btnLast.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.btnLast.Click += new System.EventHandler(this.btnLast_Click);
            // 
            // btnForward
            // 
            this.btnForward.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            resources.ApplyResources(this.btnForward, "btnForward");
            this.btnForward.BackColor = System.Drawing.Color.Transparent;
            this.btnForward.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground;
            this.btnForward.FocusCuesEnabled = false;
            this.btnForward.Image = ((System.Drawing.Image)(resources.GetObject("btnForward.Image")));
            this.btnForward.ImageFixedSize = new System.Drawing.Size(24, 24);
            this.btnForward.Name = "btnForward";
            this.btnForward.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.btnForward.Click += new System.EventHandler(this.btnForward_Click);
            // 
            // lblMonth
            // 
            resources.ApplyResources(this.lblMonth, "lblMonth");
            // 
            // 
            // 
            this.lblMonth.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            this.lblMonth.Name = "lblMonth";
            this.lblMonth.TextAlignment = System.Drawing.StringAlignment.Center;
            // 
            // panelJumpToDate
            // 
            resources.ApplyResources(this.panelJumpToDate, "panelJumpToDate");
            this.panelJumpToDate.Controls.Add(this.dtJumpToPicker);
            this.panelJumpToDate.Controls.Add(this.btnToday);
            this.panelJumpToDate.Name = "panelJumpToDate";
            // 
            // dtJumpToPicker
            // 
            resources.ApplyResources(this.dtJumpToPicker, "dtJumpToPicker");
            // 
            // 
            // 
            this.dtJumpToPicker.BackgroundStyle.Class = "DateTimeInputBackground";
            this.dtJumpToPicker.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            this.dtJumpToPicker.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown;
            this.dtJumpToPicker.ButtonDropDown.Visible = true;
            this.dtJumpToPicker.IsPopupCalendarOpen = false;
            // 
            // 
            // 
            // 
            // 
            // 
            this.dtJumpToPicker.MonthCalendar.AnnuallyMarkedDates = ((System.DateTime[])(resources.GetObject("dtJumpToPicker.MonthCalendar.AnnuallyMarkedDates")));
            // 
            // 
            // 
            this.dtJumpToPicker.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            // 
            // 
            // 
            this.dtJumpToPicker.MonthCalendar.CalendarDimensions = new System.Drawing.Size(1, 1);
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90;
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1;
            this.dtJumpToPicker.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            this.dtJumpToPicker.MonthCalendar.DisplayMonth = new System.DateTime(2015, 5, 1, 0, 0, 0, 0);
            this.dtJumpToPicker.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday;
            this.dtJumpToPicker.MonthCalendar.MarkedDates = ((System.DateTime[])(resources.GetObject("dtJumpToPicker.MonthCalendar.MarkedDates")));
            this.dtJumpToPicker.MonthCalendar.MonthlyMarkedDates = ((System.DateTime[])(resources.GetObject("dtJumpToPicker.MonthCalendar.MonthlyMarkedDates")));
            // 
            // 
            // 
            this.dtJumpToPicker.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.dtJumpToPicker.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90;
            this.dtJumpToPicker.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.dtJumpToPicker.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            this.dtJumpToPicker.MonthCalendar.WeeklyMarkedDays = ((System.DayOfWeek[])(resources.GetObject("dtJumpToPicker.MonthCalendar.WeeklyMarkedDays")));
            this.dtJumpToPicker.Name = "dtJumpToPicker";
            this.dtJumpToPicker.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.dtJumpToPicker.ValueChanged += new System.EventHandler(this.dtJumpToPicker_ValueChanged);
            // 
            // btnToday
            // 
            this.btnToday.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            resources.ApplyResources(this.btnToday, "btnToday");
            this.btnToday.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange;
            this.btnToday.Name = "btnToday";
            this.btnToday.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.btnToday.Click += new System.EventHandler(this.btnToday_Click);
            // 
            // pnlTimeLineHeader
            // 
            resources.ApplyResources(this.pnlTimeLineHeader, "pnlTimeLineHeader");
            this.pnlTimeLineHeader.Name = "pnlTimeLineHeader";
            // 
            // cmsTimeLine
            // 
            this.cmsTimeLine.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.newEntryToolStripMenuItem,
            this.toolStripSeparator7,
            this.sendRequestToolStripMenuItem,
            this.tspSendApplication,
            this.approveToolStripMenuItem,
            this.dismissToolStripMenuItem,
            this.cancelToolStripMenuItem,
            this.cancelSeriesToolStripMenuItem,
            this.toolStripSeparator2,
            this.changeToolStripMenuItem,
            this.toolStripSeparator3,
            this.propertiesToolStripMenuItem});
            this.cmsTimeLine.Name = "cmsTimeLine";
            resources.ApplyResources(this.cmsTimeLine, "cmsTimeLine");
            // 
            // newEntryToolStripMenuItem
            // 
            resources.ApplyResources(this.newEntryToolStripMenuItem, "newEntryToolStripMenuItem");
            this.newEntryToolStripMenuItem.Name = "newEntryToolStripMenuItem";
            this.newEntryToolStripMenuItem.Click += new System.EventHandler(this.newEntryToolStripMenuItem_Click);
            // 
            // toolStripSeparator7
            // 
            this.toolStripSeparator7.Name = "toolStripSeparator7";
            resources.ApplyResources(this.toolStripSeparator7, "toolStripSeparator7");
            // 
            // sendRequestToolStripMenuItem
            // 
            resources.ApplyResources(this.sendRequestToolStripMenuItem, "sendRequestToolStripMenuItem");
            this.sendRequestToolStripMenuItem.Name = "sendRequestToolStripMenuItem";
            this.sendRequestToolStripMenuItem.Click += new System.EventHandler(this.sendRequestToolStripMenuItem_Click);
            // 
            // tspSendApplication
            // 
            this.tspSendApplication.Name = "tspSendApplication";
            resources.ApplyResources(this.tspSendApplication, "tspSendApplication");
            // 
            // approveToolStripMenuItem
            // 
            resources.ApplyResources(this.approveToolStripMenuItem, "approveToolStripMenuItem");
            this.approveToolStripMenuItem.Name = "approveToolStripMenuItem";
            this.approveToolStripMenuItem.Click += new System.EventHandler(this.approveToolStripMenuItem_Click);
            // 
            // dismissToolStripMenuItem
            // 
            resources.ApplyResources(this.dismissToolStripMenuItem, "dismissToolStripMenuItem");
            this.dismissToolStripMenuItem.Name = "dismissToolStripMenuItem";
            this.dismissToolStripMenuItem.Click += new System.EventHandler(this.dismissToolStripMenuItem_Click);
            // 
            // cancelToolStripMenuItem
            // 
            resources.ApplyResources(this.cancelToolStripMenuItem, "cancelToolStripMenuItem");
            this.cancelToolStripMenuItem.Name = "cancelToolStripMenuItem";
            this.cancelToolStripMenuItem.Click += new System.EventHandler(this.cancelToolStripMenuItem_Click);
            // 
            // cancelSeriesToolStripMenuItem
            // 
            resources.ApplyResources(this.cancelSeriesToolStripMenuItem, "cancelSeriesToolStripMenuItem");
            this.cancelSeriesToolStripMenuItem.Name = "cancelSeriesToolStripMenuItem";
            this.cancelSeriesToolStripMenuItem.Click += new System.EventHandler(this.cancelSeriesToolStripMenuItem_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            resources.ApplyResources(this.toolStripSeparator2, "toolStripSeparator2");
            // 
            // changeToolStripMenuItem
            // 
            resources.ApplyResources(this.changeToolStripMenuItem, "changeToolStripMenuItem");
            this.changeToolStripMenuItem.Name = "changeToolStripMenuItem";
            this.changeToolStripMenuItem.Click += new System.EventHandler(this.changeToolStripMenuItem_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            resources.ApplyResources(this.toolStripSeparator3, "toolStripSeparator3");
            // 
            // propertiesToolStripMenuItem
            // 
            resources.ApplyResources(this.propertiesToolStripMenuItem, "propertiesToolStripMenuItem");
            this.propertiesToolStripMenuItem.Name = "propertiesToolStripMenuItem";
            this.propertiesToolStripMenuItem.Click += new System.EventHandler(this.propertiesToolStripMenuItem_Click);
            // 
            // cmsTimeLineHdr
            // 
            this.cmsTimeLineHdr.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.groupEntryToolStripMenuItem,
            this.tsSepGroupEntry,
            this.todayToolStripMenuItem,
            this.tsSepToday,
            this.datelistsToolStripMenuItem,
            this.tsSepDatelists,
            this.dayViewToolStripMenuItem,
            this.weekViewToolStripMenuItem});
            this.cmsTimeLineHdr.Name = "cmsTimeLineHdr";
            resources.ApplyResources(this.cmsTimeLineHdr, "cmsTimeLineHdr");
            // 
            // groupEntryToolStripMenuItem
            // 
            resources.ApplyResources(this.groupEntryToolStripMenuItem, "groupEntryToolStripMenuItem");
            this.groupEntryToolStripMenuItem.Name = "groupEntryToolStripMenuItem";
            this.groupEntryToolStripMenuItem.Click += new System.EventHandler(this.groupEntryToolStripMenuItem_Click);
            // 
            // tsSepGroupEntry
            // 
            this.tsSepGroupEntry.Name = "tsSepGroupEntry";
            resources.ApplyResources(this.tsSepGroupEntry, "tsSepGroupEntry");
            // 
            // todayToolStripMenuItem
            // 
            resources.ApplyResources(this.todayToolStripMenuItem, "todayToolStripMenuItem");
            this.todayToolStripMenuItem.Name = "todayToolStripMenuItem";
            this.todayToolStripMenuItem.Click += new System.EventHandler(this.todayToolStripMenuItem_Click);
            // 
            // tsSepToday
            // 
            this.tsSepToday.Name = "tsSepToday";
            resources.ApplyResources(this.tsSepToday, "tsSepToday");
            // 
            // datelistsToolStripMenuItem
            // 
            resources.ApplyResources(this.datelistsToolStripMenuItem, "datelistsToolStripMenuItem");
            this.datelistsToolStripMenuItem.Name = "datelistsToolStripMenuItem";
            this.datelistsToolStripMenuItem.Click += new System.EventHandler(this.datelistsToolStripMenuItem_Click);
            // 
            // tsSepDatelists
            // 
            this.tsSepDatelists.Name = "tsSepDatelists";
            resources.ApplyResources(this.tsSepDatelists, "tsSepDatelists");
            // 
            // dayViewToolStripMenuItem
            // 
            resources.ApplyResources(this.dayViewToolStripMenuItem, "dayViewToolStripMenuItem");
            this.dayViewToolStripMenuItem.Name = "dayViewToolStripMenuItem";
            this.dayViewToolStripMenuItem.Click += new System.EventHandler(this.dayViewToolStripMenuItem_Click);
            // 
            // weekViewToolStripMenuItem
            // 
            resources.ApplyResources(this.weekViewToolStripMenuItem, "weekViewToolStripMenuItem");
            this.weekViewToolStripMenuItem.Name = "weekViewToolStripMenuItem";
            this.weekViewToolStripMenuItem.Click += new System.EventHandler(this.weekViewToolStripMenuItem_Click);
            // 
            // cmsUserHeader
            // 
            this.cmsUserHeader.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.newUserEntryToolStripMenuItem,
            this.entriesToolStripMenuItem,
            this.overtimeToolStripMenuItem,
            this.deputiesToolStripMenuItem,
            this.sendMessageToolStripMenuItem,
            this.toolStripSeparator4,
            this.printYearCalendarToolStripMenuItem,
            this.printApplicationFormToolStripMenuItem,
            this.toolStripSeparator5,
            this.userPropertiesToolStripMenuItem});
            this.cmsUserHeader.Name = "cmsUserHeader";
            resources.ApplyResources(this.cmsUserHeader, "cmsUserHeader");
            // 
            // newUserEntryToolStripMenuItem
            // 
            resources.ApplyResources(this.newUserEntryToolStripMenuItem, "newUserEntryToolStripMenuItem");
            this.newUserEntryToolStripMenuItem.Name = "newUserEntryToolStripMenuItem";
            this.newUserEntryToolStripMenuItem.Click += new System.EventHandler(this.newUserEntryToolStripMenuItem_Click);
            // 
            // entriesToolStripMenuItem
            // 
            resources.ApplyResources(this.entriesToolStripMenuItem, "entriesToolStripMenuItem");
            this.entriesToolStripMenuItem.Name = "entriesToolStripMenuItem";
            this.entriesToolStripMenuItem.Click += new System.EventHandler(this.entriesToolStripMenuItem_Click);
            // 
            // overtimeToolStripMenuItem
            // 
            resources.ApplyResources(this.overtimeToolStripMenuItem, "overtimeToolStripMenuItem");
            this.overtimeToolStripMenuItem.Name = "overtimeToolStripMenuItem";
            this.overtimeToolStripMenuItem.Click += new System.EventHandler(this.overtimeToolStripMenuItem_Click);
            // 
            // deputiesToolStripMenuItem
            // 
            resources.ApplyResources(this.deputiesToolStripMenuItem, "deputiesToolStripMenuItem");
            this.deputiesToolStripMenuItem.Name = "deputiesToolStripMenuItem";
            this.deputiesToolStripMenuItem.Click += new System.EventHandler(this.deputiesToolStripMenuItem_Click);
            // 
            // sendMessageToolStripMenuItem
            // 
            resources.ApplyResources(this.sendMessageToolStripMenuItem, "sendMessageToolStripMenuItem");
            this.sendMessageToolStripMenuItem.Name = "sendMessageToolStripMenuItem";
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            resources.ApplyResources(this.toolStripSeparator4, "toolStripSeparator4");
            // 
            // printYearCalendarToolStripMenuItem
            // 
            resources.ApplyResources(this.printYearCalendarToolStripMenuItem, "printYearCalendarToolStripMenuItem");
            this.printYearCalendarToolStripMenuItem.Name = "printYearCalendarToolStripMenuItem";
            this.printYearCalendarToolStripMenuItem.Click += new System.EventHandler(this.printYearCalendarToolStripMenuItem_Click);
            // 
            // printApplicationFormToolStripMenuItem
            // 
            resources.ApplyResources(this.printApplicationFormToolStripMenuItem, "printApplicationFormToolStripMenuItem");
            this.printApplicationFormToolStripMenuItem.Name = "printApplicationFormToolStripMenuItem";
            this.printApplicationFormToolStripMenuItem.Click += new System.EventHandler(this.printApplicationFormToolStripMenuItem_Click);
            // 
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            resources.ApplyResources(this.toolStripSeparator5, "toolStripSeparator5");
            // 
            // userPropertiesToolStripMenuItem
            // 
            resources.ApplyResources(this.userPropertiesToolStripMenuItem, "userPropertiesToolStripMenuItem");
            this.userPropertiesToolStripMenuItem.Name = "userPropertiesToolStripMenuItem";
            this.userPropertiesToolStripMenuItem.Click += new System.EventHandler(this.userPropertiesToolStripMenuItem_Click);
            // 
            // cmsOrgUnitHeader
            // 
            this.cmsOrgUnitHeader.BackColor = System.Drawing.Color.Beige;
            this.cmsOrgUnitHeader.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.editUnitToolStripMenuItem,
            this.deleteUnitToolStripMenuItem,
            this.tsepOrgMenu,
            this.addEmployeeToolStripMenuItem,
            this.deleteEmployeeToolStripMenuItem,
            this.toolStripSeparator6,
            this.addDatebarToOrgUnitToolStripMenuItem,
            this.tsepProperties,
            this.unitPropertiesToolStripMenuItem});
            this.cmsOrgUnitHeader.Name = "ctxEditOrgUnit";
            resources.ApplyResources(this.cmsOrgUnitHeader, "cmsOrgUnitHeader");
            // 
            // editUnitToolStripMenuItem
            // 
            resources.ApplyResources(this.editUnitToolStripMenuItem, "editUnitToolStripMenuItem");
            this.editUnitToolStripMenuItem.Name = "editUnitToolStripMenuItem";
            // 
            // deleteUnitToolStripMenuItem
            // 
            resources.ApplyResources(this.deleteUnitToolStripMenuItem, "deleteUnitToolStripMenuItem");
            this.deleteUnitToolStripMenuItem.Name = "deleteUnitToolStripMenuItem";
            // 
            // tsepOrgMenu
            // 
            this.tsepOrgMenu.Name = "tsepOrgMenu";
            resources.ApplyResources(this.tsepOrgMenu, "tsepOrgMenu");
            // 
            // addEmployeeToolStripMenuItem
            // 
            resources.ApplyResources(this.addEmployeeToolStripMenuItem, "addEmployeeToolStripMenuItem");
            this.addEmployeeToolStripMenuItem.Name = "addEmployeeToolStripMenuItem";
            this.addEmployeeToolStripMenuItem.Click += new System.EventHandler(this.addEmployeeToolStripMenuItem_Click);
            // 
            // deleteEmployeeToolStripMenuItem
            // 
            resources.ApplyResources(this.deleteEmployeeToolStripMenuItem, "deleteEmployeeToolStripMenuItem");
            this.deleteEmployeeToolStripMenuItem.Name = "deleteEmployeeToolStripMenuItem";
            this.deleteEmployeeToolStripMenuItem.Click += new System.EventHandler(this.deleteEmployeeToolStripMenuItem_Click);
            // 
            // toolStripSeparator6
            // 
            this.toolStripSeparator6.Name = "toolStripSeparator6";
            resources.ApplyResources(this.toolStripSeparator6, "toolStripSeparator6");
            // 
            // addDatebarToOrgUnitToolStripMenuItem
            // 
            resources.ApplyResources(this.addDatebarToOrgUnitToolStripMenuItem, "addDatebarToOrgUnitToolStripMenuItem");
            this.addDatebarToOrgUnitToolStripMenuItem.Name = "addDatebarToOrgUnitToolStripMenuItem";
            this.addDatebarToOrgUnitToolStripMenuItem.Click += new System.EventHandler(this.addDatebarToOrgUnitToolStripMenuItem_Click);
            // 
            // tsepProperties
            // 
            this.tsepProperties.Name = "tsepProperties";
            resources.ApplyResources(this.tsepProperties, "tsepProperties");
            // 
            // unitPropertiesToolStripMenuItem
            // 
            resources.ApplyResources(this.unitPropertiesToolStripMenuItem, "unitPropertiesToolStripMenuItem");
            this.unitPropertiesToolStripMenuItem.Name = "unitPropertiesToolStripMenuItem";
            this.unitPropertiesToolStripMenuItem.Click += new System.EventHandler(this.unitPropertiesToolStripMenuItem_Click);
            // 
            // cmsDateBars
            // 
            this.cmsDateBars.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.addDatebarEntryToolStripMenuItem,
            this.editDatebarEntryToolStripMenuItem,
            this.deleteDatebarEntryToolStripMenuItem,
            this.tssDateBars,
            this.addDatebarToolStripMenuItem,
            this.editDatebarToolStripMenuItem,
            this.hideDatebarToolStripMenuItem});
            this.cmsDateBars.Name = "cmsDateBarHeader";
            resources.ApplyResources(this.cmsDateBars, "cmsDateBars");
            // 
            // addDatebarEntryToolStripMenuItem
            // 
            resources.ApplyResources(this.addDatebarEntryToolStripMenuItem, "addDatebarEntryToolStripMenuItem");
            this.addDatebarEntryToolStripMenuItem.Name = "addDatebarEntryToolStripMenuItem";
            this.addDatebarEntryToolStripMenuItem.Click += new System.EventHandler(this.addDatebarEntryToolStripMenuItem_Click);
            // 
            // editDatebarEntryToolStripMenuItem
            // 
            resources.ApplyResources(this.editDatebarEntryToolStripMenuItem, "editDatebarEntryToolStripMenuItem");
            this.editDatebarEntryToolStripMenuItem.Name = "editDatebarEntryToolStripMenuItem";
            this.editDatebarEntryToolStripMenuItem.Click += new System.EventHandler(this.editDatebarEntryToolStripMenuItem_Click);
            // 
            // deleteDatebarEntryToolStripMenuItem
            // 
            resources.ApplyResources(this.deleteDatebarEntryToolStripMenuItem, "deleteDatebarEntryToolStripMenuItem");
            this.deleteDatebarEntryToolStripMenuItem.Name = "deleteDatebarEntryToolStripMenuItem";
            this.deleteDatebarEntryToolStripMenuItem.Click += new System.EventHandler(this.deleteDatebarEntryToolStripMenuItem_Click);
            // 
            // tssDateBars
            // 
            this.tssDateBars.Name = "tssDateBars";
            resources.ApplyResources(this.tssDateBars, "tssDateBars");
            // 
            // addDatebarToolStripMenuItem
            // 
            resources.ApplyResources(this.addDatebarToolStripMenuItem, "addDatebarToolStripMenuItem");
            this.addDatebarToolStripMenuItem.Name = "addDatebarToolStripMenuItem";
            this.addDatebarToolStripMenuItem.Click += new System.EventHandler(this.addDatebarToolStripMenuItem_Click);
            // 
            // editDatebarToolStripMenuItem
            // 
            resources.ApplyResources(this.editDatebarToolStripMenuItem, "editDatebarToolStripMenuItem");
            this.editDatebarToolStripMenuItem.Name = "editDatebarToolStripMenuItem";
            this.editDatebarToolStripMenuItem.Click += new System.EventHandler(this.editDatebarToolStripMenuItem_Click);
            // 
            // hideDatebarToolStripMenuItem
            // 
            resources.ApplyResources(this.hideDatebarToolStripMenuItem, "hideDatebarToolStripMenuItem");
            this.hideDatebarToolStripMenuItem.Name = "hideDatebarToolStripMenuItem";
            this.hideDatebarToolStripMenuItem.Click += new System.EventHandler(this.hideDatebarToolStripMenuItem_Click);
            // 
            // dgTimeLine
            // 
            this.dgTimeLine.AllowUserToAddRows = false;
            this.dgTimeLine.AllowUserToDeleteRows = false;
            this.dgTimeLine.AllowUserToResizeColumns = false;
            this.dgTimeLine.AllowUserToResizeRows = false;
            this.dgTimeLine.BackgroundColor = System.Drawing.Color.FromArgb(((int)(((byte)(228)))), ((int)(((byte)(236)))), ((int)(((byte)(247)))));
            this.dgTimeLine.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgTimeLine.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgTimeLine.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.dgTimeLine.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.TestColumn01,
            this.TestColumn02});
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(222)))), ((int)(((byte)(222)))), ((int)(((byte)(149)))));
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgTimeLine.DefaultCellStyle = dataGridViewCellStyle2;
            resources.ApplyResources(this.dgTimeLine, "dgTimeLine");
            this.dgTimeLine.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.dgTimeLine.EnableHeadersVisualStyles = false;
            this.dgTimeLine.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(170)))), ((int)(((byte)(170)))), ((int)(((byte)(170)))));
            this.dgTimeLine.Name = "dgTimeLine";
            this.dgTimeLine.PreventScroll = false;
            this.dgTimeLine.ReadOnly = true;
            this.dgTimeLine.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.NullValue = null;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgTimeLine.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(222)))), ((int)(((byte)(222)))), ((int)(((byte)(149)))));
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black;
            this.dgTimeLine.RowsDefaultCellStyle = dataGridViewCellStyle4;
            this.dgTimeLine.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect;
            this.dgTimeLine.ShowCellErrors = false;
            this.dgTimeLine.ShowEditingIcon = false;
            this.dgTimeLine.ShowRowErrors = false;
            this.dgTimeLine.VirtualMode = true;
            this.dgTimeLine.RowHeadersWidthChanged += new System.EventHandler(this.dgTimeLine_RowHeadersWidthChanged);
            this.dgTimeLine.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgTimeLine_CellClick);
            this.dgTimeLine.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgTimeLine_CellDoubleClick);
            this.dgTimeLine.CellMouseDown += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgTimeLine_CellMouseDown);
            this.dgTimeLine.CellMouseMove += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgTimeLine_CellMouseMove);
            this.dgTimeLine.CellMouseUp += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgTimeLine_CellMouseUp);
            this.dgTimeLine.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.dgTimeLine_CellPainting);
            this.dgTimeLine.CurrentCellChanged += new System.EventHandler(this.dgTimeLine_CurrentCellChanged);
            this.dgTimeLine.Scroll += new System.Windows.Forms.ScrollEventHandler(this.dgTimeLine_Scroll);
            this.dgTimeLine.SelectionChanged += new System.EventHandler(this.dgTimeLine_SelectionChanged);
            this.dgTimeLine.SizeChanged += new System.EventHandler(this.dgTimeLine_SizeChanged);
            this.dgTimeLine.Paint += new System.Windows.Forms.PaintEventHandler(this.dgTimeLine_Paint);
            this.dgTimeLine.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dgTimeLine_KeyDown);
            this.dgTimeLine.KeyUp += new System.Windows.Forms.KeyEventHandler(this.dgTimeLine_KeyUp);
            // 
            // TestColumn01
            // 
            resources.ApplyResources(this.TestColumn01, "TestColumn01");
            this.TestColumn01.Name = "TestColumn01";
            this.TestColumn01.ReadOnly = true;
            this.TestColumn01.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            // 
            // TestColumn02
            // 
            resources.ApplyResources(this.TestColumn02, "TestColumn02");
            this.TestColumn02.Name = "TestColumn02";
            this.TestColumn02.ReadOnly = true;
            this.TestColumn02.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            // 
            // TimeLine
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splcTimeLineHeader);
            this.Controls.Add(this.dgTimeLine);
            this.Name = "TimeLine";
            this.SizeChanged += new System.EventHandler(this.TimeLine_SizeChanged);
            this.splcTimeLineHeader.Panel1.ResumeLayout(false);
            this.splcTimeLineHeader.Panel1.PerformLayout();
            this.splcTimeLineHeader.Panel2.ResumeLayout(false);
            this.splcTimeLineHeader.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splcTimeLineHeader)).EndInit();
            this.splcTimeLineHeader.ResumeLayout(false);
            this.tlpButtons.ResumeLayout(false);
            this.panelJumpToDate.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dtJumpToPicker)).EndInit();
            this.cmsTimeLine.ResumeLayout(false);
            this.cmsTimeLineHdr.ResumeLayout(false);
            this.cmsUserHeader.ResumeLayout(false);
            this.cmsOrgUnitHeader.ResumeLayout(false);
            this.cmsDateBars.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgTimeLine)).EndInit();
            this.ResumeLayout(false);

        }

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.SplitContainer splcTimeLineHeader;
        private System.Windows.Forms.TableLayoutPanel tlpButtons;
        private DevComponents.DotNetBar.ButtonX btnFirst;
        private DevComponents.DotNetBar.ButtonX btnBack;
        private DevComponents.DotNetBar.ButtonX btnLast;
        private DevComponents.DotNetBar.ButtonX btnForward;
        private DevComponents.DotNetBar.LabelX lblMonth;
        private System.Windows.Forms.Panel panelJumpToDate;
        private DevComponents.Editors.DateTimeAdv.DateTimeInput dtJumpToPicker;
        private DevComponents.DotNetBar.ButtonX btnToday;
        private System.Windows.Forms.Panel pnlTimeLineHeader;
        private System.Windows.Forms.ContextMenuStrip cmsTimeLine;
        private System.Windows.Forms.ToolStripMenuItem newEntryToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator7;
        private System.Windows.Forms.ToolStripMenuItem sendRequestToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tspSendApplication;
        private System.Windows.Forms.ToolStripMenuItem approveToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem dismissToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem cancelToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem cancelSeriesToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem changeToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private System.Windows.Forms.ToolStripMenuItem propertiesToolStripMenuItem;
        private System.Windows.Forms.ContextMenuStrip cmsTimeLineHdr;
        private System.Windows.Forms.ToolStripMenuItem groupEntryToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tsSepGroupEntry;
        private System.Windows.Forms.ToolStripMenuItem todayToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tsSepToday;
        private System.Windows.Forms.ToolStripMenuItem datelistsToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tsSepDatelists;
        private System.Windows.Forms.ToolStripMenuItem dayViewToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem weekViewToolStripMenuItem;
        private System.Windows.Forms.ContextMenuStrip cmsUserHeader;
        private System.Windows.Forms.ToolStripMenuItem newUserEntryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem entriesToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem overtimeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem deputiesToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem sendMessageToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
        private System.Windows.Forms.ToolStripMenuItem printYearCalendarToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem printApplicationFormToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
        private System.Windows.Forms.ToolStripMenuItem userPropertiesToolStripMenuItem;
        private System.Windows.Forms.ContextMenuStrip cmsOrgUnitHeader;
        private System.Windows.Forms.ToolStripMenuItem editUnitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem deleteUnitToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tsepOrgMenu;
        private System.Windows.Forms.ToolStripMenuItem addEmployeeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem deleteEmployeeToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator6;
        private System.Windows.Forms.ToolStripMenuItem addDatebarToOrgUnitToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tsepProperties;
        private System.Windows.Forms.ToolStripMenuItem unitPropertiesToolStripMenuItem;
        private System.Windows.Forms.ContextMenuStrip cmsDateBars;
        private System.Windows.Forms.ToolStripMenuItem addDatebarEntryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem editDatebarEntryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem deleteDatebarEntryToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator tssDateBars;
        private System.Windows.Forms.ToolStripMenuItem addDatebarToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem editDatebarToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem hideDatebarToolStripMenuItem;
        private RestrictedDataGridView dgTimeLine;
        private System.Windows.Forms.DataGridViewTextBoxColumn TestColumn01;
        private System.Windows.Forms.DataGridViewTextBoxColumn TestColumn02;
    }
}
