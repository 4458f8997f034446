' Fills the report options form when it opens and decides which option controls each report shows.
' On load, the report list is built from fixed entries plus report plugins, then sorted and
' striped. After that, the year box, deadline and status tags get their defaults, and the
' organisational unit combo is filled as an indented tree. Double-clicking an enabled report hides
' the option controls, shows only those its Tag asks for, and stores that Tag in _selectedReport.
' The Tag string is the shared key, so every Tag added in InitReportList needs a matching case in
' ProofVisibility, or it falls through to the plugin branch.
Imports System.Text
Imports System.Xml.Serialization
Imports Microsoft.Reporting.WinForms
Imports DevComponents.DotNetBar
Imports ExceptionReporter.Utility
Imports Microsoft.Win32
Imports EvroLor.UserManagement

Partial Public Class FormReportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The list is built first, then defaults, then org units. LoadOrgUnits selects index 0, so the
    ''' combo must be filled before that selection runs.
    ''' </summary>
    Private Sub FormReportOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitReportList()
        LoadDefaultValues()
        LoadOrgUnits()
    End Sub

    ''' <summary>
    ''' Selects the current year if the calendar holds it. Otherwise it selects the last year added.
    ''' When the year list is empty, nothing is selected.
    ''' </summary>
    Private Sub LoadDefaultValues()
        Dim founddefault As Boolean = False

        For Each year As Integer In Program.UM4.GetCalendarEntriesYearsList()
            cboReportYear.Items.Add(year)
            If year = Now.Year Then
                cboReportYear.SelectedIndex = cboReportYear.Items.Count - 1
                founddefault = True
            End If
        Next

        ' VB names are case-insensitive, so this reads the same flag the loop sets.
        If Not foundDefault Then
            If cboReportYear.Items.Count > 0 Then cboReportYear.SelectedIndex = cboReportYear.Items.Count - 1
        End If

        ' Tomorrow at midnight minus one second gives today at 23:59:59. The deadline therefore
        ' includes the whole current day.
        dtiDeadLine.Value = Date.Today.AddDays(1).AddSeconds(-1)

        ' Each status radio button carries a fixed key string in Tag, so the status can be read
        ' from the button instead of its caption.
        rbtnApproved.Tag = "APPROVAL"
        rbtnCancelled.Tag = "CANCELATION"
        rbtnDismissed.Tag = "DISAPPROVAL"
        rbtnPlanned.Tag = "PLAN"
        rbtnRequested.Tag = "APPLICATION"

    End Sub

    Private Sub LoadOrgUnits()
        ' Requests the unit list with a probe unit of ID -2 and an empty name, then takes the unit
        ' with ID 0 as the tree root.
        Dim root As OrganisationalUnit = Program.UM4.GetOrganisationalUnitList(New OrganisationalUnit(-2, String.Empty)).Find(Function(ou As OrganisationalUnit) ou.ID = 0)
        Dim ous As New OrganisationalUnitList
        ous.Add(root)
        AddOrgUnitsToList(ous, 0)

        ' Index 0 is the root, because it is added first.
        cboOrgUnits.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first. Each level is sorted by name in place, which reorders the
    ''' caller's list. Each unit is followed directly by its children, indented one space per level.
    ''' For example, the root gets no space, its child one space, and a grandchild two spaces.
    ''' </summary>
    Private Sub AddOrgUnitsToList(ByVal ouList As OrganisationalUnitList, ByVal depth As Integer)
        ouList.Sort(Function(x, y) x.Name.CompareTo(y.Name))

        For Each orgUnit As OrganisationalUnit In ouList
            Dim itemText As New Text.StringBuilder
            For n As Integer = 1 To depth
                itemText.Append(" ")
            Next
            itemText.Append(orgUnit.Name)
            ' The item keeps the unit's ID and the unit object itself, so a selection can be
            ' mapped back without parsing the indented text.
            Me.cboOrgUnits.Items.Add(New ExtendetComboboxItem With {.Text = itemText.ToString, .ID = orgUnit.ID, .Tag = orgUnit})
            AddOrgUnitsToList(orgUnit.OrganisationalUnits, depth + 1)
        Next
    End Sub

    ''' <summary>
    ''' Compares two units so that a unit sorts after its ancestor. It returns 1 when b is above a
    ''' in the parent chain and -1 in the reverse case. Unrelated units fall back to name order.
    ''' </summary>
    Private Function ListSortOrgUnits(ByVal a As OrganisationalUnit, ByVal b As OrganisationalUnit) As Integer
        If IsParentOf(a, b) Then
            Return 1
        ElseIf IsParentOf(b, a) Then
            Return -1
        Else
            Return a.Name.CompareTo(b.Name)
        End If
    End Function

    ''' <summary>
    ''' Climbs a's Parent chain and is true as soon as an ancestor has b's ID. All IDs of 0 or below
    ''' count as the same root, so a unit whose parent ID is 0 or less is treated as a child of any
    ''' such b. A unit with no parent is never a descendant.
    ''' </summary>
    Private Function IsParentOf(ByVal a As OrganisationalUnit, ByVal b As OrganisationalUnit) As Boolean
        If a.Parent Is Nothing Then
            Return False
        Else
            If (a.Parent.ID <= 0) AndAlso (b.ID <= 0) Then
                Return True
            Else
                Return (a.Parent.ID = b.ID) OrElse IsParentOf(a.Parent, b)
            End If
        End If
    End Function

    Private Sub InitReportList()
        Me.lstReportList.Items.Clear()

        ' The sorter compares items with GetReportNameCompareValue. It is set before the items are
        ' added, and the explicit Sort call after filling applies the final order.
        Me.lstReportList.ListViewItemSorter = New LvItemComparer(AddressOf GetReportNameCompareValue)

        ' In every item the first column holds only the icon and subitem 1 holds the display name.
        ' Tag holds the .rdlc file name or key that ProofVisibility switches on. Built-in entries
        ' use image 0 for report files, 1 for Word and 2 for Excel.
        Dim IT As New ListViewItem

        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_EmployeeDetailedReport)
        IT.Tag = "DetailReport.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_EmployeeMasterData)
        IT.Tag = "GetUser.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_EmployersList)
        IT.Tag = "EmployeeList.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_RemainingLeaveDueDate)
        IT.Tag = "RemainingLeave.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_RemainingLeaveYear)
        IT.Tag = "RemainingLeaveYear.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_EmployeeLeaveOverView)
        IT.Tag = "RemainingLeave_bySpace.rdlc"
        Me.lstReportList.Items.Add(IT)

        ' The overtime report is listed only when the global parameter is exactly "1".
        If Program.UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
            IT = New ListViewItem
            IT.ImageIndex = 0
            IT.SubItems.Add(My.Resources.WORD_EmployeeOvertime)
            IT.Tag = "Employee_OverTime.rdlc"
            Me.lstReportList.Items.Add(IT)
        End If

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.WORD_Summary_BirthdayList)
        IT.Tag = "Summary_BirthdayList.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.REPORT_Jubilee)
        IT.Tag = "Jubilee.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.REPORT_BlancApplicationForm)
        IT.Tag = "BlancApplicationForm.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.REPORT_SelectionEntries)
        IT.Tag = "SelectionEntries.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 0
        IT.SubItems.Add(My.Resources.REPORT_Selection_Monthly)
        IT.Tag = "DynamicReport.rdlc"
        Me.lstReportList.Items.Add(IT)

        IT = New ListViewItem
        IT.ImageIndex = 1
        IT.SubItems.Add(My.Resources.REPORT_DetailReportWord)
        IT.Tag = "Detailreport"
        ' The item stays in the list even without Word. Only its enabled state depends on
        ' IsOfficeInstalled, and double-click ignores disabled items.
        SetItemEnabled(IT, IsOfficeInstalled("Word"))
        Me.lstReportList.Items.Add(IT)

        'Excel-Berichte
        IT = New ListViewItem
        IT.ImageIndex = 2
        IT.SubItems.Add(String.Format("{0}: {1}", My.Resources.WORD_Diagram, My.Resources.WORD_DaysOfSickness))
        IT.Tag = "Krankheitsdiagramm"
        SetItemEnabled(IT, IsOfficeInstalled("Excel"))
        Me.lstReportList.Items.Add(IT)

        ' Each report plugin adds one item whose Tag is its RdlcName, which is the key that
        ' GetReportPluginByRdlcName later uses. For Office types, the enum name ("Excel" or
        ' "Word") is passed to IsOfficeInstalled. Other types are always enabled.
        If PluginManager.Instance.ValidInterface Then
            For Each plugin In PluginManager.Instance.GetPluginsByType(PluginInterface.PluginType.Report)
                Dim rp = CType(plugin, PluginInterface.IReportPlugin)
                IT = New ListViewItem
                IT.SubItems.Add(plugin.DisplayName)
                IT.Tag = rp.RdlcName
                Select Case rp.ReportPluginType
                    Case PluginInterface.ReportPluginType.Excel
                        SetItemEnabled(IT, IsOfficeInstalled(rp.ReportPluginType.ToString))
                        IT.ImageIndex = 1
                    Case PluginInterface.ReportPluginType.Word
                        SetItemEnabled(IT, IsOfficeInstalled(rp.ReportPluginType.ToString))
                        IT.ImageIndex = 2
                    Case Else
                        SetItemEnabled(IT, True)
                        IT.ImageIndex = 0
                End Select
                Me.lstReportList.Items.Add(IT)

            Next
        End If

        ' Sorting comes before colouring so that the stripes follow the final row order.
        Me.lstReportList.Sort()
        ColorizeReportList()
    End Sub

    ''' <summary>
    ''' Alternates row colours, starting with white for the first row and then light yellow. Each
    ''' subitem gets the row colour too, so the whole row is striped.
    ''' </summary>
    Private Sub ColorizeReportList()
        Dim backgroundcol As Boolean = False
        For Each item As ListViewItem In Me.lstReportList.Items
            If backgroundcol Then
                item.BackColor = Color.FromArgb(255, 255, 192)
            Else
                item.BackColor = Color.White
            End If
            For n As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(n).BackColor = item.BackColor
            Next
            backgroundcol = Not backgroundcol
        Next
    End Sub

#Region "Options enable and disable"

    Private Sub lstReportList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReportList.DoubleClick
        ' Disabled items, such as Office reports with no Office installed, do nothing on
        ' double-click. For enabled ones the visibility is set first, then Print replaces Continue
        ' and the Tag becomes the selected report.
        If IsItemEnabled(Me.lstReportList.SelectedItems(0)) Then
            ProofVisibility()
            btnContinue.Visible = False
            btnPrint.Visible = True
            _selectedReport = lstReportList.SelectedItems(0).Tag

            If Me.lstReportList.SelectedItems.Count > 0 Then
                lblImage.ImageIndex = Me.lstReportList.SelectedItems(0).ImageIndex
                lblReportName.Text = Me.lstReportList.SelectedItems(0).SubItems(1).Text
            End If

            ' Lets the form repaint the changed controls before the handler returns.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Resets the shared date and year controls. cboOrgUnits, tiSettings and the selected tab are
    ''' not reset here, so they keep their previous state unless a case below sets them.
    ''' </summary>
    Private Sub AllHidden()
        cboReportYear.Visible = False
        dtiDeadLine.Visible = False
        dtiFrom.Visible = False
        dtiUntil.Visible = False
        lblDeadline.Visible = False
        lblReportYear.Visible = False
        lblUntil.Visible = False
        tiSelectionSettings.Visible = False
    End Sub

    Private Sub ProofVisibility()
        AllHidden()

        If Me.lstReportList.SelectedItems.Count > 0 Then
            ' These case labels must equal the Tags given in InitReportList exactly. Unknown Tags
            ' are treated as plugin reports.
            Select Case Me.lstReportList.SelectedItems(0).Tag.ToString
                Case "DetailReport.rdlc"
                    cboReportYear.Visible = True
                    dtiFrom.Visible = True
                    lblUntil.Visible = True
                    dtiUntil.Visible = True


                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "GetUser.rdlc"
                    tcReportOptions.SelectedTab = tiSettings
                Case "EmployeeList.rdlc"
                    cboOrgUnits.Visible = True
                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "RemainingLeave.rdlc"
                    dtiDeadLine.Visible = True
                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "RemainingLeaveYear.rdlc"
                    dtiDeadLine.Visible = True
                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "RemainingLeave_bySpace.rdlc"
                    dtiFrom.Visible = True
                    lblUntil.Visible = True
                    dtiUntil.Visible = True

                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "Employee_OverTime.rdlc"
                    dtiFrom.Visible = True
                    lblUntil.Visible = True
                    dtiUntil.Visible = True

                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "Summary_BirthdayList.rdlc"

                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                Case "Jubilee.rdlc"

                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                ' The blank application form takes no options, so everything stays hidden after
                ' AllHidden.
                Case "BlancApplicationForm.rdlc"

                Case "SelectionEntries.rdlc"
                    ' Selection entries use their own tab instead of the general settings tab.
                    tiSettings.Visible = False
                    tiSelectionSettings.Visible = True

                    tcReportOptions.SelectedTab = tiSelectionSettings
                Case "DynamicReport.rdlc"
                    dtiFrom.Visible = True
                    lblUntil.Visible = True
                    dtiUntil.Visible = True

                    tiSettings.Visible = True
                    ' Presets the range to the whole previous month. For example, when run in
                    ' March, From becomes the first of February at 00:00:00. Until becomes the
                    ' last of February at 23:59:59, with DaysInMonth choosing 28 or 29.
                    Dim firstOfPreviousMonth = Now.AddMonths(-1)
                    Dim minDate As New DateTime(firstOfPreviousMonth.Year, firstOfPreviousMonth.Month, 1, 0, 0, 0)
                    Dim maxDate As New DateTime(firstOfPreviousMonth.Year, firstOfPreviousMonth.Month, DateTime.DaysInMonth(firstOfPreviousMonth.Year, firstOfPreviousMonth.Month), 23, 59, 59)
                    Me.dtiFrom.Value = minDate
                    Me.dtiUntil.Value = maxDate
                    tcReportOptions.SelectedTab = tiSettings

                Case "Detailreport"
                    cboReportYear.Visible = True
                    dtiFrom.Visible = True
                    lblUntil.Visible = True
                    dtiUntil.Visible = True

                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                    Application.DoEvents()
                Case "Krankheitsdiagramm"
                    cboReportYear.Visible = True
                    dtiFrom.Visible = True
                    lblUntil.Visible = True
                    dtiUntil.Visible = True

                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                    Application.DoEvents()
                Case Else
                    ' Plugin reports are identified by the RdlcName stored in Tag when the list
                    ' was built.
                    Dim reportName As String = Me.lstReportList.SelectedItems(0).Tag
                    If PluginManager.Instance.ValidInterface AndAlso Not IsNothing(PluginManager.Instance.GetReportPluginByRdlcName(reportName)) Then

                        Dim plugin = PluginManager.Instance.GetReportPluginByRdlcName(reportName)
                        Dim pluginConf = plugin.GetConfiguration(True)

                        Dim defaultPluginSettingKey As String = String.Empty

                        ' Plugins using the default selection options get no settings tab here.
                        If plugin.ReportPluginOptions = PluginInterface.ReportPluginOptionsType.DefaultSelectionOptions Then
                            tiSettings.Visible = False
                        End If

                        If plugin.ReportPluginOptions <> PluginInterface.ReportPluginOptionsType.DefaultSelectionOptions Then
                            ' Other plugins first try their own default options. Only when
                            ' LoadPluginDefaultOptions returns False is the generic from/until
                            ' range shown.
                            If LoadPluginDefaultOptions(plugin) = False Then
                                dtiFrom.Visible = True
                                lblUntil.Visible = True
                                dtiUntil.Visible = True

                                tiSettings.Visible = True
                                tcReportOptions.SelectedTab = tiSettings
                            End If
                        End If
                        Application.DoEvents()
                    End If
            End Select
        End If
    End Sub

#End Region

End Class
