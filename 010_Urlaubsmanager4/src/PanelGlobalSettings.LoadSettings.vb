' Fills the global settings panel from the application's stored global parameters and writes
' attribute and skill edits back to the store. LoadSettings turns each parameter string into a
' switch, check box, number or text, and sets init to True only after every control is filled. The
' business-year and expiration combo boxes must already hold month names before their Load methods
' pick an index, and changing the expiration month refills the day list. Attributes and skills are
' shown in trees whose nodes carry the underlying objects in Tag or DataKey. The Save methods read
' the edited cells back from those nodes, and SaveSkills first works through the pending deleted
' and changed lists, then reloads the tree.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.DirectoryServices.AccountManagement
Imports System.IO
Imports System.Net.Mail
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports EvroLor
Imports EvroLor.Absence
Imports EvroLor.Data
Imports EvroLor.ErrorManagement
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Schedule
Imports DynamicReports.Reports
Imports Microsoft.Exchange.WebServices.Autodiscover
Imports Microsoft.Exchange.WebServices.Data
Imports Microsoft.Office.Interop
Imports Microsoft.SqlServer.Management.Smo
Imports ReportHelpers.Reports
Imports UM.Main
Imports UMLib
Imports Urlaubsmanager4.Database
Imports Urlaubsmanager4.SettingEnumerators
Imports Urlaubsmanager4.Reports
Imports Urlaubsmanager4.UI.PopUp

Partial Public Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl

#Region "Globale Einstellungen laden"

#Region "LoadSettings"
    ''' <summary>
    ''' Most flags count as on only when the parameter is exactly "1", so a missing or unrecognised
    ''' value shows as off. SHOW_JUBILEES, SEND_ENTRY_CONFIRMATION, DISABLE_AUTOMATIC_UPDATES, the
    ''' *_ACTION keys and the picture keys follow different rules, noted below.
    ''' </summary>
    Private Sub LoadSettings()
        'Urlaubsanträge berechnen
        If Program.UM4.GetGlobalParameter("CALCULATE_APPLICATIONS") = "1" Then
            sbtnCalculateLeaveRequests.Value = True
        Else
            sbtnCalculateLeaveRequests.Value = False
        End If

        'Urlaubstage aufrunden
        If Program.UM4.GetGlobalParameter("ROUND_LEAVE") = "1" Then
            sbtnRoundAnnualLeave.Value = True
        Else
            sbtnRoundAnnualLeave.Value = False
        End If

        'Überstundenmodul aktivieren
        If Program.UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
            sbtnOvertimeModule.Value = True
        Else
            sbtnOvertimeModule.Value = False
        End If

        'Schichtmodul aktivieren
        If Program.UM4.GetGlobalParameter("SHIFT_MODULE") = "1" Then
            sbtnShiftModule.Value = True
        Else
            sbtnShiftModule.Value = False
        End If

        'Manager dürfen eigene Eigenschaften verändern
        If Program.UM4.GetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS") = "1" Then
            sbtnManagerEditOwnProperties.Value = True
        Else
            sbtnManagerEditOwnProperties.Value = False
        End If

        'Manager dürfen eigene Einträge genehmigen
        If Program.UM4.GetGlobalParameter("LEADER_MAY_APPROVE_OWN_ENTRIES") = "1" Then
            sbtnManagerCanApproveOwnEntries.Value = True
        Else
            sbtnManagerCanApproveOwnEntries.Value = False
        End If

        'Manager dürfen Organisationseinheiten verwalten
        If Program.UM4.GetGlobalParameter("LEADER_MAY_CHANGE_UNIT_PROPS") = "1" Then
            sbtnManagerCanEditOrgUnitProperties.Value = True
        Else
            sbtnManagerCanEditOrgUnitProperties.Value = False
        End If

        'Manager dürfen eigene Eigenschaften verändern
        If Program.UM4.GetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS") = "1" Then
            sbtnManagerEditOwnProperties.Value = True
        Else
            sbtnManagerEditOwnProperties.Value = False
        End If

        'Manager dürfen Eigenschaften der Mitarbeiter verändern
        If Program.UM4.GetGlobalParameter("LEADER_MAY_EDIT_EMP_PROPS") = "1" Then
            sbtnManagerCanEditEmployeeProperties.Value = True
        Else
            sbtnManagerCanEditEmployeeProperties.Value = False
        End If

        'Vertreter übernehmen Manager-Rechte
        If Program.UM4.GetGlobalParameter("DEPUTY_PERMISSION_INHERITANCE") = "1" Then
            sbtnSubstituteInheritUserRights.Value = True
        Else
            sbtnSubstituteInheritUserRights.Value = False
        End If

        'Zeitwirtschaften dürfen Eigenschaften der Mitarbeiter verändern
        If Program.UM4.GetGlobalParameter("TA_CAN_EDIT_EMPS") = "1" Then
            sbtnTACannEditEmployeeProperties.Value = True
        Else
            sbtnTACannEditEmployeeProperties.Value = False
        End If

        'Berechtigungsvererbung
        If Program.UM4.GetGlobalParameter("PERMISSION_INHERITANCE") = "1" Then
            sbtnPermissionsInheritance.Value = True
        Else
            sbtnPermissionsInheritance.Value = False
        End If

        'Email Benachrichtigungen
        If Program.UM4.GetGlobalParameter("PERMISSION_INHERITANCE_MAIL") = "1" Then
            sbtnPermissionsInheritEmail.Value = True
        Else
            sbtnPermissionsInheritEmail.Value = False
        End If

        'Annehmender Vertreter muss bestätigen
        If Program.UM4.GetGlobalParameter("DEPUTY_MUST_APPROVE") = "1" Then
            sbtnDeputyMustApprove.Value = True
        Else
            sbtnDeputyMustApprove.Value = False
        End If

        'Überschreitung des Resturlaubs erlauben
        If Program.UM4.GetGlobalParameter("REMAINING_LEAVE_OVERRUN") = "1" Then
            sbtnOverrunReaningLeave.Value = True
        Else
            sbtnOverrunReaningLeave.Value = False
        End If

        'Geburtstage anzeigen
        If Program.UM4.GetGlobalParameter("SHOW_BIRTHDAYS") = "1" Then
            sbtnDisplayBirthdays.Value = True
        Else
            sbtnDisplayBirthdays.Value = False
        End If

        'Jubliäen anzeigen
        Select Case Program.UM4.GetGlobalParameter("SHOW_JUBILEES")
            Case "0"
                sbtnDisplayAnniversaries.Value = False
            Case "1"
                sbtnDisplayAnniversaries.Value = True
            Case Else
                sbtnDisplayAnniversaries.Value = sbtnDisplayBirthdays.Value
        End Select

        'Zusätzliche Monatszeilen im Browser anzeigen
        'Standard ist aus!
        Select Case Program.UM4.GetGlobalParameter("SHOW_ADD_MONTH_WEBMODUL")
            Case "0"
                sbtnDisplayAddMonthInWeb.Value = False
            Case "1"
                sbtnDisplayAddMonthInWeb.Value = True
            ' Any value other than "1" leaves the extra month rows off, the same as "0".
            Case Else
                sbtnDisplayAddMonthInWeb.Value = False
        End Select

        'Halbe Urlaubstage
        If Program.UM4.GetGlobalParameter("ALLOW_HALF_DAY_ENTRIES") = "1" Then
            sbtnAllowHalfDays.Value = True
        Else
            sbtnAllowHalfDays.Value = False
        End If

        'Automatische Updates zulassen
        If Program.UM4.GetGlobalParameter("DISABLE_AUTOMATIC_UPDATES") = "1" Then
            sbtnAutoUpdate.Value = False
        Else
            sbtnAutoUpdate.Value = True
        End If

        'Synchronisation der Benutzer mit der AD
        If Program.UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") = "1" Then
            sbtnSync.Value = True
        Else
            sbtnSync.Value = False
        End If

        'Alle ALs benachrichtigen
        If Program.UM4.GetGlobalParameter("NOTIFY_ALL_ALS") = "1" Then
            sbtnNotifyAllALs.Value = True
        Else
            sbtnNotifyAllALs.Value = False
        End If

        'Meldung bei Erreichen des Limits
        If Program.UM4.GetGlobalParameter("REMAINING_LEAVE_EXCEEDING_ACTION") = "ERROR" Then
            sbtnExceedingRemainingLeaveAction.Value = True
        Else
            sbtnExceedingRemainingLeaveAction.Value = False
        End If

        'Meldung bei Konflikt mit Vertreter
        If Program.UM4.GetGlobalParameter("DEPUTY_ENTRY_COLLISION_ACTION") = "ERROR" Then
            sbtnCollidesWithDeputyEntryAction.Value = True
        Else
            sbtnCollidesWithDeputyEntryAction.Value = False
        End If

        'Meldung bei Wochenenden/Feiertage 
        If Program.UM4.GetGlobalParameter("ABSENCE_EXCLUSION_ACTION") = "ERROR" Then
            sbtnAbsenceExclusions.Value = True
        Else
            sbtnAbsenceExclusions.Value = False
        End If

        'Meldung bei außerhalb der Beschäftigungsdaten
        If Program.UM4.GetGlobalParameter("OUTSIDE_OF_EMPLOYMENT_DATES_ACTION") = "ERROR" Then
            sbtnOutsideOfEmploymentDates.Value = True
        Else
            sbtnOutsideOfEmploymentDates.Value = False
        End If

        'Meldung bei Überschreitung der Überstunden
        If Program.UM4.GetGlobalParameter("OVERTIME_EXCEEDING_ACTION") = "ERROR" Then
            sbtnMaxOvertimeAction.Value = True
        Else
            sbtnMaxOvertimeAction.Value = False
        End If

        'Überstundengrenze
        Dim maxOvertimeLimit As Integer
        ' A non-numeric value counts as 0. The stored number is divided by 60 for display, so "90"
        ' shows as 1.5. CDec makes the division decimal, so the fraction is kept.
        If Not Integer.TryParse(Program.UM4.GetGlobalParameter("OVERTIME_OVERCHARGE_LIMIT"), maxOvertimeLimit) Then
            maxOvertimeLimit = 0
        End If
        numMaxOvertimeOvercharge.Value = CDec(maxOvertimeLimit) / 60
        'E-Mailbenachrichtigung zu erstellenden Anträgen
        Select Case Program.UM4.GetGlobalParameter("SEND_ENTRY_CONFIRMATION")
            ' Only "0" turns confirmations off. Every other value, including an unset key, leaves
            ' them on.
            Case "0"
                sbtnEntryRequestConfirmations.Value = False
            Case Else
                sbtnEntryRequestConfirmations.Value = True
        End Select

        'Abwesende benötigen Bestätigung durch Manager
        If Program.UM4.GetGlobalParameter("REQUIRE_APPROVAL_BY_ABSENT") = "1" Then
            sbtnRequireAbsentApproval.Value = True
        Else
            sbtnRequireAbsentApproval.Value = False
        End If

        'Kein Bild
        'Benutzerdefinierten Bild
        'Standardbild
        'Einstellung, welches Bild angezeigt werden soll
        If Program.UM4.GetGlobalParameter("PICTURE_DO_NOT_SHOW") <> "0" Then
            rcbGSNoPicture.Checked = True
        Else
            rcbGSNoPicture.Checked = False
        End If
        If Program.UM4.GetGlobalParameter("PICTURE_SHOW_USER_DEFINED") <> "0" Then
            rcbGSUserPicture.Checked = True
        Else
            rcbGSUserPicture.Checked = False
        End If
        If Program.UM4.GetGlobalParameter("PICTURE_SHOW_COMMON") <> "0" Then
            rcbGSCommonPicture.Checked = True
        Else
            rcbGSCommonPicture.Checked = False
        End If

        'Netzwerk-Update
        If Program.UM4.GetGlobalParameter("UM_NETWORK_UPDATE") = "1" Then
            sbtnNetworkUpdate.Value = True
        Else
            sbtnNetworkUpdate.Value = False
        End If
        txtNetworkPath.Text = Program.UM4.GetGlobalParameter("UM_NETWORK_UPDATE_PATH")
        txtSetupParameter.Text = Program.UM4.GetGlobalParameter("UM_NETWORK_UPDATE_PARAMETER")

        ' The released switch stays disabled unless the setup file exists and its version can be
        ' read. An exception anywhere in the block, such as a bad path or an unparsable
        ' ProductVersion, is swallowed and leaves it disabled.
        sbtnVersionReleased.Enabled = False
        Try
            Dim setupExe As String = Path.Combine(txtNetworkPath.Text, "UM4Setup.exe")

            If File.Exists(setupExe) Then
                Dim versionBuildString As String = _
                    New Version(FileVersionInfo.GetVersionInfo(setupExe).ProductVersion).ToString & ".0"

                If Not String.IsNullOrWhiteSpace(versionBuildString) Then
                    sbtnVersionReleased.Enabled = True
                End If
                ' The version read from the setup file is stored in networkVersion and added to
                ' the label text.
                networkVersion = versionBuildString
                labelVersionReleased.Text &= " " & versionBuildString
                If String.Compare(Program.UM4.GetGlobalParameter("UM_NETWORK_UPDATE_VERSION"), versionBuildString) = 0 Then
                    sbtnVersionReleased.Value = True
                Else
                    sbtnVersionReleased.Value = False
                End If
            End If
        Catch ex As Exception

        End Try

        ' The default setup parameter is filled in only when neither a network path nor a
        ' parameter is stored.
        If String.IsNullOrWhiteSpace(txtNetworkPath.Text) AndAlso _
            String.IsNullOrWhiteSpace(txtSetupParameter.Text) Then
            txtSetupParameter.Text = "/qb+!"
        End If

        ' init becomes True only here, after all controls above have been filled.
        init = True
    End Sub
#End Region

#Region "LoadStartOfBusinessYear"
    ''' <summary>
    ''' Adding 0 to 11 months to January gives the month names in the current culture's format.
    ''' Index 0 is January, which LoadStartOfBusinessYear relies on.
    ''' </summary>
    Private Sub FillCboStartOfBusinessYear()
        Dim currentDate As New Date(1980, 1, 1)
        For i = 0 To 11
            cboStartOfBusinessYear.Items.Add(currentDate.AddMonths(i).ToString("MMMM"))
        Next
    End Sub
#End Region

#Region "LoadAllowHalfDay"
    ''' <summary>
    ''' Repeats the half-day step of LoadSettings, so that switch can be refreshed on its own.
    ''' </summary>
    Private Sub LoadAllowHalfDay()
        If Program.UM4.GetGlobalParameter("ALLOW_HALF_DAY_ENTRIES") = "1" Then
            sbtnAllowHalfDays.Value = True
        Else
            sbtnAllowHalfDays.Value = False
        End If
    End Sub
#End Region

#Region "LoadStartOfBusinessYear"
    ''' <summary>
    ''' The stored month is 1-based and the combo index is 0-based: "4" selects index 3 (April). A
    ''' non-numeric value falls back to January. FillCboStartOfBusinessYear must have run first.
    ''' </summary>
    Private Sub LoadStartOfBusinessYear()
        Dim startOfBusinessYear As Integer = 1
        If Not Integer.TryParse(Program.UM4.GetGlobalParameter("START_OF_BUSINESS_YEAR"), startOfBusinessYear) _
            Then startOfBusinessYear = 1
        cboStartOfBusinessYear.SelectedIndex = startOfBusinessYear - 1
    End Sub
#End Region

#Region "FillCboExpirationMonth"

    ''' <summary>
    ''' Items are the integers 1 to the month's length, so the index is the day minus 1. DaysInMonth
    ''' uses the current year, so February gets 28 or 29 days depending on today's year. A month
    ''' outside 1 to 12 throws in the Date constructor.
    ''' </summary>
    Private Sub FillCboExpirationDay(month As Integer)
        cboExpirationDay.Items.Clear()
        Dim currentDate As New Date(1980, month, 1)
        Dim days As Integer = currentDate.DaysInMonth(Date.Now.Year, month)
        For i = 1 To days Step 1
            cboExpirationDay.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Index 0 is January, matching the month number minus 1 used by the month change handler and
    ''' LoadExpirationDate.
    ''' </summary>
    Private Sub FillCboExpirationMonth()
        cboExpirationMonth.Items.Clear()
        Dim currentDate As New Date(1980, 1, 1)
        For i = 0 To 11
            cboExpirationMonth.Items.Add(currentDate.AddMonths(i).ToString("MMMM"))
        Next
    End Sub

#End Region

#Region "LoadExpirationDate"

    ''' <summary>
    ''' The stored value is "month-day", for example "3-31", which selects month index 2 and then
    ''' day index 30. The month must be set first, because that change refills the day list and
    ''' resets the day to index 0. An empty value clears both selections instead. Non-numeric parts,
    ''' or a value without a dash, make Integer.Parse or the index lookup throw.
    ''' </summary>
    Private Sub LoadExpirationDate()
        cboExpirationMonth.SelectedIndex = 0
        cboExpirationDay.SelectedIndex = 0

        Dim expirationDate As String = Program.UM4.GetGlobalParameter("ANNUAL_LEAVE_EXPIRATION")
        If String.IsNullOrWhiteSpace(expirationDate) Then
            btnClearExpiration_Click(Nothing, Nothing)
            Return
        End If

        Dim datecomps As String() = expirationDate.Split("-"c)
        cboExpirationMonth.SelectedIndex = Integer.Parse(datecomps(0)) - 1
        cboExpirationDay.SelectedIndex = Integer.Parse(datecomps(1)) - 1
    End Sub
#End Region

#Region "cboExpirationMonth_SelectedIndexChanged"
    ''' <summary>
    ''' The day list is always emptied. It is refilled for the chosen month (index + 1 is the month
    ''' number) and set to day 1 only when a month is selected, so with no month the day list stays
    ''' empty.
    ''' </summary>
    Private Sub cboExpirationMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboExpirationMonth.SelectedIndexChanged
        cboExpirationDay.Items.Clear()
        If Not cboExpirationMonth.SelectedItem Is Nothing Then
            FillCboExpirationDay(cboExpirationMonth.SelectedIndex + 1)
            cboExpirationDay.SelectedIndex = 0
        End If
    End Sub
#End Region

#Region "btnClearExpiration_Click"

    ''' <summary>
    ''' The month handler is called directly so the day list is emptied even when the month
    ''' selection was already empty and no change event fires.
    ''' </summary>
    Private Sub btnClearExpiration_Click(sender As Object, e As EventArgs) Handles btnClearExpiration.Click
        cboExpirationMonth.SelectedItem = Nothing
        cboExpirationDay.SelectedItem = Nothing
        cboExpirationMonth_SelectedIndexChanged(Nothing, Nothing)
    End Sub

#End Region

#Region "btnCancel_Click"
    ''' <summary>
    ''' When the panel is hosted in a pop-up, its form is closed. Otherwise _poppedupvalue is False
    ''' on this path, so False is written to the user setting and saved before OnClose is raised.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _openedvalue = False
        If _poppedupvalue Then
            Me.FindForm.Close()
        Else
            My.Settings.UM4_UI_PopUp_GlobalSettings = _poppedupvalue
            My.Settings.Save()
            RaiseEvent OnClose(False, _poppedupvalue, False)
        End If
    End Sub
#End Region

#Region "LoadAttributes"
    ''' <summary>
    ''' Locked attributes come from GetAttributeList(True) and custom ones from
    ''' GetAttributeList(False). Email, Personal number and Gender get no row, so SaveAttributes
    ''' never writes them either. The "nInternal" and "nCustom" nodes must already exist in the
    ''' tree, or the (0) index throws.
    ''' </summary>
    Private Sub LoadAttributes()
        Dim attributes As UserAttributeList = Program.UM4.GetAttributeList(True)
        Dim internalAttributes As Node = tvGSUserFieldsInformations.Nodes.Find("nInternal", False)(0)
        internalAttributes.Nodes.Clear()
        For Each att As UserAttribute In attributes
            If att.Name <> "Email" _
                AndAlso att.Name <> "Personal number" _
                AndAlso att.Name <> "Gender" _
                Then
                AddAttributeNode(internalAttributes, att)
            End If
        Next

        attributes = Program.UM4.GetAttributeList(False)
        Dim customAttributes As Node = tvGSUserFieldsInformations.Nodes.Find("nCustom", False)(0)
        customAttributes.Nodes.Clear()
        For Each att As UserAttribute In attributes
            AddAttributeNode(customAttributes, att)
        Next
    End Sub

    ''' <summary>
    ''' Spaces are removed from the name for the node and control names: "Personal number" becomes
    ''' "Personalnumber". After the node's own text cell, the data type becomes Cells(1) and the
    ''' visibility combo Cells(2), the index SaveAttributes reads.
    ''' </summary>
    Private Function AddAttributeNode(parentNode As Node, att As UserAttribute) As Node
        Dim node As New Node(att.Label)
        node.Name = att.Name.Replace(" ", "")
        ' The attribute object is kept in Tag so SaveAttributes can update that same object.
        node.Tag = att

        node.ImageIndex = 2

        node.Cells.Add(New Cell(att.DataType))

        Dim visibleCell As Cell = New Cell("cell" & att.Name.Replace(" ", "") & "Visibility")
        visibleCell.HostedControl = CreateYesNoComboBox("cbo" & att.Name.Replace(" ", "") & "Visibility")
        node.Cells.Add(visibleCell)
        Dim visibleCombo As ComboBox = visibleCell.HostedControl
        ' Index 0 means visible and index 1 hidden. SaveAttributes maps the combo back with the
        ' same rule.
        visibleCombo.SelectedIndex = 0
        If Not att.Visible Then visibleCombo.SelectedIndex = 1

        parentNode.Nodes.Add(node)
        Return node
    End Function
#End Region

#Region "SaveAttributes"
    ''' <summary>
    ''' Locked attributes are written with SetLockedAttribute and custom ones with
    ''' SetCustomAttribute. In both cases the attribute object from the node's Tag is changed in
    ''' place before it is sent.
    ''' </summary>
    Private Sub SaveAttributes()
        For Each node As Node In tvGSUserFieldsInformations.Nodes.Find("nInternal", False)(0).Nodes
            ' A node that fails shows its error message, and the remaining nodes are still
            ' saved.
            Try
                Dim att As UserAttribute = node.Tag
                Dim combo As ComboBox = node.Cells(2).HostedControl
                If combo.SelectedIndex = 0 Then
                    att.Visible = True
                Else
                    att.Visible = False
                End If
                Program.UM4.SetLockedAttribute(att)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
        For Each node As Node In tvGSUserFieldsInformations.Nodes.Find("nCustom", False)(0).Nodes
            Try
                Dim att As UserAttribute = node.Tag
                Dim combo As ComboBox = node.Cells(2).HostedControl
                If combo.SelectedIndex = 0 Then
                    att.Visible = True
                Else
                    att.Visible = False
                End If
                Program.UM4.SetCustomAttribute(att)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
    End Sub
#End Region

#Region "LoadSkills"
    ''' <summary>
    ''' The no-category node is emptied and given a fresh SkillCategory as its key. Each top-level
    ''' node whose category ID is above zero is removed, and the categories are then rebuilt from
    ''' the store.
    ''' </summary>
    Private Sub LoadSkills()
        Dim skills As SkillList = Program.UM4.GetSkills()
        Dim skillCats As SkillCategoryList = Program.UM4.GetSkillCategories()

        Dim nodeNoCategory As Node = tvSkillCheck.Nodes.Find("nNoCategory", False)(0)
        nodeNoCategory.DataKey = New SkillCategory()
        nodeNoCategory.Nodes.Clear()

        ' The nodes are collected first and removed afterwards, so the tree's collection is not
        ' changed while it is being enumerated.
        Dim emptyCats As New NodeCollection()
        For Each node As Node In tvSkillCheck.Nodes
            If CType(node.DataKey, SkillCategory).ID > 0 Then
                emptyCats.Add(node)
            End If
        Next
        For Each node As Node In emptyCats
            tvSkillCheck.Nodes.Remove(node)
        Next
        For Each skillCat As SkillCategory In skillCats
            AddCategory(skillCat)
        Next

        ' Each skill goes under the first top-level node whose category ID matches its own. A
        ' skill whose category has no node gets no node.
        For Each skill As Skill In skills
            For Each node As Node In tvSkillCheck.Nodes
                If CType(node.DataKey, SkillCategory).ID = skill.Category.ID Then
                    AddSkillNode(node, skill)
                    Exit For
                End If
            Next
        Next
        tvSkillCheck.ExpandAll()
    End Sub

    ''' <summary>
    ''' Deletions run before saves, and skills are saved before categories. Every list is cleared
    ''' after its pass, and the final LoadSkills rebuilds the tree from the store.
    ''' </summary>
    Private Sub SaveSkills()
        For Each skill As Skill In _deletedSkills
            Program.UM4.DeleteSkill(skill)
        Next
        _deletedSkills.Clear()
        For Each cat As SkillCategory In _deletedSkillCategories
            Program.UM4.DeleteSkillCategory(cat)
        Next
        _deletedSkillCategories.Clear()

        For Each skill As Skill In _changedSkills
            Dim node As Node = tvSkillCheck.FindNodeByDataKey(skill)

            skill.Name = node.Text
            ' Combo index 0 counts as active. Convert.ToInt32 rounds the availability to the
            ' nearest even integer on a tie: 2.5 becomes 2, 3.5 becomes 4.
            skill.Active = CType(node.Cells(1).HostedControl, ComboBoxEx).SelectedIndex = 0
            skill.Availability = Convert.ToInt32(CType(node.Cells(2).HostedControl, NumericUpDown).Value)
            skill.Category = GetCategoryInTree(node)
            ' A negative ID marks a skill not yet stored. It is reset to Nothing before SetSkill.
            If skill.ID < 0 Then skill.ID = Nothing
            Program.UM4.SetSkill(skill)
        Next
        _changedSkills.Clear()
        For Each cat As SkillCategory In _changedSkillCategories
            Dim node As Node = tvSkillCheck.FindNodeByDataKey(cat)
            cat.Name = node.Text
            ' As with skills, a negative ID marks a new category and is reset to Nothing before
            ' saving.
            If cat.ID < 0 Then cat.ID = Nothing
            Program.UM4.SetSkillCategory(cat)
        Next
        _changedSkillCategories.Clear()

        LoadSkills()
    End Sub

    ''' <summary>
    ''' Walks up from the skill's parent to the nearest ancestor whose DataKey is a SkillCategory. A
    ''' top-level skill, or one with no such ancestor, gets a new, empty SkillCategory.
    ''' </summary>
    Private Function GetCategoryInTree(skillNode As Node) As SkillCategory
        If skillNode.Parent Is Nothing Then
            Return New SkillCategory()
        Else
            Dim curNode As Node = skillNode.Parent
            Do Until curNode Is Nothing
                If TypeOf (curNode.DataKey) Is SkillCategory Then
                    Return CType(curNode.DataKey, SkillCategory)
                End If
                curNode = curNode.Parent
            Loop
            Return New SkillCategory()
        End If
    End Function

    ''' <summary>
    ''' An existing top-level node with the same category ID is returned instead of adding a
    ''' duplicate, and nodes with no DataKey are skipped. A new node keeps the category in both its
    ''' DataKey and its first cell's Tag.
    ''' </summary>
    Private Function AddCategory(cat As SkillCategory) As Node
        For Each upper As Node In tvSkillCheck.Nodes
            If Not upper.DataKey Is Nothing AndAlso CType(upper.DataKey, SkillCategory).ID = cat.ID Then
                Return upper
            End If
        Next
        Dim newCatNode As New Node(cat.Name)
        newCatNode.ImageIndex = 0
        newCatNode.DataKey = cat
        newCatNode.Cells(0).Tag = cat
        tvSkillCheck.Nodes.Add(newCatNode)
        Return newCatNode
    End Function
#End Region

#End Region

End Class
