' Loads an organisational unit into this editing form and shows its data. The constructor starts
' with an empty unit, and AssignOrganisationalUnitData copies the unit's name, colours, staffing
' limits and work days into the controls. SetPreviewColor then mirrors the name and colours onto a
' preview label. LoadMapiFolder opens a Redemption MAPI session to find the unit's calendar folder
' and show its path. AddEntryToLeaders adds leader assignments as list view rows and keeps the
' list view's Tag list of assignments in step with those rows.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports System.Windows.Forms

Partial Public Class FormSetOrganisationalUnit
    Inherits DevComponents.DotNetBar.OfficeForm

    Private WithEvents lblPreview As DevComponents.DotNetBar.LabelX
    Private WithEvents lblColorPreview As DevComponents.DotNetBar.LabelX
    Private WithEvents lblMinPresentPersons As DevComponents.DotNetBar.LabelX
    Private WithEvents lblMaxAbsentPersons As DevComponents.DotNetBar.LabelX
    Private WithEvents tcpUnitLevels As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents tiUnitLevels As DevComponents.DotNetBar.TabItem
    Private WithEvents grpLeaders As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnAddLeader As DevComponents.DotNetBar.ButtonX
    Private WithEvents grpTeamAssistants As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnAddAssistant As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveAssistant As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveLeader As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblPriority As DevComponents.DotNetBar.LabelX
    Private WithEvents btnLeaderUp As DevComponents.DotNetBar.ButtonX
    Private WithEvents tcpProjects As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents tiProjects As DevComponents.DotNetBar.TabItem
    Private WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Private WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Private WithEvents tcpAuthorisations As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents tiAuthorisations As DevComponents.DotNetBar.TabItem
    Private WithEvents grpAssignetAuthorisations As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents grpUserVisibleState As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnFullAccess As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnAdministration As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnFromUser As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveAll As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblExchangeCalendar As DevComponents.DotNetBar.LabelX
    Private WithEvents cboPublicFolders As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents grpExtendedNotifications As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnAddExtendedNotification As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveExtendedNotification As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnEditExtendedNotification As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnLeaderDown As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblMapiCalendar As DevComponents.DotNetBar.LabelX
    Private WithEvents txtMapiCalendar As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents btnMapiCalendar As DevComponents.DotNetBar.ButtonX
    Private WithEvents pnlInfoBackdrop As DevComponents.DotNetBar.PanelEx

    Private _preTitle As String = String.Empty
    Private _leadersToDelete As New List(Of UserLevelAssignment)()
    Private _assistantsToDelete As New List(Of UserLevelAssignment)()
    ''' <summary>
    ''' Holds the store ID fetched in LoadMapiFolder for the current unit, which is passed to
    ''' GetFolderFromID along with the unit's ExchangeCalendar entry ID.
    ''' </summary>
    Private _actStoreID As String = String.Empty
    Private removedRulesList As New ExtendedNotificationRuleList

    Public Sub New()
        InitializeComponent()
        _orgUnit = New AbsenceOrganisationalUnit()
    End Sub

    ''' <summary>
    ''' Hides the public folder label and combo and shows the unit's calendar in txtMapiCalendar
    ''' instead. If logon fails, it returns silently and the text box is left as it was.
    ''' </summary>
    Private Sub LoadMapiFolder()
        lblExchangeCalendar.Visible = False
        cboPublicFolders.Visible = False
        Dim session As Redemption.RDOSession = Nothing
        Dim folder As Redemption.RDOFolder
        Try
            session = RedemptionLoader.new_RDOSession()
            session.Logon()
        Catch ex As Exception
            Return
        End Try
        folder = Nothing
        ' If the store or folder lookup throws, the session is logged off before returning, so no
        ' open session is left behind.
        Try
            _actStoreID = Program.UM4.GetOrgUnitExStoreID(_orgUnit)
            folder = session.GetFolderFromID(_orgUnit.ExchangeCalendar, _actStoreID)
        Catch ex As Exception
            session.Logoff()
            Return
        End Try
        ' Only folders whose DefaultItemType is 1 are accepted. The text shows the folder path,
        ' and the Tag keeps the EntryID. Any other type gets the message that the folder is not a
        ' calendar folder.
        If folder.DefaultItemType = 1 Then
            txtMapiCalendar.Text = TranslateFolderPath(folder)
            txtMapiCalendar.Tag = folder.EntryID
            session.Logoff()
            Return
        End If
        session.Logoff()
        MsgBox("Selektierter Ordner ist kein Kalenderordner.", MsgBoxStyle.OkOnly)
    End Sub

    Private Sub AssignOrganisationalUnitData()
        txtOrganisationalUnitName.Text = _orgUnit.Name
        ' The unit stores its colours as packed ARGB integers, so FromArgb turns them back into
        ' colours.
        cpbBackColor.SelectedColor = Color.FromArgb(_orgUnit.BackColor)
        cpbForeColor.SelectedColor = Color.FromArgb(_orgUnit.ForeColor)
        numMinPresentPersons.Value = _orgUnit.MinPresentPersons
        numMaxAbsentPersons.Value = _orgUnit.MaxAbsentPersons
        ' Runs after both colours are assigned, so the preview shows the loaded values and not the
        ' previous ones.
        SetPreviewColor()
        PanelPeriodicWorkingDay1.WorkDays = _orgUnit.WorkDays
    End Sub

    Private Sub SetPreviewColor()
        lblColorPreview.Text = txtOrganisationalUnitName.Text
        lblColorPreview.BackColor = cpbBackColor.SelectedColor
        lblColorPreview.ForeColor = cpbForeColor.SelectedColor
    End Sub

    ''' <summary>
    ''' Ignores a Nothing role or a role without a user. lstvLeaderList.Tag must already hold a
    ''' List(Of UserLevelAssignment), because the code casts it directly.
    ''' </summary>
    Private Sub AddEntryToLeaders(ByVal role As UserLevelAssignment, ByVal priorityNotSet As Boolean)
        Dim user As AbsenceUser
        Dim item As ListViewItem
        Dim priority As Integer
        Dim isInherited As Boolean
        If role IsNot Nothing AndAlso role.AssignmentUser IsNot Nothing Then
            user = role.AssignmentUser
            If Not priorityNotSet Then
                priority = role.AssignmentUser.Priority
            Else
                ' A new priority is one more than the priority of the last entry in the Tag list.
                ' For example, priorities 1, 2, 3 give 4, and an empty list gives LastOrDefault 0,
                ' so the result is 1. The value comes from the most recently added entry, not from
                ' the largest one.
                priority = DirectCast(lstvLeaderList.Tag, List(Of UserLevelAssignment)).Select(Function(exRole) exRole.AssignmentUser.Priority).LastOrDefault() + 1
            End If
            item = New ListViewItem With {.Tag = role, .Text = priority.ToString()}
            ' Image 1 is used for female users and image 0 for everyone else.
            If user.Gender = Gender.Female Then
                item.ImageIndex = 1
            Else
                item.ImageIndex = 0
            End If
            ' The ID is zero-padded to eight characters, so 42 shows as 00000042.
            item.SubItems.Add(user.ID.ToString().PadLeft(8, "0"c))
            item.SubItems.Add(user.FirstName)
            item.SubItems.Add(user.SurName)
            item.SubItems.Add(user.OrgUnit.Name)
            item.SubItems.Add(user.Email)
            item.SubItems.Add(role.AssignedUnit.Name)
            ' A role counts as inherited when it is assigned to a unit other than the one being
            ' edited. All of its columns are then greyed out.
            isInherited = Not (role.AssignedUnit.ID = OrgUnit.ID)
            If isInherited Then
                item.ForeColor = Color.Gray
                For Each subItem As ListViewItem.ListViewSubItem In item.SubItems
                    subItem.ForeColor = Color.Gray
                Next
            End If
            ' Inherited rows are appended at the end. The unit's own rows go in at the index
            ' GetLeaderInsertIndex returns, so they can come before inherited ones.
            If isInherited Then
                lstvLeaderList.Items.Add(item)
            Else
                lstvLeaderList.Items.Insert(GetLeaderInsertIndex(), item)
            End If
            ' The role is always appended to the Tag list, even when its row was inserted earlier
            ' in the view. This means the Tag order can differ from the row order.
            DirectCast(lstvLeaderList.Tag, List(Of UserLevelAssignment)).Add(role)
        End If
    End Sub
End Class
