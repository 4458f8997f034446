<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelSerialEntries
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelSerialEntries))
		Me.tlpSerials = New System.Windows.Forms.TableLayoutPanel()
		Me.grpSerialPattern = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpSerialPattern = New System.Windows.Forms.TableLayoutPanel()
		Me.pnlSerialPatternContainer = New System.Windows.Forms.Panel()
		Me.tlpEveryDay = New System.Windows.Forms.TableLayoutPanel()
		Me.rbtnEvery = New System.Windows.Forms.RadioButton()
		Me.rbtnEveryWorkDay = New System.Windows.Forms.RadioButton()
		Me.lblEveryDays = New DevComponents.DotNetBar.LabelX()
		Me.numEveryDay = New System.Windows.Forms.NumericUpDown()
		Me.tlpWeekly = New System.Windows.Forms.TableLayoutPanel()
		Me.lblEvery = New DevComponents.DotNetBar.LabelX()
		Me.chkMonday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkFriday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.lblWeekOn = New DevComponents.DotNetBar.LabelX()
		Me.chkTuesday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkSaturday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkThursday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkSunday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkWednesday = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.numEveryXWeek = New System.Windows.Forms.NumericUpDown()
		Me.tlpMonthly = New System.Windows.Forms.TableLayoutPanel()
		Me.rbtnOnMonthlyByDayOfMonth = New System.Windows.Forms.RadioButton()
		Me.rbtnOnMonthlyByWeekdayInMonth = New System.Windows.Forms.RadioButton()
		Me.cboMonthDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.cboWeekDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.lblEndMonth = New DevComponents.DotNetBar.LabelX()
		Me.lblEveryMonth = New DevComponents.DotNetBar.LabelX()
		Me.lblMonth = New DevComponents.DotNetBar.LabelX()
		Me.numMonthDay = New System.Windows.Forms.NumericUpDown()
		Me.lblDayEvery = New DevComponents.DotNetBar.LabelX()
		Me.numMonthX = New System.Windows.Forms.NumericUpDown()
		Me.numMonthXByWeekDay = New System.Windows.Forms.NumericUpDown()
		Me.tlpSelection = New System.Windows.Forms.TableLayoutPanel()
		Me.rbtnNoSelection = New System.Windows.Forms.RadioButton()
		Me.rbtnEveryDay = New System.Windows.Forms.RadioButton()
		Me.rbtnWeekly = New System.Windows.Forms.RadioButton()
		Me.rbtnMonthly = New System.Windows.Forms.RadioButton()
		Me.grpDurationOfSeries = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpDuration = New System.Windows.Forms.TableLayoutPanel()
		Me.lblStart = New DevComponents.DotNetBar.LabelX()
		Me.dtiStartDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
		Me.rbtnEndsAfter = New System.Windows.Forms.RadioButton()
		Me.dtiEndsOn = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
		Me.rbtnEndsOn = New System.Windows.Forms.RadioButton()
		Me.flpEndsAfter = New System.Windows.Forms.FlowLayoutPanel()
		Me.numEndsAfter = New System.Windows.Forms.NumericUpDown()
		Me.lblEntries = New DevComponents.DotNetBar.LabelX()
		Me.lblTimeOfDay = New DevComponents.DotNetBar.LabelX()
		Me.cboTimeOfDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.cbiAllDay = New DevComponents.Editors.ComboItem()
		Me.cbiAM = New DevComponents.Editors.ComboItem()
		Me.cbiPM = New DevComponents.Editors.ComboItem()
		Me.lblDurationInDays = New DevComponents.DotNetBar.LabelX()
		Me.numDurationInDays = New System.Windows.Forms.NumericUpDown()
		Me.grpOptions = New DevComponents.DotNetBar.Controls.GroupPanel()
		Me.tlpOptions = New System.Windows.Forms.TableLayoutPanel()
		Me.chkSkipCollisions = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkNoNotifMail = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkIgnoreDeputyEntries = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkIgnoreRules = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
		Me.btnSerialPreview = New DevComponents.DotNetBar.ButtonX()
		Me.btnOk = New DevComponents.DotNetBar.ButtonX()
		Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
		Me.tlpSerials.SuspendLayout()
		Me.grpSerialPattern.SuspendLayout()
		Me.tlpSerialPattern.SuspendLayout()
		Me.pnlSerialPatternContainer.SuspendLayout()
		Me.tlpEveryDay.SuspendLayout()
		CType(Me.numEveryDay, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpWeekly.SuspendLayout()
		CType(Me.numEveryXWeek, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpMonthly.SuspendLayout()
		CType(Me.numMonthDay, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.numMonthX, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.numMonthXByWeekDay, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlpSelection.SuspendLayout()
		Me.grpDurationOfSeries.SuspendLayout()
		Me.tlpDuration.SuspendLayout()
		CType(Me.dtiStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dtiEndsOn, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.flpEndsAfter.SuspendLayout()
		CType(Me.numEndsAfter, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.numDurationInDays, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpOptions.SuspendLayout()
		Me.tlpOptions.SuspendLayout()
		Me.flpButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'tlpSerials
		'
		Me.tlpSerials.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpSerials, "tlpSerials")
		Me.tlpSerials.Controls.Add(Me.grpSerialPattern, 0, 0)
		Me.tlpSerials.Controls.Add(Me.grpDurationOfSeries, 0, 1)
		Me.tlpSerials.Controls.Add(Me.grpOptions, 0, 2)
		Me.tlpSerials.Controls.Add(Me.flpButtons, 1, 3)
		Me.tlpSerials.Name = "tlpSerials"
		'
		'grpSerialPattern
		'
		Me.grpSerialPattern.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpSerialPattern.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.tlpSerials.SetColumnSpan(Me.grpSerialPattern, 2)
		Me.grpSerialPattern.Controls.Add(Me.tlpSerialPattern)
		resources.ApplyResources(Me.grpSerialPattern, "grpSerialPattern")
		Me.grpSerialPattern.Name = "grpSerialPattern"
		'
		'
		'
		Me.grpSerialPattern.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpSerialPattern.Style.BackColorGradientAngle = 90
		Me.grpSerialPattern.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpSerialPattern.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpSerialPattern.Style.BorderBottomWidth = 1
		Me.grpSerialPattern.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpSerialPattern.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpSerialPattern.Style.BorderLeftWidth = 1
		Me.grpSerialPattern.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpSerialPattern.Style.BorderRightWidth = 1
		Me.grpSerialPattern.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpSerialPattern.Style.BorderTopWidth = 1
		Me.grpSerialPattern.Style.CornerDiameter = 4
		Me.grpSerialPattern.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpSerialPattern.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpSerialPattern.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpSerialPattern.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpSerialPattern.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'tlpSerialPattern
		'
		Me.tlpSerialPattern.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpSerialPattern, "tlpSerialPattern")
		Me.tlpSerialPattern.Controls.Add(Me.pnlSerialPatternContainer, 1, 0)
		Me.tlpSerialPattern.Controls.Add(Me.tlpSelection, 0, 0)
		Me.tlpSerialPattern.Name = "tlpSerialPattern"
		'
		'pnlSerialPatternContainer
		'
		Me.pnlSerialPatternContainer.Controls.Add(Me.tlpEveryDay)
		Me.pnlSerialPatternContainer.Controls.Add(Me.tlpWeekly)
		Me.pnlSerialPatternContainer.Controls.Add(Me.tlpMonthly)
		resources.ApplyResources(Me.pnlSerialPatternContainer, "pnlSerialPatternContainer")
		Me.pnlSerialPatternContainer.Name = "pnlSerialPatternContainer"
		'
		'tlpEveryDay
		'
		resources.ApplyResources(Me.tlpEveryDay, "tlpEveryDay")
		Me.tlpEveryDay.Controls.Add(Me.rbtnEvery, 0, 0)
		Me.tlpEveryDay.Controls.Add(Me.rbtnEveryWorkDay, 0, 1)
		Me.tlpEveryDay.Controls.Add(Me.lblEveryDays, 2, 0)
		Me.tlpEveryDay.Controls.Add(Me.numEveryDay, 1, 0)
		Me.tlpEveryDay.Name = "tlpEveryDay"
		'
		'rbtnEvery
		'
		resources.ApplyResources(Me.rbtnEvery, "rbtnEvery")
		Me.rbtnEvery.Name = "rbtnEvery"
		Me.rbtnEvery.TabStop = True
		Me.rbtnEvery.UseVisualStyleBackColor = True
		'
		'rbtnEveryWorkDay
		'
		resources.ApplyResources(Me.rbtnEveryWorkDay, "rbtnEveryWorkDay")
		Me.tlpEveryDay.SetColumnSpan(Me.rbtnEveryWorkDay, 2)
		Me.rbtnEveryWorkDay.Name = "rbtnEveryWorkDay"
		Me.rbtnEveryWorkDay.TabStop = True
		Me.rbtnEveryWorkDay.UseVisualStyleBackColor = True
		'
		'lblEveryDays
		'
		resources.ApplyResources(Me.lblEveryDays, "lblEveryDays")
		'
		'
		'
		Me.lblEveryDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblEveryDays.Name = "lblEveryDays"
		'
		'numEveryDay
		'
		resources.ApplyResources(Me.numEveryDay, "numEveryDay")
		Me.numEveryDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numEveryDay.Name = "numEveryDay"
		Me.numEveryDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'tlpWeekly
		'
		resources.ApplyResources(Me.tlpWeekly, "tlpWeekly")
		Me.tlpWeekly.Controls.Add(Me.lblEvery, 0, 0)
		Me.tlpWeekly.Controls.Add(Me.chkMonday, 0, 1)
		Me.tlpWeekly.Controls.Add(Me.chkFriday, 0, 2)
		Me.tlpWeekly.Controls.Add(Me.lblWeekOn, 2, 0)
		Me.tlpWeekly.Controls.Add(Me.chkTuesday, 1, 1)
		Me.tlpWeekly.Controls.Add(Me.chkSaturday, 1, 2)
		Me.tlpWeekly.Controls.Add(Me.chkThursday, 4, 1)
		Me.tlpWeekly.Controls.Add(Me.chkSunday, 3, 2)
		Me.tlpWeekly.Controls.Add(Me.chkWednesday, 3, 1)
		Me.tlpWeekly.Controls.Add(Me.numEveryXWeek, 1, 0)
		Me.tlpWeekly.Name = "tlpWeekly"
		'
		'lblEvery
		'
		'
		'
		'
		Me.lblEvery.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.lblEvery, "lblEvery")
		Me.lblEvery.Name = "lblEvery"
		'
		'chkMonday
		'
		resources.ApplyResources(Me.chkMonday, "chkMonday")
		'
		'
		'
		Me.chkMonday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkMonday.Name = "chkMonday"
		Me.chkMonday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkFriday
		'
		resources.ApplyResources(Me.chkFriday, "chkFriday")
		'
		'
		'
		Me.chkFriday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkFriday.Name = "chkFriday"
		Me.chkFriday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblWeekOn
		'
		resources.ApplyResources(Me.lblWeekOn, "lblWeekOn")
		'
		'
		'
		Me.lblWeekOn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblWeekOn.Name = "lblWeekOn"
		'
		'chkTuesday
		'
		resources.ApplyResources(Me.chkTuesday, "chkTuesday")
		'
		'
		'
		Me.chkTuesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.tlpWeekly.SetColumnSpan(Me.chkTuesday, 2)
		Me.chkTuesday.Name = "chkTuesday"
		Me.chkTuesday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkSaturday
		'
		resources.ApplyResources(Me.chkSaturday, "chkSaturday")
		'
		'
		'
		Me.chkSaturday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.tlpWeekly.SetColumnSpan(Me.chkSaturday, 2)
		Me.chkSaturday.Name = "chkSaturday"
		Me.chkSaturday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkThursday
		'
		resources.ApplyResources(Me.chkThursday, "chkThursday")
		'
		'
		'
		Me.chkThursday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkThursday.Name = "chkThursday"
		Me.chkThursday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkSunday
		'
		resources.ApplyResources(Me.chkSunday, "chkSunday")
		'
		'
		'
		Me.chkSunday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkSunday.Name = "chkSunday"
		Me.chkSunday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkWednesday
		'
		resources.ApplyResources(Me.chkWednesday, "chkWednesday")
		'
		'
		'
		Me.chkWednesday.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkWednesday.Name = "chkWednesday"
		Me.chkWednesday.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'numEveryXWeek
		'
		resources.ApplyResources(Me.numEveryXWeek, "numEveryXWeek")
		Me.numEveryXWeek.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numEveryXWeek.Name = "numEveryXWeek"
		Me.numEveryXWeek.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'tlpMonthly
		'
		resources.ApplyResources(Me.tlpMonthly, "tlpMonthly")
		Me.tlpMonthly.Controls.Add(Me.rbtnOnMonthlyByDayOfMonth, 0, 0)
		Me.tlpMonthly.Controls.Add(Me.rbtnOnMonthlyByWeekdayInMonth, 0, 1)
		Me.tlpMonthly.Controls.Add(Me.cboMonthDay, 1, 1)
		Me.tlpMonthly.Controls.Add(Me.cboWeekDay, 2, 1)
		Me.tlpMonthly.Controls.Add(Me.lblEndMonth, 5, 1)
		Me.tlpMonthly.Controls.Add(Me.lblEveryMonth, 3, 1)
		Me.tlpMonthly.Controls.Add(Me.lblMonth, 4, 0)
		Me.tlpMonthly.Controls.Add(Me.numMonthDay, 1, 0)
		Me.tlpMonthly.Controls.Add(Me.lblDayEvery, 2, 0)
		Me.tlpMonthly.Controls.Add(Me.numMonthX, 3, 0)
		Me.tlpMonthly.Controls.Add(Me.numMonthXByWeekDay, 4, 1)
		Me.tlpMonthly.Name = "tlpMonthly"
		'
		'rbtnOnMonthlyByDayOfMonth
		'
		resources.ApplyResources(Me.rbtnOnMonthlyByDayOfMonth, "rbtnOnMonthlyByDayOfMonth")
		Me.rbtnOnMonthlyByDayOfMonth.Name = "rbtnOnMonthlyByDayOfMonth"
		Me.rbtnOnMonthlyByDayOfMonth.TabStop = True
		Me.rbtnOnMonthlyByDayOfMonth.UseVisualStyleBackColor = True
		'
		'rbtnOnMonthlyByWeekdayInMonth
		'
		resources.ApplyResources(Me.rbtnOnMonthlyByWeekdayInMonth, "rbtnOnMonthlyByWeekdayInMonth")
		Me.rbtnOnMonthlyByWeekdayInMonth.Name = "rbtnOnMonthlyByWeekdayInMonth"
		Me.rbtnOnMonthlyByWeekdayInMonth.TabStop = True
		Me.rbtnOnMonthlyByWeekdayInMonth.UseVisualStyleBackColor = True
		'
		'cboMonthDay
		'
		resources.ApplyResources(Me.cboMonthDay, "cboMonthDay")
		Me.cboMonthDay.DisplayMember = "Text"
		Me.cboMonthDay.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboMonthDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMonthDay.FormattingEnabled = True
		Me.cboMonthDay.Name = "cboMonthDay"
		Me.cboMonthDay.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'cboWeekDay
		'
		resources.ApplyResources(Me.cboWeekDay, "cboWeekDay")
		Me.cboWeekDay.DisplayMember = "Text"
		Me.cboWeekDay.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboWeekDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWeekDay.FormattingEnabled = True
		Me.cboWeekDay.Name = "cboWeekDay"
		Me.cboWeekDay.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblEndMonth
		'
		'
		'
		'
		Me.lblEndMonth.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.lblEndMonth, "lblEndMonth")
		Me.lblEndMonth.Name = "lblEndMonth"
		'
		'lblEveryMonth
		'
		resources.ApplyResources(Me.lblEveryMonth, "lblEveryMonth")
		'
		'
		'
		Me.lblEveryMonth.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblEveryMonth.Name = "lblEveryMonth"
		'
		'lblMonth
		'
		resources.ApplyResources(Me.lblMonth, "lblMonth")
		'
		'
		'
		Me.lblMonth.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblMonth.Name = "lblMonth"
		'
		'numMonthDay
		'
		resources.ApplyResources(Me.numMonthDay, "numMonthDay")
		Me.numMonthDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numMonthDay.Name = "numMonthDay"
		Me.numMonthDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblDayEvery
		'
		resources.ApplyResources(Me.lblDayEvery, "lblDayEvery")
		'
		'
		'
		Me.lblDayEvery.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblDayEvery.Name = "lblDayEvery"
		'
		'numMonthX
		'
		resources.ApplyResources(Me.numMonthX, "numMonthX")
		Me.numMonthX.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numMonthX.Name = "numMonthX"
		Me.numMonthX.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'numMonthXByWeekDay
		'
		resources.ApplyResources(Me.numMonthXByWeekDay, "numMonthXByWeekDay")
		Me.numMonthXByWeekDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numMonthXByWeekDay.Name = "numMonthXByWeekDay"
		Me.numMonthXByWeekDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'tlpSelection
		'
		resources.ApplyResources(Me.tlpSelection, "tlpSelection")
		Me.tlpSelection.Controls.Add(Me.rbtnNoSelection, 0, 0)
		Me.tlpSelection.Controls.Add(Me.rbtnEveryDay, 0, 1)
		Me.tlpSelection.Controls.Add(Me.rbtnWeekly, 0, 2)
		Me.tlpSelection.Controls.Add(Me.rbtnMonthly, 0, 3)
		Me.tlpSelection.Name = "tlpSelection"
		'
		'rbtnNoSelection
		'
		resources.ApplyResources(Me.rbtnNoSelection, "rbtnNoSelection")
		Me.rbtnNoSelection.Name = "rbtnNoSelection"
		Me.rbtnNoSelection.TabStop = True
		Me.rbtnNoSelection.UseVisualStyleBackColor = True
		'
		'rbtnEveryDay
		'
		resources.ApplyResources(Me.rbtnEveryDay, "rbtnEveryDay")
		Me.rbtnEveryDay.Name = "rbtnEveryDay"
		Me.rbtnEveryDay.TabStop = True
		Me.rbtnEveryDay.UseVisualStyleBackColor = True
		'
		'rbtnWeekly
		'
		resources.ApplyResources(Me.rbtnWeekly, "rbtnWeekly")
		Me.rbtnWeekly.Name = "rbtnWeekly"
		Me.rbtnWeekly.TabStop = True
		Me.rbtnWeekly.UseVisualStyleBackColor = True
		'
		'rbtnMonthly
		'
		resources.ApplyResources(Me.rbtnMonthly, "rbtnMonthly")
		Me.rbtnMonthly.Name = "rbtnMonthly"
		Me.rbtnMonthly.TabStop = True
		Me.rbtnMonthly.UseVisualStyleBackColor = True
		'
		'grpDurationOfSeries
		'
		Me.grpDurationOfSeries.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpDurationOfSeries.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.tlpSerials.SetColumnSpan(Me.grpDurationOfSeries, 2)
		Me.grpDurationOfSeries.Controls.Add(Me.tlpDuration)
		resources.ApplyResources(Me.grpDurationOfSeries, "grpDurationOfSeries")
		Me.grpDurationOfSeries.Name = "grpDurationOfSeries"
		'
		'
		'
		Me.grpDurationOfSeries.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpDurationOfSeries.Style.BackColorGradientAngle = 90
		Me.grpDurationOfSeries.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpDurationOfSeries.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDurationOfSeries.Style.BorderBottomWidth = 1
		Me.grpDurationOfSeries.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpDurationOfSeries.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDurationOfSeries.Style.BorderLeftWidth = 1
		Me.grpDurationOfSeries.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDurationOfSeries.Style.BorderRightWidth = 1
		Me.grpDurationOfSeries.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpDurationOfSeries.Style.BorderTopWidth = 1
		Me.grpDurationOfSeries.Style.CornerDiameter = 4
		Me.grpDurationOfSeries.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpDurationOfSeries.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpDurationOfSeries.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpDurationOfSeries.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpDurationOfSeries.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'tlpDuration
		'
		Me.tlpDuration.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpDuration, "tlpDuration")
		Me.tlpDuration.Controls.Add(Me.lblStart, 0, 0)
		Me.tlpDuration.Controls.Add(Me.dtiStartDate, 1, 0)
		Me.tlpDuration.Controls.Add(Me.rbtnEndsAfter, 2, 0)
		Me.tlpDuration.Controls.Add(Me.dtiEndsOn, 3, 1)
		Me.tlpDuration.Controls.Add(Me.rbtnEndsOn, 2, 1)
		Me.tlpDuration.Controls.Add(Me.flpEndsAfter, 3, 0)
		Me.tlpDuration.Controls.Add(Me.lblTimeOfDay, 0, 2)
		Me.tlpDuration.Controls.Add(Me.cboTimeOfDay, 1, 2)
		Me.tlpDuration.Controls.Add(Me.lblDurationInDays, 2, 2)
		Me.tlpDuration.Controls.Add(Me.numDurationInDays, 3, 2)
		Me.tlpDuration.Name = "tlpDuration"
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
		'dtiStartDate
		'
		Me.dtiStartDate.AllowEmptyState = False
		'
		'
		'
		Me.dtiStartDate.BackgroundStyle.Class = "DateTimeInputBackground"
		Me.dtiStartDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.dtiStartDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
		Me.dtiStartDate.ButtonDropDown.Visible = True
		Me.dtiStartDate.IsPopupCalendarOpen = False
		resources.ApplyResources(Me.dtiStartDate, "dtiStartDate")
		'
		'
		'
		Me.dtiStartDate.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiStartDate.MonthCalendar.AnnuallyMarkedDates"), Date())
		'
		'
		'
		Me.dtiStartDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiStartDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
		Me.dtiStartDate.MonthCalendar.ClearButtonVisible = True
		'
		'
		'
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground2
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
		Me.dtiStartDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiStartDate.MonthCalendar.DisplayMonth = New Date(2013, 8, 1, 0, 0, 0, 0)
		Me.dtiStartDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
		Me.dtiStartDate.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiStartDate.MonthCalendar.MarkedDates"), Date())
		Me.dtiStartDate.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiStartDate.MonthCalendar.MonthlyMarkedDates"), Date())
		'
		'
		'
		Me.dtiStartDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.dtiStartDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiStartDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.dtiStartDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiStartDate.MonthCalendar.TodayButtonVisible = True
		Me.dtiStartDate.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiStartDate.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
		Me.dtiStartDate.Name = "dtiStartDate"
		Me.dtiStartDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'rbtnEndsAfter
		'
		resources.ApplyResources(Me.rbtnEndsAfter, "rbtnEndsAfter")
		Me.rbtnEndsAfter.Name = "rbtnEndsAfter"
		Me.rbtnEndsAfter.TabStop = True
		Me.rbtnEndsAfter.UseVisualStyleBackColor = True
		'
		'dtiEndsOn
		'
		'
		'
		'
		Me.dtiEndsOn.BackgroundStyle.Class = "DateTimeInputBackground"
		Me.dtiEndsOn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.dtiEndsOn.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
		Me.dtiEndsOn.ButtonDropDown.Visible = True
		Me.dtiEndsOn.IsPopupCalendarOpen = False
		resources.ApplyResources(Me.dtiEndsOn, "dtiEndsOn")
		'
		'
		'
		Me.dtiEndsOn.MonthCalendar.AnnuallyMarkedDates = CType(resources.GetObject("dtiEndsOn.MonthCalendar.AnnuallyMarkedDates"), Date())
		'
		'
		'
		Me.dtiEndsOn.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiEndsOn.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
		Me.dtiEndsOn.MonthCalendar.ClearButtonVisible = True
		'
		'
		'
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground2
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
		Me.dtiEndsOn.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiEndsOn.MonthCalendar.DisplayMonth = New Date(2013, 8, 1, 0, 0, 0, 0)
		Me.dtiEndsOn.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
		Me.dtiEndsOn.MonthCalendar.MarkedDates = CType(resources.GetObject("dtiEndsOn.MonthCalendar.MarkedDates"), Date())
		Me.dtiEndsOn.MonthCalendar.MonthlyMarkedDates = CType(resources.GetObject("dtiEndsOn.MonthCalendar.MonthlyMarkedDates"), Date())
		'
		'
		'
		Me.dtiEndsOn.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.dtiEndsOn.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
		Me.dtiEndsOn.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.dtiEndsOn.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.dtiEndsOn.MonthCalendar.TodayButtonVisible = True
		Me.dtiEndsOn.MonthCalendar.WeeklyMarkedDays = CType(resources.GetObject("dtiEndsOn.MonthCalendar.WeeklyMarkedDays"), System.DayOfWeek())
		Me.dtiEndsOn.Name = "dtiEndsOn"
		Me.dtiEndsOn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'rbtnEndsOn
		'
		resources.ApplyResources(Me.rbtnEndsOn, "rbtnEndsOn")
		Me.rbtnEndsOn.Name = "rbtnEndsOn"
		Me.rbtnEndsOn.TabStop = True
		Me.rbtnEndsOn.UseVisualStyleBackColor = True
		'
		'flpEndsAfter
		'
		Me.flpEndsAfter.Controls.Add(Me.numEndsAfter)
		Me.flpEndsAfter.Controls.Add(Me.lblEntries)
		resources.ApplyResources(Me.flpEndsAfter, "flpEndsAfter")
		Me.flpEndsAfter.Name = "flpEndsAfter"
		'
		'numEndsAfter
		'
		resources.ApplyResources(Me.numEndsAfter, "numEndsAfter")
		Me.numEndsAfter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numEndsAfter.Name = "numEndsAfter"
		Me.numEndsAfter.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblEntries
		'
		resources.ApplyResources(Me.lblEntries, "lblEntries")
		'
		'
		'
		Me.lblEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblEntries.Name = "lblEntries"
		'
		'lblTimeOfDay
		'
		resources.ApplyResources(Me.lblTimeOfDay, "lblTimeOfDay")
		'
		'
		'
		Me.lblTimeOfDay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
		Me.cboTimeOfDay.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
		'lblDurationInDays
		'
		resources.ApplyResources(Me.lblDurationInDays, "lblDurationInDays")
		'
		'
		'
		Me.lblDurationInDays.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblDurationInDays.Name = "lblDurationInDays"
		'
		'numDurationInDays
		'
		resources.ApplyResources(Me.numDurationInDays, "numDurationInDays")
		Me.numDurationInDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numDurationInDays.Name = "numDurationInDays"
		Me.numDurationInDays.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'grpOptions
		'
		Me.grpOptions.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpOptions.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.tlpSerials.SetColumnSpan(Me.grpOptions, 2)
		Me.grpOptions.Controls.Add(Me.tlpOptions)
		resources.ApplyResources(Me.grpOptions, "grpOptions")
		Me.grpOptions.Name = "grpOptions"
		'
		'
		'
		Me.grpOptions.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpOptions.Style.BackColorGradientAngle = 90
		Me.grpOptions.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpOptions.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpOptions.Style.BorderBottomWidth = 1
		Me.grpOptions.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpOptions.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpOptions.Style.BorderLeftWidth = 1
		Me.grpOptions.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpOptions.Style.BorderRightWidth = 1
		Me.grpOptions.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpOptions.Style.BorderTopWidth = 1
		Me.grpOptions.Style.CornerDiameter = 4
		Me.grpOptions.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpOptions.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpOptions.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpOptions.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpOptions.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'tlpOptions
		'
		resources.ApplyResources(Me.tlpOptions, "tlpOptions")
		Me.tlpOptions.Controls.Add(Me.chkSkipCollisions, 0, 0)
		Me.tlpOptions.Controls.Add(Me.chkNoNotifMail, 0, 1)
		Me.tlpOptions.Controls.Add(Me.chkIgnoreDeputyEntries, 1, 0)
		Me.tlpOptions.Controls.Add(Me.chkIgnoreRules, 1, 1)
		Me.tlpOptions.Name = "tlpOptions"
		'
		'chkSkipCollisions
		'
		resources.ApplyResources(Me.chkSkipCollisions, "chkSkipCollisions")
		'
		'
		'
		Me.chkSkipCollisions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkSkipCollisions.FocusCuesEnabled = False
		Me.chkSkipCollisions.Name = "chkSkipCollisions"
		Me.chkSkipCollisions.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkNoNotifMail
		'
		resources.ApplyResources(Me.chkNoNotifMail, "chkNoNotifMail")
		'
		'
		'
		Me.chkNoNotifMail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkNoNotifMail.FocusCuesEnabled = False
		Me.chkNoNotifMail.Name = "chkNoNotifMail"
		Me.chkNoNotifMail.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkIgnoreDeputyEntries
		'
		resources.ApplyResources(Me.chkIgnoreDeputyEntries, "chkIgnoreDeputyEntries")
		'
		'
		'
		Me.chkIgnoreDeputyEntries.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkIgnoreDeputyEntries.FocusCuesEnabled = False
		Me.chkIgnoreDeputyEntries.Name = "chkIgnoreDeputyEntries"
		Me.chkIgnoreDeputyEntries.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkIgnoreRules
		'
		resources.ApplyResources(Me.chkIgnoreRules, "chkIgnoreRules")
		'
		'
		'
		Me.chkIgnoreRules.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkIgnoreRules.FocusCuesEnabled = False
		Me.chkIgnoreRules.Name = "chkIgnoreRules"
		Me.chkIgnoreRules.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'flpButtons
		'
		resources.ApplyResources(Me.flpButtons, "flpButtons")
		Me.flpButtons.Controls.Add(Me.btnSerialPreview)
		Me.flpButtons.Controls.Add(Me.btnOk)
		Me.flpButtons.Controls.Add(Me.btnCancel)
		Me.flpButtons.Name = "flpButtons"
		'
		'btnSerialPreview
		'
		Me.btnSerialPreview.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnSerialPreview.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		resources.ApplyResources(Me.btnSerialPreview, "btnSerialPreview")
		Me.btnSerialPreview.Name = "btnSerialPreview"
		Me.btnSerialPreview.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnOk
		'
		Me.btnOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnOk.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnOk, "btnOk")
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnCancel
		'
		Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnCancel, "btnCancel")
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'PanelSerialEntries
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Transparent
		Me.Controls.Add(Me.tlpSerials)
		Me.MinimumSize = New System.Drawing.Size(620, 372)
		Me.Name = "PanelSerialEntries"
		Me.tlpSerials.ResumeLayout(False)
		Me.tlpSerials.PerformLayout()
		Me.grpSerialPattern.ResumeLayout(False)
		Me.tlpSerialPattern.ResumeLayout(False)
		Me.pnlSerialPatternContainer.ResumeLayout(False)
		Me.tlpEveryDay.ResumeLayout(False)
		Me.tlpEveryDay.PerformLayout()
		CType(Me.numEveryDay, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpWeekly.ResumeLayout(False)
		CType(Me.numEveryXWeek, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpMonthly.ResumeLayout(False)
		Me.tlpMonthly.PerformLayout()
		CType(Me.numMonthDay, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.numMonthX, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.numMonthXByWeekDay, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlpSelection.ResumeLayout(False)
		Me.tlpSelection.PerformLayout()
		Me.grpDurationOfSeries.ResumeLayout(False)
		Me.tlpDuration.ResumeLayout(False)
		Me.tlpDuration.PerformLayout()
		CType(Me.dtiStartDate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dtiEndsOn, System.ComponentModel.ISupportInitialize).EndInit()
		Me.flpEndsAfter.ResumeLayout(False)
		CType(Me.numEndsAfter, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.numDurationInDays, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpOptions.ResumeLayout(False)
		Me.tlpOptions.ResumeLayout(False)
		Me.flpButtons.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents tlpSerials As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents grpSerialPattern As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents tlpSerialPattern As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents grpDurationOfSeries As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents grpOptions As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents tlpDuration As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents lblStart As DevComponents.DotNetBar.LabelX
	Friend WithEvents dtiStartDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
	Friend WithEvents rbtnEndsAfter As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnEndsOn As System.Windows.Forms.RadioButton
	Friend WithEvents lblDurationInDays As DevComponents.DotNetBar.LabelX
	Friend WithEvents dtiEndsOn As DevComponents.Editors.DateTimeAdv.DateTimeInput
	Friend WithEvents tlpOptions As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents chkSkipCollisions As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkNoNotifMail As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkIgnoreDeputyEntries As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkIgnoreRules As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents tlpMonthly As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents rbtnOnMonthlyByDayOfMonth As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnOnMonthlyByWeekdayInMonth As System.Windows.Forms.RadioButton
	Friend WithEvents lblDayEvery As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblMonth As DevComponents.DotNetBar.LabelX
	Friend WithEvents cboMonthDay As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents cboWeekDay As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents lblEveryMonth As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblEndMonth As DevComponents.DotNetBar.LabelX
	Friend WithEvents tlpWeekly As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents lblEvery As DevComponents.DotNetBar.LabelX
	Friend WithEvents chkMonday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkFriday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents lblWeekOn As DevComponents.DotNetBar.LabelX
	Friend WithEvents chkTuesday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkSaturday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkThursday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkSunday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents chkWednesday As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents tlpEveryDay As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents rbtnEvery As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnEveryWorkDay As System.Windows.Forms.RadioButton
	Friend WithEvents lblEveryDays As DevComponents.DotNetBar.LabelX
	Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents btnSerialPreview As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnOk As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
	Friend WithEvents tlpSelection As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents rbtnNoSelection As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnEveryDay As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnWeekly As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnMonthly As System.Windows.Forms.RadioButton
	Friend WithEvents flpEndsAfter As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents numEndsAfter As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblEntries As DevComponents.DotNetBar.LabelX
	Friend WithEvents numDurationInDays As System.Windows.Forms.NumericUpDown
	Friend WithEvents numEveryDay As System.Windows.Forms.NumericUpDown
	Friend WithEvents numMonthDay As System.Windows.Forms.NumericUpDown
	Friend WithEvents numMonthX As System.Windows.Forms.NumericUpDown
	Friend WithEvents numMonthXByWeekDay As System.Windows.Forms.NumericUpDown
	Friend WithEvents numEveryXWeek As System.Windows.Forms.NumericUpDown
	Friend WithEvents pnlSerialPatternContainer As System.Windows.Forms.Panel
	Friend WithEvents lblTimeOfDay As DevComponents.DotNetBar.LabelX
	Friend WithEvents cboTimeOfDay As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents cbiAllDay As DevComponents.Editors.ComboItem
	Friend WithEvents cbiAM As DevComponents.Editors.ComboItem
	Friend WithEvents cbiPM As DevComponents.Editors.ComboItem

End Class
