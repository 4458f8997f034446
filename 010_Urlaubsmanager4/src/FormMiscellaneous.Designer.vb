<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMiscellaneous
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMiscellaneous))
        Me.chkStartOfBusinessYear = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkCurrentMonth = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkJanuary = New DevComponents.DotNetBar.CheckBoxItem()
        Me.cpiWorkdays = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.cpiFreeDays = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.lblColorWorkdays = New DevComponents.DotNetBar.LabelItem()
        Me.lblFreeDays = New DevComponents.DotNetBar.LabelItem()
        Me.cpiLineColor = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.cpiSelectionLine = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.lblLineColor = New DevComponents.DotNetBar.LabelItem()
        Me.lblSelectionLine = New DevComponents.DotNetBar.LabelItem()
        Me.chkSortSurname = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkSortName = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkSortPersNr = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkSortPosition = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkSubstitutions = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkRejectedEntries = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkShowProjects = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkEntryEscapeDate = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkShowPersonalNumber = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkPersonalStrength = New DevComponents.DotNetBar.CheckBoxItem()
        Me.tmrLastSync = New System.Windows.Forms.Timer(Me.components)
        Me.chkShowDeactivatedUsers = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkShowCommentMarkers = New DevComponents.DotNetBar.CheckBoxItem()
        Me.cbiThStandard = New DevComponents.Editors.ComboItem()
        Me.cbiThLight = New DevComponents.Editors.ComboItem()
        Me.cbiThSilver = New DevComponents.Editors.ComboItem()
        Me.cbiThGreen = New DevComponents.Editors.ComboItem()
        Me.cbiThPink = New DevComponents.Editors.ComboItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.chkShowEntryText = New DevComponents.DotNetBar.CheckBoxItem()
        Me.DoubleBufferedTableLayoutPanel1 = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpLicensesButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnApply = New DevComponents.DotNetBar.ButtonX()
        Me.btnOk = New DevComponents.DotNetBar.ButtonX()
        Me.tcMiscellaneous = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.numEntrySynchronisationIntervalSeconds = New System.Windows.Forms.NumericUpDown()
        Me.sbtnEntrySynchronisation = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblSeconds = New DevComponents.DotNetBar.LabelX()
        Me.lblEntrySynchronisationInterval = New DevComponents.DotNetBar.LabelX()
        Me.lblEntrySynchronisation = New DevComponents.DotNetBar.LabelX()
        Me.btnSynchronize = New DevComponents.DotNetBar.ButtonX()
        Me.numTime = New System.Windows.Forms.NumericUpDown()
        Me.sbtnSyncOnStartup = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.sbtnSynchronizeMessages = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblAutomaticCheck = New DevComponents.DotNetBar.LabelX()
        Me.sbtnSynchronizeCalendar = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.lblMessage = New DevComponents.DotNetBar.LabelX()
        Me.lblLastSyncValue = New DevComponents.DotNetBar.LabelX()
        Me.lblLastSync = New DevComponents.DotNetBar.LabelX()
        Me.lblMinutes = New DevComponents.DotNetBar.LabelX()
        Me.lblInterval = New DevComponents.DotNetBar.LabelX()
        Me.lblAppointments = New DevComponents.DotNetBar.LabelX()
        Me.tiMessaging = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.cboThemes = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ciThemeStandard = New DevComponents.Editors.ComboItem()
        Me.ciThemeLight = New DevComponents.Editors.ComboItem()
        Me.ciThemeSilver = New DevComponents.Editors.ComboItem()
        Me.ciThemeGreen = New DevComponents.Editors.ComboItem()
        Me.ciThemePink = New DevComponents.Editors.ComboItem()
        Me.ciThemeSunny = New DevComponents.Editors.ComboItem()
        Me.lclCalendarStart = New DevComponents.DotNetBar.LabelX()
        Me.lblColours = New DevComponents.DotNetBar.LabelX()
        Me.lblSort = New DevComponents.DotNetBar.LabelX()
        Me.lblOptions = New DevComponents.DotNetBar.LabelX()
        Me.RibbCalendarstart = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContCalendarstart1 = New DevComponents.DotNetBar.ItemContainer()
        Me.RibbColour = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.ribbSortEmployees = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContSortEmployees = New DevComponents.DotNetBar.ItemContainer()
        Me.ribbOptions = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContView1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContView2 = New DevComponents.DotNetBar.ItemContainer()
        Me.chkFullPath = New DevComponents.DotNetBar.CheckBoxItem()
        Me.tiViewOptions = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.grpMiscelaneous = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpMiscelaneous = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpLanguage = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.cboLanguage = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LangItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblUM4 = New DevComponents.DotNetBar.LabelX()
        Me.lblRestartDisclaimer = New DevComponents.DotNetBar.LabelX()
        Me.grpAutoUpdate = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.sbtnAutoUpdate = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.btnResetWarnings = New DevComponents.DotNetBar.ButtonX()
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.sbtnShowSplash = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.tiMiscelaneous = New DevComponents.DotNetBar.SuperTabItem()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.flpLicensesButtons.SuspendLayout()
        CType(Me.tcMiscellaneous, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMiscellaneous.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        CType(Me.numEntrySynchronisationIntervalSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.RibbonBar1.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.grpMiscelaneous.SuspendLayout()
        Me.tlpMiscelaneous.SuspendLayout()
        Me.grpLanguage.SuspendLayout()
        CType(Me.LangItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAutoUpdate.SuspendLayout()
        Me.GroupPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkStartOfBusinessYear
        '
        Me.chkStartOfBusinessYear.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkStartOfBusinessYear.Name = "chkStartOfBusinessYear"
        resources.ApplyResources(Me.chkStartOfBusinessYear, "chkStartOfBusinessYear")
        '
        'chkCurrentMonth
        '
        Me.chkCurrentMonth.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkCurrentMonth.Name = "chkCurrentMonth"
        resources.ApplyResources(Me.chkCurrentMonth, "chkCurrentMonth")
        '
        'chkJanuary
        '
        Me.chkJanuary.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkJanuary.Name = "chkJanuary"
        resources.ApplyResources(Me.chkJanuary, "chkJanuary")
        '
        'cpiWorkdays
        '
        Me.cpiWorkdays.Name = "cpiWorkdays"
        Me.cpiWorkdays.PopupAnimation = DevComponents.DotNetBar.ePopupAnimation.SystemDefault
        Me.cpiWorkdays.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cpiWorkdays, "cpiWorkdays")
        '
        'cpiFreeDays
        '
        Me.cpiFreeDays.Name = "cpiFreeDays"
        Me.cpiFreeDays.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cpiFreeDays, "cpiFreeDays")
        '
        'lblColorWorkdays
        '
        Me.lblColorWorkdays.Height = 22
        Me.lblColorWorkdays.Name = "lblColorWorkdays"
        Me.lblColorWorkdays.Width = 20
        '
        'lblFreeDays
        '
        Me.lblFreeDays.Height = 22
        Me.lblFreeDays.Name = "lblFreeDays"
        Me.lblFreeDays.Width = 30
        '
        'cpiLineColor
        '
        Me.cpiLineColor.Name = "cpiLineColor"
        Me.cpiLineColor.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cpiLineColor, "cpiLineColor")
        '
        'cpiSelectionLine
        '
        Me.cpiSelectionLine.Name = "cpiSelectionLine"
        resources.ApplyResources(Me.cpiSelectionLine, "cpiSelectionLine")
        '
        'lblLineColor
        '
        Me.lblLineColor.Height = 22
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.Width = 30
        '
        'lblSelectionLine
        '
        Me.lblSelectionLine.Height = 22
        Me.lblSelectionLine.Name = "lblSelectionLine"
        Me.lblSelectionLine.Width = 30
        '
        'chkSortSurname
        '
        Me.chkSortSurname.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkSortSurname.Name = "chkSortSurname"
        resources.ApplyResources(Me.chkSortSurname, "chkSortSurname")
        '
        'chkSortName
        '
        Me.chkSortName.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkSortName.Name = "chkSortName"
        resources.ApplyResources(Me.chkSortName, "chkSortName")
        '
        'chkSortPersNr
        '
        Me.chkSortPersNr.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkSortPersNr.Name = "chkSortPersNr"
        resources.ApplyResources(Me.chkSortPersNr, "chkSortPersNr")
        '
        'chkSortPosition
        '
        Me.chkSortPosition.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkSortPosition.Name = "chkSortPosition"
        resources.ApplyResources(Me.chkSortPosition, "chkSortPosition")
        '
        'chkSubstitutions
        '
        Me.chkSubstitutions.Name = "chkSubstitutions"
        resources.ApplyResources(Me.chkSubstitutions, "chkSubstitutions")
        '
        'chkRejectedEntries
        '
        Me.chkRejectedEntries.Name = "chkRejectedEntries"
        resources.ApplyResources(Me.chkRejectedEntries, "chkRejectedEntries")
        '
        'chkShowProjects
        '
        Me.chkShowProjects.Name = "chkShowProjects"
        resources.ApplyResources(Me.chkShowProjects, "chkShowProjects")
        '
        'chkEntryEscapeDate
        '
        Me.chkEntryEscapeDate.Name = "chkEntryEscapeDate"
        resources.ApplyResources(Me.chkEntryEscapeDate, "chkEntryEscapeDate")
        '
        'chkShowPersonalNumber
        '
        Me.chkShowPersonalNumber.Name = "chkShowPersonalNumber"
        resources.ApplyResources(Me.chkShowPersonalNumber, "chkShowPersonalNumber")
        '
        'chkPersonalStrength
        '
        Me.chkPersonalStrength.Name = "chkPersonalStrength"
        resources.ApplyResources(Me.chkPersonalStrength, "chkPersonalStrength")
        '
        'tmrLastSync
        '
        Me.tmrLastSync.Enabled = True
        Me.tmrLastSync.Interval = 10000
        '
        'chkShowDeactivatedUsers
        '
        Me.chkShowDeactivatedUsers.Name = "chkShowDeactivatedUsers"
        resources.ApplyResources(Me.chkShowDeactivatedUsers, "chkShowDeactivatedUsers")
        Me.chkShowDeactivatedUsers.Visible = False
        '
        'chkShowCommentMarkers
        '
        Me.chkShowCommentMarkers.Name = "chkShowCommentMarkers"
        resources.ApplyResources(Me.chkShowCommentMarkers, "chkShowCommentMarkers")
        '
        'cbiThStandard
        '
        resources.ApplyResources(Me.cbiThStandard, "cbiThStandard")
        '
        'cbiThLight
        '
        resources.ApplyResources(Me.cbiThLight, "cbiThLight")
        '
        'cbiThSilver
        '
        resources.ApplyResources(Me.cbiThSilver, "cbiThSilver")
        '
        'cbiThGreen
        '
        resources.ApplyResources(Me.cbiThGreen, "cbiThGreen")
        '
        'cbiThPink
        '
        resources.ApplyResources(Me.cbiThPink, "cbiThPink")
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        resources.ApplyResources(Me.ControlContainerItem1, "ControlContainerItem1")
        '
        'chkShowEntryText
        '
        Me.chkShowEntryText.Name = "chkShowEntryText"
        resources.ApplyResources(Me.chkShowEntryText, "chkShowEntryText")
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.flpLicensesButtons, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.tcMiscellaneous, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'flpLicensesButtons
        '
        resources.ApplyResources(Me.flpLicensesButtons, "flpLicensesButtons")
        Me.flpLicensesButtons.Controls.Add(Me.btnCancel)
        Me.flpLicensesButtons.Controls.Add(Me.btnApply)
        Me.flpLicensesButtons.Controls.Add(Me.btnOk)
        Me.flpLicensesButtons.Name = "flpLicensesButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnApply
        '
        Me.btnApply.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApply.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApply.FocusCuesEnabled = False
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnOk
        '
        Me.btnOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOk.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOk.FocusCuesEnabled = False
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'tcMiscellaneous
        '
        Me.tcMiscellaneous.BackColor = System.Drawing.Color.Transparent
        '
        'tcMiscellaneous.ControlBox.CloseBox
        '
        Me.tcMiscellaneous.ControlBox.CloseBox.Name = ""
        '
        'tcMiscellaneous.ControlBox.MenuBox
        '
        Me.tcMiscellaneous.ControlBox.MenuBox.Name = ""
        Me.tcMiscellaneous.ControlBox.Name = ""
        Me.tcMiscellaneous.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tcMiscellaneous.ControlBox.MenuBox, Me.tcMiscellaneous.ControlBox.CloseBox})
        Me.tcMiscellaneous.Controls.Add(Me.SuperTabControlPanel2)
        Me.tcMiscellaneous.Controls.Add(Me.SuperTabControlPanel3)
        Me.tcMiscellaneous.Controls.Add(Me.SuperTabControlPanel1)
        resources.ApplyResources(Me.tcMiscellaneous, "tcMiscellaneous")
        Me.tcMiscellaneous.Name = "tcMiscellaneous"
        Me.tcMiscellaneous.ReorderTabsEnabled = True
        Me.tcMiscellaneous.SelectedTabIndex = 0
        Me.tcMiscellaneous.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tiViewOptions, Me.tiMessaging, Me.tiMiscelaneous})
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.numEntrySynchronisationIntervalSeconds)
        Me.SuperTabControlPanel2.Controls.Add(Me.sbtnEntrySynchronisation)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblSeconds)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblEntrySynchronisationInterval)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblEntrySynchronisation)
        Me.SuperTabControlPanel2.Controls.Add(Me.btnSynchronize)
        Me.SuperTabControlPanel2.Controls.Add(Me.numTime)
        Me.SuperTabControlPanel2.Controls.Add(Me.sbtnSyncOnStartup)
        Me.SuperTabControlPanel2.Controls.Add(Me.sbtnSynchronizeMessages)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblAutomaticCheck)
        Me.SuperTabControlPanel2.Controls.Add(Me.sbtnSynchronizeCalendar)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblMessage)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblLastSyncValue)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblLastSync)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblMinutes)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblInterval)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblAppointments)
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.tiMessaging
        '
        'numEntrySynchronisationIntervalSeconds
        '
        resources.ApplyResources(Me.numEntrySynchronisationIntervalSeconds, "numEntrySynchronisationIntervalSeconds")
        Me.numEntrySynchronisationIntervalSeconds.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numEntrySynchronisationIntervalSeconds.Name = "numEntrySynchronisationIntervalSeconds"
        '
        'sbtnEntrySynchronisation
        '
        resources.ApplyResources(Me.sbtnEntrySynchronisation, "sbtnEntrySynchronisation")
        Me.sbtnEntrySynchronisation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnEntrySynchronisation.Name = "sbtnEntrySynchronisation"
        Me.sbtnEntrySynchronisation.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblSeconds
        '
        Me.lblSeconds.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblSeconds, "lblSeconds")
        Me.lblSeconds.Name = "lblSeconds"
        '
        'lblEntrySynchronisationInterval
        '
        Me.lblEntrySynchronisationInterval.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblEntrySynchronisationInterval, "lblEntrySynchronisationInterval")
        Me.lblEntrySynchronisationInterval.Name = "lblEntrySynchronisationInterval"
        '
        'lblEntrySynchronisation
        '
        Me.lblEntrySynchronisation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblEntrySynchronisation, "lblEntrySynchronisation")
        Me.lblEntrySynchronisation.Name = "lblEntrySynchronisation"
        '
        'btnSynchronize
        '
        Me.btnSynchronize.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSynchronize.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSynchronize, "btnSynchronize")
        Me.btnSynchronize.Name = "btnSynchronize"
        Me.btnSynchronize.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'numTime
        '
        resources.ApplyResources(Me.numTime, "numTime")
        Me.numTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numTime.Name = "numTime"
        '
        'sbtnSyncOnStartup
        '
        resources.ApplyResources(Me.sbtnSyncOnStartup, "sbtnSyncOnStartup")
        Me.sbtnSyncOnStartup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnSyncOnStartup.Name = "sbtnSyncOnStartup"
        Me.sbtnSyncOnStartup.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'sbtnSynchronizeMessages
        '
        resources.ApplyResources(Me.sbtnSynchronizeMessages, "sbtnSynchronizeMessages")
        Me.sbtnSynchronizeMessages.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnSynchronizeMessages.Name = "sbtnSynchronizeMessages"
        Me.sbtnSynchronizeMessages.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblAutomaticCheck
        '
        Me.lblAutomaticCheck.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblAutomaticCheck, "lblAutomaticCheck")
        Me.lblAutomaticCheck.Name = "lblAutomaticCheck"
        '
        'sbtnSynchronizeCalendar
        '
        resources.ApplyResources(Me.sbtnSynchronizeCalendar, "sbtnSynchronizeCalendar")
        Me.sbtnSynchronizeCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnSynchronizeCalendar.Name = "sbtnSynchronizeCalendar"
        Me.sbtnSynchronizeCalendar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblMessage
        '
        Me.lblMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'lblLastSyncValue
        '
        Me.lblLastSyncValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblLastSyncValue, "lblLastSyncValue")
        Me.lblLastSyncValue.Name = "lblLastSyncValue"
        '
        'lblLastSync
        '
        Me.lblLastSync.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblLastSync, "lblLastSync")
        Me.lblLastSync.Name = "lblLastSync"
        '
        'lblMinutes
        '
        Me.lblMinutes.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblMinutes, "lblMinutes")
        Me.lblMinutes.Name = "lblMinutes"
        '
        'lblInterval
        '
        Me.lblInterval.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblInterval, "lblInterval")
        Me.lblInterval.Name = "lblInterval"
        '
        'lblAppointments
        '
        Me.lblAppointments.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblAppointments, "lblAppointments")
        Me.lblAppointments.Name = "lblAppointments"
        '
        'tiMessaging
        '
        Me.tiMessaging.AttachedControl = Me.SuperTabControlPanel2
        Me.tiMessaging.GlobalItem = False
        Me.tiMessaging.Name = "tiMessaging"
        resources.ApplyResources(Me.tiMessaging, "tiMessaging")
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.LabelX1)
        Me.SuperTabControlPanel3.Controls.Add(Me.RibbonBar1)
        Me.SuperTabControlPanel3.Controls.Add(Me.lclCalendarStart)
        Me.SuperTabControlPanel3.Controls.Add(Me.lblColours)
        Me.SuperTabControlPanel3.Controls.Add(Me.lblSort)
        Me.SuperTabControlPanel3.Controls.Add(Me.lblOptions)
        Me.SuperTabControlPanel3.Controls.Add(Me.RibbCalendarstart)
        Me.SuperTabControlPanel3.Controls.Add(Me.RibbColour)
        Me.SuperTabControlPanel3.Controls.Add(Me.ribbSortEmployees)
        Me.SuperTabControlPanel3.Controls.Add(Me.ribbOptions)
        resources.ApplyResources(Me.SuperTabControlPanel3, "SuperTabControlPanel3")
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.TabItem = Me.tiViewOptions
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.Name = "LabelX1"
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Controls.Add(Me.cboThemes)
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'cboThemes
        '
        Me.cboThemes.DisplayMember = "Text"
        Me.cboThemes.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboThemes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThemes.FormattingEnabled = True
        resources.ApplyResources(Me.cboThemes, "cboThemes")
        Me.cboThemes.Items.AddRange(New Object() {Me.ciThemeStandard, Me.ciThemeLight, Me.ciThemeSilver, Me.ciThemeGreen, Me.ciThemePink, Me.ciThemeSunny})
        Me.cboThemes.Name = "cboThemes"
        Me.cboThemes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ciThemeStandard
        '
        resources.ApplyResources(Me.ciThemeStandard, "ciThemeStandard")
        '
        'ciThemeLight
        '
        resources.ApplyResources(Me.ciThemeLight, "ciThemeLight")
        '
        'ciThemeSilver
        '
        resources.ApplyResources(Me.ciThemeSilver, "ciThemeSilver")
        '
        'ciThemeGreen
        '
        resources.ApplyResources(Me.ciThemeGreen, "ciThemeGreen")
        '
        'ciThemePink
        '
        resources.ApplyResources(Me.ciThemePink, "ciThemePink")
        '
        'ciThemeSunny
        '
        resources.ApplyResources(Me.ciThemeSunny, "ciThemeSunny")
        '
        'lclCalendarStart
        '
        Me.lclCalendarStart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lclCalendarStart, "lclCalendarStart")
        Me.lclCalendarStart.Name = "lclCalendarStart"
        '
        'lblColours
        '
        Me.lblColours.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblColours, "lblColours")
        Me.lblColours.Name = "lblColours"
        '
        'lblSort
        '
        Me.lblSort.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblSort, "lblSort")
        Me.lblSort.Name = "lblSort"
        '
        'lblOptions
        '
        Me.lblOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblOptions, "lblOptions")
        Me.lblOptions.Name = "lblOptions"
        '
        'RibbCalendarstart
        '
        Me.RibbCalendarstart.AlwaysDisplayKeyAccelerators = True
        Me.RibbCalendarstart.AutoOverflowEnabled = True
        Me.RibbCalendarstart.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbCalendarstart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbCalendarstart.ContainerControlProcessDialogKey = True
        Me.RibbCalendarstart.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContCalendarstart1})
        Me.RibbCalendarstart.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.RibbCalendarstart, "RibbCalendarstart")
        Me.RibbCalendarstart.Name = "RibbCalendarstart"
        Me.RibbCalendarstart.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbCalendarstart.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbCalendarstart.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbCalendarstart.TitleVisible = False
        '
        'ItemContCalendarstart1
        '
        Me.ItemContCalendarstart1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContCalendarstart1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContCalendarstart1.Name = "ItemContCalendarstart1"
        Me.ItemContCalendarstart1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkStartOfBusinessYear, Me.chkCurrentMonth, Me.chkJanuary})
        Me.ItemContCalendarstart1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbColour
        '
        Me.RibbColour.AutoOverflowEnabled = True
        Me.RibbColour.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbColour.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbColour.ContainerControlProcessDialogKey = True
        Me.RibbColour.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1, Me.ItemContainer5, Me.ItemContainer7, Me.ItemContainer6})
        Me.RibbColour.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.RibbColour, "RibbColour")
        Me.RibbColour.Name = "RibbColour"
        Me.RibbColour.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbColour.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbColour.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbColour.TitleVisible = False
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.FixedSize = New System.Drawing.Size(0, 70)
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cpiWorkdays, Me.cpiFreeDays})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblColorWorkdays, Me.lblFreeDays})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cpiLineColor, Me.cpiSelectionLine})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblLineColor, Me.lblSelectionLine})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ribbSortEmployees
        '
        Me.ribbSortEmployees.AutoOverflowEnabled = True
        Me.ribbSortEmployees.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSortEmployees.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSortEmployees.ContainerControlProcessDialogKey = True
        Me.ribbSortEmployees.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContSortEmployees})
        Me.ribbSortEmployees.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.ribbSortEmployees, "ribbSortEmployees")
        Me.ribbSortEmployees.Name = "ribbSortEmployees"
        Me.ribbSortEmployees.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbSortEmployees.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSortEmployees.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbSortEmployees.TitleVisible = False
        '
        'ItemContSortEmployees
        '
        Me.ItemContSortEmployees.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContSortEmployees.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContSortEmployees.Name = "ItemContSortEmployees"
        Me.ItemContSortEmployees.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkSortName, Me.chkSortPersNr, Me.chkSortPosition, Me.chkSortSurname})
        Me.ItemContSortEmployees.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ribbOptions
        '
        Me.ribbOptions.AutoOverflowEnabled = True
        Me.ribbOptions.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbOptions.ContainerControlProcessDialogKey = True
        Me.ribbOptions.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContView1, Me.ItemContView2})
        Me.ribbOptions.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.ribbOptions, "ribbOptions")
        Me.ribbOptions.Name = "ribbOptions"
        Me.ribbOptions.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ribbOptions.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbOptions.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbOptions.TitleVisible = False
        '
        'ItemContView1
        '
        Me.ItemContView1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContView1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContView1.Name = "ItemContView1"
        Me.ItemContView1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkSubstitutions, Me.chkRejectedEntries, Me.chkShowProjects, Me.chkEntryEscapeDate, Me.chkShowEntryText})
        Me.ItemContView1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContView2
        '
        Me.ItemContView2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContView2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContView2.Name = "ItemContView2"
        Me.ItemContView2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkShowPersonalNumber, Me.chkPersonalStrength, Me.chkShowDeactivatedUsers, Me.chkShowCommentMarkers, Me.chkFullPath})
        resources.ApplyResources(Me.ItemContView2, "ItemContView2")
        Me.ItemContView2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'chkFullPath
        '
        Me.chkFullPath.Name = "chkFullPath"
        resources.ApplyResources(Me.chkFullPath, "chkFullPath")
        '
        'tiViewOptions
        '
        Me.tiViewOptions.AttachedControl = Me.SuperTabControlPanel3
        Me.tiViewOptions.GlobalItem = False
        Me.tiViewOptions.Name = "tiViewOptions"
        resources.ApplyResources(Me.tiViewOptions, "tiViewOptions")
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.grpMiscelaneous)
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.tiMiscelaneous
        '
        'grpMiscelaneous
        '
        Me.grpMiscelaneous.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpMiscelaneous.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpMiscelaneous.Controls.Add(Me.tlpMiscelaneous)
        resources.ApplyResources(Me.grpMiscelaneous, "grpMiscelaneous")
        Me.grpMiscelaneous.Name = "grpMiscelaneous"
        Me.grpMiscelaneous.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpMiscelaneous.Style.BackColorGradientAngle = 90
        Me.grpMiscelaneous.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpMiscelaneous.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMiscelaneous.Style.BorderBottomWidth = 1
        Me.grpMiscelaneous.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpMiscelaneous.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMiscelaneous.Style.BorderLeftWidth = 1
        Me.grpMiscelaneous.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMiscelaneous.Style.BorderRightWidth = 1
        Me.grpMiscelaneous.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMiscelaneous.Style.BorderTopWidth = 1
        Me.grpMiscelaneous.Style.CornerDiameter = 2
        Me.grpMiscelaneous.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpMiscelaneous.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpMiscelaneous.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpMiscelaneous.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpMiscelaneous.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpMiscelaneous.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpMiscelaneous
        '
        Me.tlpMiscelaneous.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpMiscelaneous, "tlpMiscelaneous")
        Me.tlpMiscelaneous.Controls.Add(Me.grpLanguage, 0, 1)
        Me.tlpMiscelaneous.Controls.Add(Me.lblUM4, 0, 4)
        Me.tlpMiscelaneous.Controls.Add(Me.lblRestartDisclaimer, 0, 0)
        Me.tlpMiscelaneous.Controls.Add(Me.grpAutoUpdate, 0, 3)
        Me.tlpMiscelaneous.Controls.Add(Me.btnResetWarnings, 1, 1)
        Me.tlpMiscelaneous.Controls.Add(Me.GroupPanel1, 1, 3)
        Me.tlpMiscelaneous.Name = "tlpMiscelaneous"
        '
        'grpLanguage
        '
        Me.grpLanguage.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpLanguage.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpLanguage.Controls.Add(Me.cboLanguage)
        resources.ApplyResources(Me.grpLanguage, "grpLanguage")
        Me.grpLanguage.Name = "grpLanguage"
        Me.grpLanguage.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpLanguage.Style.BackColorGradientAngle = 90
        Me.grpLanguage.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpLanguage.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLanguage.Style.BorderBottomWidth = 1
        Me.grpLanguage.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpLanguage.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLanguage.Style.BorderLeftWidth = 1
        Me.grpLanguage.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLanguage.Style.BorderRightWidth = 1
        Me.grpLanguage.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpLanguage.Style.BorderTopWidth = 1
        Me.grpLanguage.Style.CornerDiameter = 2
        Me.grpLanguage.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpLanguage.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpLanguage.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpLanguage.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpLanguage.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'cboLanguage
        '
        Me.cboLanguage.DataSource = Me.LangItemBindingSource
        Me.cboLanguage.DisplayMember = "DispName"
        Me.cboLanguage.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboLanguage.FormattingEnabled = True
        resources.ApplyResources(Me.cboLanguage, "cboLanguage")
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cboLanguage.ValueMember = "RegionCode"
        '
        'LangItemBindingSource
        '
        Me.LangItemBindingSource.DataSource = GetType(LangItem)
        '
        'lblUM4
        '
        resources.ApplyResources(Me.lblUM4, "lblUM4")
        Me.lblUM4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUM4.Name = "lblUM4"
        '
        'lblRestartDisclaimer
        '
        Me.lblRestartDisclaimer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpMiscelaneous.SetColumnSpan(Me.lblRestartDisclaimer, 2)
        resources.ApplyResources(Me.lblRestartDisclaimer, "lblRestartDisclaimer")
        Me.lblRestartDisclaimer.Name = "lblRestartDisclaimer"
        Me.lblRestartDisclaimer.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblRestartDisclaimer.WordWrap = True
        '
        'grpAutoUpdate
        '
        Me.grpAutoUpdate.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAutoUpdate.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAutoUpdate.Controls.Add(Me.sbtnAutoUpdate)
        resources.ApplyResources(Me.grpAutoUpdate, "grpAutoUpdate")
        Me.grpAutoUpdate.Name = "grpAutoUpdate"
        Me.grpAutoUpdate.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAutoUpdate.Style.BackColorGradientAngle = 90
        Me.grpAutoUpdate.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAutoUpdate.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderBottomWidth = 1
        Me.grpAutoUpdate.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAutoUpdate.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderLeftWidth = 1
        Me.grpAutoUpdate.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderRightWidth = 1
        Me.grpAutoUpdate.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAutoUpdate.Style.BorderTopWidth = 1
        Me.grpAutoUpdate.Style.CornerDiameter = 2
        Me.grpAutoUpdate.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAutoUpdate.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAutoUpdate.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpAutoUpdate.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAutoUpdate.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'sbtnAutoUpdate
        '
        resources.ApplyResources(Me.sbtnAutoUpdate, "sbtnAutoUpdate")
        Me.sbtnAutoUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnAutoUpdate.Name = "sbtnAutoUpdate"
        Me.sbtnAutoUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnResetWarnings
        '
        Me.btnResetWarnings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnResetWarnings.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnResetWarnings, "btnResetWarnings")
        Me.btnResetWarnings.Name = "btnResetWarnings"
        Me.btnResetWarnings.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'GroupPanel1
        '
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.sbtnShowSplash)
        resources.ApplyResources(Me.GroupPanel1, "GroupPanel1")
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 2
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'sbtnShowSplash
        '
        resources.ApplyResources(Me.sbtnShowSplash, "sbtnShowSplash")
        Me.sbtnShowSplash.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.sbtnShowSplash.Name = "sbtnShowSplash"
        Me.sbtnShowSplash.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'tiMiscelaneous
        '
        Me.tiMiscelaneous.AttachedControl = Me.SuperTabControlPanel1
        Me.tiMiscelaneous.GlobalItem = False
        Me.tiMiscelaneous.Name = "tiMiscelaneous"
        resources.ApplyResources(Me.tiMiscelaneous, "tiMiscelaneous")
        '
        'FormMiscellaneous
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "FormMiscellaneous"
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.PerformLayout()
        Me.flpLicensesButtons.ResumeLayout(False)
        CType(Me.tcMiscellaneous, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMiscellaneous.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        CType(Me.numEntrySynchronisationIntervalSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.RibbonBar1.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.grpMiscelaneous.ResumeLayout(False)
        Me.tlpMiscelaneous.ResumeLayout(False)
        Me.tlpMiscelaneous.PerformLayout()
        Me.grpLanguage.ResumeLayout(False)
        CType(Me.LangItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAutoUpdate.ResumeLayout(False)
        Me.GroupPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMiscellaneous As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tiMiscelaneous As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents tlpMiscelaneous As DoubleBufferedTableLayoutPanel
    Friend WithEvents grpLanguage As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents cboLanguage As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUM4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpMiscelaneous As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lblRestartDisclaimer As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpAutoUpdate As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents sbtnAutoUpdate As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents sbtnSynchronizeMessages As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents sbtnSynchronizeCalendar As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents lblMessage As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblAppointments As DevComponents.DotNetBar.LabelX
    Friend WithEvents tiMessaging As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents numTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinutes As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblInterval As DevComponents.DotNetBar.LabelX
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As DoubleBufferedTableLayoutPanel
    Friend WithEvents flpLicensesButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnOk As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSynchronize As DevComponents.DotNetBar.ButtonX
    Friend WithEvents sbtnSyncOnStartup As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents lblAutomaticCheck As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLastSync As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLastSyncValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents tmrLastSync As System.Windows.Forms.Timer
    Friend WithEvents SuperTabControlPanel3 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tiViewOptions As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents ribbOptions As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContView1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents chkSubstitutions As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkRejectedEntries As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkShowProjects As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkEntryEscapeDate As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents ItemContView2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents chkShowPersonalNumber As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkPersonalStrength As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents ribbSortEmployees As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContSortEmployees As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents chkSortSurname As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkSortName As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkSortPersNr As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkSortPosition As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents RibbColour As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents cpiWorkdays As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents cpiFreeDays As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblColorWorkdays As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblFreeDays As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents cpiLineColor As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents cpiSelectionLine As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblLineColor As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblSelectionLine As DevComponents.DotNetBar.LabelItem
    Friend WithEvents RibbCalendarstart As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContCalendarstart1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents chkStartOfBusinessYear As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkCurrentMonth As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkJanuary As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents btnApply As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblColours As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSort As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblOptions As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkShowDeactivatedUsers As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkShowCommentMarkers As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents cbiThStandard As DevComponents.Editors.ComboItem
    Friend WithEvents cbiThLight As DevComponents.Editors.ComboItem
    Friend WithEvents cbiThSilver As DevComponents.Editors.ComboItem
    Friend WithEvents cbiThGreen As DevComponents.Editors.ComboItem
    Friend WithEvents cbiThPink As DevComponents.Editors.ComboItem
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents cboThemes As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ciThemeStandard As DevComponents.Editors.ComboItem
    Friend WithEvents ciThemeLight As DevComponents.Editors.ComboItem
    Friend WithEvents ciThemeSilver As DevComponents.Editors.ComboItem
    Friend WithEvents ciThemeGreen As DevComponents.Editors.ComboItem
    Friend WithEvents ciThemePink As DevComponents.Editors.ComboItem
    Friend WithEvents lclCalendarStart As DevComponents.DotNetBar.LabelX
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents chkShowEntryText As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkFullPath As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents ciThemeSunny As DevComponents.Editors.ComboItem
    Friend WithEvents LangItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents btnResetWarnings As DevComponents.DotNetBar.ButtonX
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents sbtnShowSplash As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents numEntrySynchronisationIntervalSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents sbtnEntrySynchronisation As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents lblSeconds As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblEntrySynchronisationInterval As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblEntrySynchronisation As DevComponents.DotNetBar.LabelX
End Class
