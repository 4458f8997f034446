Option Strict Off

Imports System.Collections.Generic
Imports DevComponents.DotNetBar
Imports EvroLor.Utils
Imports EvroLor.AbsenceManagement
Imports EvroLor.TimeLine
Imports EvroLor.UserManagement
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.ErrorManagement
Imports DevComponents.Tree

Partial Public Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "Member"

    ''' <summary>
    ''' The logger is named after the declaring type, which is found through reflection on the
    ''' current method.
    ''' </summary>
    Private ReadOnly Log As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' RefreshCalendarEntryTypes lists only the entries held in this list; it starts empty.
    ''' </summary>
    Private _calendarEntryTypes As New CalendarEntryTypeList
    Private _entryDateChanged As Boolean = False
    Private _expDateChanged As Boolean = False
    Private _annualLeaveDefaultChanged As Boolean = False
    Private _dayCalculationRulesChanged As Boolean = False
    Private _actYear As Integer = 0

#End Region


#Region "Controls"

#End Region


#Region "Constructors"

    ''' <summary>
    ''' Erstellt einen neuen Benutzer.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _user = New AbsenceUser
    End Sub

    ''' <summary>
    ''' Entweder der übergebene Benutzer wird bearbeitet, oder ein neuer erstellt
    ''' </summary>
    ''' <param name="euser">Zu editierender Benutzer oder Neuerstellung durch NEW bzw. leer</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal euser As AbsenceUser)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' A user with ID 0 counts as new and is not fetched; any other user is reloaded by ID with
        ' the four load flags set to True.
        If euser.ID <> 0 Then
            _user = Program.UM4.GetUser(euser.ID, True, True, True, True)
        End If
    End Sub

#End Region


#Region "Methodes"

    ''' <summary>
    ''' Flattens a holiday list tree depth-first, with each parent placed before its children; e.g.
    ''' A with children B (which has child C) and D yields A, B, C, D.
    ''' </summary>
    Private Function GetSequencialHolidayLists(dl As Datelist) As DateListCollection
        Dim resultDroDL As New DateListCollection
        resultDroDL.Add(dl)
        For Each Child As Datelist In dl.Children
            resultDroDL.AddRange(GetSequencialHolidayLists(Child))
        Next
        Return resultDroDL
    End Function

    ''' <summary>
    ''' Fills the holiday combo with every list and sub-list, then selects the user's stored default
    ''' list, falling back to the global default region and finally to the "no selection" entry.
    ''' </summary>
    Private Sub FillHolidayList()
        Dim holidayLists As DateListCollection = Program.UM4.GetHolidays
        Dim sequencialHolidayLists As New DateListCollection
        For Each holidayList As Datelist In holidayLists
            sequencialHolidayLists.AddRange(GetSequencialHolidayLists(holidayList))
        Next

        cboHolidayList.Items.Clear()
        Dim noSelectionItem As New ComboBoxItem(My.Resources.WORD_NoSelection, My.Resources.WORD_NoSelection)
        noSelectionItem.Tag = New Datelist
        cboHolidayList.Items.Add(noSelectionItem)

        cboHolidayList.Items.AddRange(sequencialHolidayLists.Select(Function(Dl As Datelist)
                                                                        Dim item As New ComboBoxItem(Dl.DateListName, Dl.DateListName)
                                                                        item.Tag = Dl
                                                                        Return item
                                                                    End Function).ToArray)

        Dim useDefaultRegion As Boolean = _user.ID = 0 OrElse _user.DefaultHolidayDateList Is Nothing
        If Not useDefaultRegion Then
            Dim foundDefaultItem As Boolean = False
            For Each holidayList As ComboBoxItem In cboHolidayList.Items
                Dim dl As Datelist = TryCast(holidayList.Tag, Datelist)
                If dl IsNot Nothing AndAlso dl.DateListID = _user.DefaultHolidayDateList.DateListID Then
                    cboHolidayList.SelectedItem = holidayList
                    foundDefaultItem = True
                    Exit For
                End If
            Next
            useDefaultRegion = Not foundDefaultItem
        End If

        If useDefaultRegion Then
            ' The global parameter is parsed as the DateListID to look for among the combo
            ' entries.
            Dim defaultID As Integer = Integer.Parse(Program.UM4.GetGlobalParameter("DEFAULT_EMPLOYEE_REGION"))
            For Each holidayList As ComboBoxItem In cboHolidayList.Items
                Dim dl As Datelist = TryCast(holidayList.Tag, Datelist)
                If dl IsNot Nothing AndAlso dl.DateListID = defaultID Then
                    cboHolidayList.SelectedItem = holidayList
                    Exit For
                End If
            Next
            ' If no entry carries the default region's ID, the first entry ("no selection") is
            ' chosen.
            If cboHolidayList.SelectedItem Is Nothing Then
                cboHolidayList.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub LoadSkills()
        Dim skills As SkillList = Program.UM4.GetUserSkills(_user)
        Dim skillCats As SkillCategoryList = Program.UM4.GetSkillCategories

        ' erst einmal die SkillCategory KeineKategorie setzen
        Dim nNoCategory As DevComponents.AdvTree.Node = Me.tvSkillCheck.Nodes.Find("nNoCategory", False)(0)
        ' The Tag must hold a SkillCategory, because the loops below cast the Tag of every
        ' top-level node to SkillCategory.
        nNoCategory.Tag = New SkillCategory
        nNoCategory.Nodes.Clear()

        ' nun alle kategorien leeren und neu anfügen
        Dim tempNodeColl As New DevComponents.AdvTree.NodeCollection
        ' Nodes to remove are gathered first and removed in a second loop, since removing from
        ' Nodes while enumerating it would break the For Each.
        For Each n As DevComponents.AdvTree.Node In Me.tvSkillCheck.Nodes
            If CType(n.Tag, SkillCategory).ID > 0 Then
                tempNodeColl.Add(n)
            End If
        Next
        For Each n As DevComponents.AdvTree.Node In tempNodeColl
            Me.tvSkillCheck.Nodes.Remove(n)
        Next


        For Each s As SkillCategory In skillCats
            AddCategory(s)
        Next

        ' Skills einfügen und Prozentwerte im User liegenden
        For Each sk As Skill In skills
            For Each n As DevComponents.AdvTree.Node In Me.tvSkillCheck.Nodes
                If CType(n.Tag, SkillCategory).ID = sk.Category.ID Then
                    AddSkillNode(n, sk)
                    Exit For
                End If
            Next
        Next
        Me.tvSkillCheck.ExpandAll()
    End Sub

    ''' <summary>
    ''' Adds one row per year returned for the user, with the statistics evaluated up to the end of
    ''' that year; Tag keeps the year for later lookups.
    ''' </summary>
    Private Sub LoadRemainingLeave()
        Try
            lstRemainingLeave.Items.Clear()
            lstRemainingLeave.ShowItemToolTips = True

            For Each yr As Integer In Program.UM4.GetUsersYearsList(_user, False)
                Dim yrStats As VacationYearStatistics = Program.UM4.GetVacationYearStatisticsForUserWithID(_user.ID, yr, AbsenceManagementUtil.EndOfYear(yr), False, DateTime.MinValue, DateTime.MinValue)

                Dim vitem As New ListViewItem
                ' A bold copy of the row font is used for the carried, entitlement, expired and
                ' remaining columns.
                Dim bFont As New Drawing.Font(vitem.Font, FontStyle.Bold)

                vitem.Tag = yr
                vitem.Text = yr.ToString
                ' "0.##" drops trailing zeros, e.g. 12.50 shows as "12.5" and 3.456 as "3.46"; "
                ' [m]" marks carried leave that was set manually.
                vitem.SubItems.Add((yrStats.CarriedLeave).ToString("0.##") &
                                   If(yrStats.CarriedLeaveIsModified, " [m]", ""), vitem.ForeColor, vitem.BackColor, bFont)
                vitem.SubItems.Add((yrStats.LeavePaidBeforeExpiry).ToString("0.##"))
                vitem.SubItems.Add((yrStats.AnnualLeave).ToString("0.##"))
                vitem.SubItems.Add((yrStats.SpecialLeave).ToString("0.##"))
                vitem.SubItems.Add((yrStats.LeaveModifiersTotal).ToString("0.##"))

                vitem.SubItems.Add((yrStats.LeaveEntitlement).ToString("0.##"), vitem.ForeColor, vitem.BackColor, bFont)

                vitem.SubItems.Add((yrStats.LeaveSubtractionsApproved).ToString("0.##"))
                vitem.SubItems.Add((yrStats.LeaveSubtractionsRequested).ToString("0.##"))
                vitem.SubItems.Add((yrStats.ExpiredLeave).ToString("0.##"), vitem.ForeColor, vitem.BackColor, bFont)
                vitem.SubItems.Add((yrStats.LeavePaidAfterExpiry).ToString("0.##"))
                vitem.SubItems.Add((yrStats.LeaveRemaining).ToString("0.##"), vitem.ForeColor, vitem.BackColor, bFont)

                lstRemainingLeave.Items.Add(vitem)
            Next

        Catch ex As Exception
            Log.Error("Loading the remaining leave statistics failed.", ex)
        End Try
        ColorizeRemLeave()
    End Sub
    ''' <summary>
    ''' Only writes a debug log entry; no leave data is loaded.
    ''' </summary>
    Private Sub LoadRemainingLeaveNewUser()
        ' Beim Erstellen eines neuen MA! _User ist dann Nothing!
        Log.Debug("Ermittlung der Jahresdaten bei Erstellen des Mitarbeiters.")

    End Sub

    ''' <summary>
    ''' Fills the overtime labels for the year of the selected leave row, or for the current year
    ''' when nothing is selected.
    ''' </summary>
    Private Sub LoadOvertime()
        Dim ottStatistics As New CalendarEntryList
        Try
            If lstRemainingLeave.SelectedItems.Count > 0 Then
                Dim year As Integer = lstRemainingLeave.SelectedItems(0).Tag
                Dim dtFrom As New DateTime(year, 1, 1)
                ' The range ends one second before the next New Year, e.g. for 2024 it runs from
                ' 01.01.2024 00:00:00 to 31.12.2024 23:59:59.
                Dim dtTo As New DateTime(year + 1, 1, 1)
                dtTo = dtTo.AddSeconds(-1)
                ottStatistics = Program.UM4.GetOvertimeEntriesOfUser(_user, dtFrom, dtTo, False, False, True)

                ' Available hours are the previous year's carried overtime plus this year's total,
                ' e.g. 5.5 + 3.25 gives "8.75"; "0.00" always shows two decimals.
                lblAvaliable.Text = Math.Round((Program.UM4.GetOverTimeLeaveOfPrevYearInHours(_user, year) + ottStatistics.TotalOvertimeInHours), 2).ToString("0.00")
                lblCarry.Text = Math.Round((Program.UM4.GetOverTimeLeaveOfPrevYearInHours(_user, year)), 2).ToString("0.00")
            Else
                Dim dtFrom As New DateTime(Now.Year, 1, 1)
                Dim dtTo As New DateTime(Now.Year + 1, 1, 1)
                dtTo = dtTo.AddSeconds(-1)
                ottStatistics = Program.UM4.GetOvertimeEntriesOfUser(_user, dtFrom, dtTo, False, False, True)

                lblAvaliable.Text = Math.Round((Program.UM4.GetOverTimeLeaveOfPrevYearInHours(_user, Now.Year) + ottStatistics.TotalOvertimeInHours), 2).ToString("0.00")
                lblCarry.Text = Math.Round((Program.UM4.GetOverTimeLeaveOfPrevYearInHours(_user, Now.Year)), 2).ToString("0.00")
            End If

            lblTotal.Text = Math.Round(ottStatistics.OvertimeMadeInHours, 2).ToString("0.00")
            lblTaken.Text = Math.Round(ottStatistics.OvertimeTakenInHours, 2).ToString("0.00")


        Catch ex As Exception
            Log.Error("Loading the overtime statistics failed.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns an existing top-level node whose Tag category has the same ID, so repeated category
    ''' IDs produce no duplicate nodes; otherwise it appends a new node with image 0.
    ''' </summary>
    Private Function AddCategory(ByVal cat As SkillCategory) As DevComponents.AdvTree.Node

        For Each n As DevComponents.AdvTree.Node In Me.tvSkillCheck.Nodes
            If n.Tag IsNot Nothing AndAlso CType(n.Tag, SkillCategory).ID = cat.ID Then
                Return n
            End If
        Next

        Dim node As New DevComponents.AdvTree.Node(cat.Name)
        node.ImageIndex = 0
        node.Tag = cat
        Me.tvSkillCheck.Nodes.Add(node)

        Return node

    End Function

    ''' <summary>
    ''' The skill node gets a second cell hosting a 0–100 NumericUpDown that shows the skill's
    ''' percentage; spaces are removed from the name to build the node and control names.
    ''' </summary>
    Private Function AddSkillNode(ByVal parentNode As DevComponents.AdvTree.Node, ByVal sk As Skill) As DevComponents.AdvTree.Node

        Dim node As New DevComponents.AdvTree.Node(sk.Name)
        node.ImageIndex = 1
        node.Name = sk.Name.Replace(" ", "")
        node.Tag = sk

        Dim cellPercent As New DevComponents.AdvTree.Cell("cell" & sk.Name.Replace(" ", "") & "Percent")
        cellPercent.HostedControl = CreateCreateNummeric("num" & sk.Name.Replace(" ", "") & "Percent")
        node.Cells.Add(cellPercent)
        ' NumericUpDown throws an ArgumentOutOfRangeException for values outside 0 to 100, so
        ' sk.Percent must lie in that range.
        CType(cellPercent.HostedControl, NumericUpDown).Value = sk.Percent

        parentNode.Nodes.Add(node)
        Return node

    End Function

    ''' <summary>
    ''' Builds a read-only drop-down with Yes at index 0 and No at index 1.
    ''' </summary>
    Private Function CreateYesNoComboBox(ByVal name As String) As System.Windows.Forms.Control

        Dim cbo As New ComboBoxEx() With {.Name = name}
        cbo.Items.Add(My.Resources.WORD_Yes)
        cbo.Items.Add(My.Resources.WORD_No)
        cbo.SelectedIndex = 0 'ja als default
        cbo.DropDownStyle = ComboBoxStyle.DropDownList
        Return cbo

    End Function

    Private Function CreateCreateNummeric(ByVal name As String) As System.Windows.Forms.Control

        Dim num As New NumericUpDown() With _
            {.Name = name, .Minimum = 0, .Maximum = 100, .Value = 0}
        Return num

    End Function

    ''' <summary>
    ''' Shades the authorisation rows alternately, white first and then light yellow, and copies
    ''' each row colour to its subitems so the whole row is shaded.
    ''' </summary>
    Private Sub Colorize()
        Dim gray As Boolean = False
        For Each item As ListViewItem In lstvAuthorisations.Items
            If gray Then
                item.BackColor = Color.FromArgb(255, 255, 192)
            Else
                item.BackColor = Color.White
            End If
            For index As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(index).BackColor = item.BackColor
            Next
            gray = Not gray
        Next
    End Sub

    ''' <summary>
    ''' Alternates the row colours of the org-unit authorisation list in the same way as Colorize.
    ''' </summary>
    Private Sub ColorizeOrgAuth()
        Dim gray As Boolean = False
        For Each item As ListViewItem In lstvAssignedAuthForOrgUnit.Items
            If gray Then
                item.BackColor = Color.FromArgb(255, 255, 192)
            Else
                item.BackColor = Color.White
            End If
            For index As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(index).BackColor = item.BackColor
            Next
            gray = Not gray
        Next
    End Sub

    ''' <summary>
    ''' Alternates row colours like Colorize and, for years with manually set carried leave, adds a
    ''' tooltip naming the user who set it; ShowItemToolTips was enabled in LoadRemainingLeave.
    ''' </summary>
    Private Sub ColorizeRemLeave()
        Dim gray As Boolean = False
        For Each item As ListViewItem In lstRemainingLeave.Items
            If gray Then
                item.BackColor = Color.FromArgb(255, 255, 192)
            Else
                item.BackColor = Color.White
            End If

            Dim year As Integer = CType(item.Tag, Integer)
            ' The statistics for each year are queried again here, using the year kept in the
            ' row's Tag.
            Dim yrStats As VacationYearStatistics = Program.UM4.GetVacationYearStatisticsForUserWithID(_user.ID, year, AbsenceManagementUtil.EndOfYear(year), False, DateTime.MinValue, DateTime.MinValue)

            If yrStats.CarriedLeaveIsModified Then
                item.ToolTipText = (My.Resources.WORD_ManuallySetByUser & " " & Program.UM4.GetUserOrDefault(yrStats.CarriedLeaveModificationUserID, False).UserFullName)
            End If

            For index As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(index).BackColor = item.BackColor
            Next
            gray = Not gray
        Next
    End Sub

    ''' <summary>
    ''' Lists every right except UM_OPTIONS_RESTRICTED, with a check mark on each right the user
    ''' holds directly.
    ''' </summary>
    Private Sub FillAuthorisations()
        ' Authorisations eintragen


        lstvAuthorisations.Items.Clear()

        Dim rights As AuthorisationList = Program.UM4.GetRightsList
        Dim newRight As ListViewItem


        ' Matching rights are collected first and removed afterwards, since the list cannot change
        ' while the For Each enumerates it.
        Dim ToBeRemovedAuthCol As New AuthorisationList
        For Each rgh As Authorisation In rights
            If rgh.ID = "UM_OPTIONS_RESTRICTED" Then
                ToBeRemovedAuthCol.Add(rgh)
            End If
        Next
        For Each rgh As Authorisation In ToBeRemovedAuthCol
            rights.Remove(rgh)
        Next

        For Each rgh As Authorisation In rights
            newRight = New ListViewItem(rgh.Description)
            newRight.Tag = rgh
            newRight.Checked = False

            If _user.HasOwnAuthorisation(rgh.ID) Then
                newRight.Checked = True
            End If

            ' For a new user, the half-day right starts checked when the global parameter
            ' ALLOW_HALF_DAY_ENTRIES is "1".
            If Not _user Is Nothing AndAlso _user.ID = 0 AndAlso Program.UM4.GetGlobalParameter("ALLOW_HALF_DAY_ENTRIES") = "1" AndAlso rgh.ID = "UM_ENTRY_HALF_DAYS_ALLOWED" Then
                newRight.Checked = True
            End If

            lstvAuthorisations.Items.Add(newRight)
        Next

        Colorize()

    End Sub

    ''' <summary>
    ''' Shows only those rights of the user's org unit that the user holds through that unit;
    ''' columns are unit name, right description and level text.
    ''' </summary>
    Private Sub FillOrgUnitAuthorisations()
        lstvAssignedAuthForOrgUnit.Items.Clear()

        Dim rights As AuthorisationList = _user.OrgUnit.Authorisations
        Dim newRight As ListViewItem

        For Each rgh As Authorisation In rights
            newRight = New ListViewItem(_user.OrgUnit.Name)
            newRight.SubItems.Add(rgh.Description)
            newRight.SubItems.Add(_user.OrgUnitLevelString)
            newRight.Tag = rgh
            newRight.Checked = False


            If _user.HasUnitAuthorisation(rgh.ID) Then
                lstvAssignedAuthForOrgUnit.Items.Add(newRight)
            End If
        Next
        ColorizeOrgAuth()
    End Sub

    Private Sub FillOrgUnitRanks()
        lstvUserRanks.Items.Clear()
        Dim ranks As IEnumerable(Of AbsenceOrganisationalUnit) = Program.UM4.GetOrganisationalUnitListOfUser(_user).Cast(Of AbsenceOrganisationalUnit)

        For Each organisation As AbsenceOrganisationalUnit In ranks
            ' Level 1 and level 2 get a rank label; any other level adds no row.
            Select Case organisation.OrgUnitLevelOfLoggedUser
                Case 1
                    lstvUserRanks.Items.Add(New ListViewItem(New String() {organisation.Name, My.Resources.WORD_Rank_TA}))
                Case 2
                    lstvUserRanks.Items.Add(New ListViewItem(New String() {organisation.Name, My.Resources.WORD_Rank_AL}))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the approval list only when the user-defined option is selected; otherwise it stays
    ''' empty after the Clear.
    ''' </summary>
    Private Sub RefreshCalendarEntryTypes()

        '-----------------------------------------------------------------------------------
        ' ---------- hier wird festgelegt, welcher CLanderEntryType von den BENUTZERN bearbeitet werden darf
        '--------------------------------------------------------------------
        ' alles ausblende, was man  öschen und neu einbauen muss

        Me.lstvAbsencesAuthorise.Items.Clear()
        Dim item As ListViewItem
        If Me.rbtnUserDefined.Checked Then
            ' Benutzerdefiniert- nur die für die App sichtbaren
            For Each s As CalendarEntryType In Me._calendarEntryTypes
                ' Only entry types that are visible in the app are listed, shown in their own
                ' colours and checked by default.
                If s.VisibleInApp Then
                    ' wenn der CLaenderyType  für die App sichtbar ist, dann wird er eingetragen
                    item = New ListViewItem
                    item.Text = s.AbsName
                    item.Tag = s
                    item.BackColor = Color.FromArgb(s.BackColor)
                    item.ForeColor = Color.FromArgb(s.ForeColor)
                    item.SubItems.Add(s.ClassLabel)
                    item.SubItems.Add(s.Visible.ToString())

                    For Each i As ListViewItem.ListViewSubItem In item.SubItems
                        i.BackColor = Color.FromArgb(s.BackColor)
                        i.ForeColor = Color.FromArgb(s.ForeColor)
                    Next
                    ' Every listed type starts checked; a stored setting below replaces this with
                    ' its NeedsApproval value, so a type with no setting stays checked.
                    item.Checked = True
                    Me.lstvAbsencesAuthorise.Items.Add(item)
                End If
            Next

            ' Each stored setting is matched by entry type ID against every listed row, which
            ' takes settings × rows comparisons.
            Dim ceatSettingList As CalendarEntryTypeApprovalSettingList = Program.UM4.GetCalendarEntryApprovalSettingsOfUser(Me._user)
            For Each ceatSetting As CalendarEntryTypeApprovalSetting In ceatSettingList
                For Each li As ListViewItem In Me.lstvAbsencesAuthorise.Items
                    Dim ceat As CalendarEntryType = DirectCast(li.Tag, CalendarEntryType)

                    If ceatSetting.CalEntryType.ID = ceat.ID Then
                        li.Checked = ceatSetting.NeedsApproval
                    End If
                Next
            Next
        End If
    End Sub

#End Region


#Region "Events"

#End Region

End Class
