''' <summary>
''' The employee administration: the tree of the units that the logged-on user administrates beside
''' the employees of the selected unit. A double-click opens the employee in FormSetUser. The main
''' window docks the panel in its calendar area or shows it in its own window; on closing it learns
''' which employees and units were changed.
''' </summary>
Public Class PanelUserAdministration
    Inherits UserControl
    Implements IPopUpAblePanel

    Public Event PanelPopOut(ByVal sender As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopOut
    Public Event PanelPopIn(ByVal sender As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopIn
    ''' <summary>
    ''' OnClose carries everything recorded since the last close. poppedOut tells the host whether
    ''' the panel was in its own window at that moment.
    ''' </summary>
    Public Event OnClose(ByVal updatedUsers As UserList, ByVal updatedOrgUnits As OrganisationalUnitList, ByVal poppedOut As Boolean)
    ''' <summary>
    ''' Raised only by forwarding the EntriesChanged event of a FormSetUser opened from this panel.
    ''' </summary>
    Public Event EntriesChanged(ByVal changedEntries As CalendarEntryList)
    Public Event OpenGlobalSettings()

    Public WithEvents tvOrganisation As New PanelOrganisationalUnits
    Private WithEvents lstUsers As New PanelUserList
    Private WithEvents btnClose As New DevComponents.DotNetBar.ButtonX With {.Text = "X", .Size = New Size(24, 24)}
    Private WithEvents btnPopUpOut As New DevComponents.DotNetBar.ButtonX With {.Text = "^", .Size = New Size(24, 24)}
    Private WithEvents btnPopUpIn As New DevComponents.DotNetBar.ButtonX With {.Text = "v", .Size = New Size(24, 24)}
    Private WithEvents btnRestoreUser As New DevComponents.DotNetBar.ButtonX With {.AutoSize = True,
        .Text = New System.ComponentModel.ComponentResourceManager(GetType(FormRestoreUser)).GetString("$this.Text")}

    ''' <summary>
    ''' Every save, delete, move or restore of an employee or unit is appended to one of these two
    ''' lists. Nothing reaches the host until CloseThis hands them over and starts new ones.
    ''' </summary>
    Private _updatedUsers As New UserList
    Private _updatedOrgUnits As New OrganisationalUnitList
    ''' <summary>
    ''' Cleared by CloseThis; otherwise changed only through the Opened property.
    ''' </summary>
    Private _openedvalue As Boolean
    ''' <summary>
    ''' Starts from the saved user setting, so the panel comes up docked or in its own window as
    ''' last chosen.
    ''' </summary>
    Private _poppedupvalue As Boolean = My.Settings.UM4_UI_PopUp_UserAdministration

    Public Sub New()
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange(New Control() {btnClose, btnPopUpOut, btnPopUpIn, btnRestoreUser})
        ' Only one pop button is visible at a time: "v" docks the panel when it is popped out, "^"
        ' pops it out when it is docked.
        btnPopUpIn.Visible = _poppedupvalue
        btnPopUpOut.Visible = Not _poppedupvalue

        Dim split As New SplitContainer With {.Size = New Size(900, 600), .SplitterDistance = 260, .FixedPanel = FixedPanel.Panel1, .Dock = DockStyle.Fill}
        tvOrganisation.Dock = DockStyle.Fill
        tvOrganisation.Checkboxes = False
        tvOrganisation.CanAdministrate = True
        ' Global settings can be edited by the user with ID 0 or by a user holding
        ' UM_ADM_GLOBALSETTINGS.
        tvOrganisation.CanEditGS = CType(Program.UM4.LoggedUser, User).ID = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_GLOBALSETTINGS")
        ' The tree is built from the units the logged-on user may administrate.
        ' ReloadOrganisationalUnits has to follow the assignment of OrgUnits, as it does in
        ' ReloadUnits.
        tvOrganisation.OrgUnits = Program.UM4.AuthOrgUnits
        tvOrganisation.ReloadOrganisationalUnits()
        lstUsers.Dock = DockStyle.Fill
        split.Panel1.Controls.Add(tvOrganisation)
        split.Panel2.Controls.Add(lstUsers)

        ' The split is added before the button bar. WinForms docks the later-added control first,
        ' so the bar takes its 30 pixels at the top and the split fills the rest.
        Controls.Add(split)
        Controls.Add(buttons)
    End Sub

    ''' <summary>
    ''' Lists the employees of the unit; Nothing lists those of the whole company.
    ''' </summary>
    Public Sub tvOrganisation_SelectedUnitChanged(ByVal unit As OrganisationalUnit) Handles tvOrganisation.SelectedUnitChanged
        ' The list is cleared first so that employees of two units are never shown together.
        lstUsers.Users.Clear()
        For Each u As AbsenceUser In Program.UM4.GetUserListLight(If(unit, New OrganisationalUnit()), 2, False)
            lstUsers.Users.Add(u)
        Next
    End Sub

    Private Sub lstUsers_UserEditRequested(ByVal u As AbsenceUser) Handles lstUsers.UserEditRequested
        Dim frmSetUser As New FormSetUser(u)
        ' The units offered in the form are the administrated tree, flattened into one list.
        frmSetUser.SetAvailableUnits(Program.UM4.AuthOrgUnits.FlattenTree(True))
        AddHandler frmSetUser.Saved, AddressOf UserSaved
        AddHandler frmSetUser.EntriesChanged, AddressOf PassEntriesChanged
        frmSetUser.ShowDialog()
    End Sub

    Private Sub UserSaved(ByVal u As AbsenceUser)
        ' The saved employee is recorded for the host and updated in place in the list, without
        ' reloading the unit.
        _updatedUsers.Add(u)
        lstUsers.UserSaved(u)
    End Sub

    Private Sub PassEntriesChanged(ByVal changedEntries As CalendarEntryList)
        RaiseEvent EntriesChanged(changedEntries)
    End Sub

    Private Sub lstUsers_UserDeleted() Handles lstUsers.UserDeleted
        ' With nothing selected, no question is asked.
        If lstUsers.SelectedItems.Count = 0 Then Return
        If MessageBox.Show(My.Resources.MSG_UserDeletion, String.Empty, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' The selection is copied before the loop because RemoveUser changes SelectedItems
            ' while the loop runs.
            For Each item As ListViewItem In lstUsers.SelectedItems.Cast(Of ListViewItem).ToList()
                Dim u As AbsenceUser = CType(item.Tag, AbsenceUser)
                ' Only employees the back end reports as deleted are recorded and removed. A
                ' failed delete leaves the row in the list.
                If Program.UM4.DeleteUser(u) Then
                    _updatedUsers.Add(u)
                    lstUsers.RemoveUser(u)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A unit renamed in the tree, or saved in its properties, is stored; one added in the tree
    ''' (ID Integer.MaxValue) is stored as a new unit with the working week it took over.
    ''' </summary>
    Private Sub tvOrganisation_UnitEdited(ByVal unit As OrganisationalUnit) Handles tvOrganisation.UnitEdited
        Dim ou As AbsenceOrganisationalUnit = DirectCast(unit, AbsenceOrganisationalUnit)
        ' Integer.MaxValue marks a node that the tree created but never stored. The ID is set to 0
        ' for saving and then replaced by the ID that SetOrganisationalUnit returns; for example,
        ' MaxValue becomes 0 and then the stored ID. The working days are written only after that
        ' ID exists.
        Dim isNew As Boolean = ou.ID = Integer.MaxValue
        If isNew Then ou.ID = 0
        ou.ID = Program.UM4.SetOrganisationalUnit(ou)
        If isNew Then Program.UM4.SetOrgUnitWorkDays(ou)
        _updatedOrgUnits.Add(ou)
    End Sub

    Private Sub tvOrganisation_UnitAdded(ByVal unit As OrganisationalUnit) Handles tvOrganisation.UnitAdded
        ' The tree creates the new, unsaved node. It is stored when it comes back through
        ' UnitEdited.
        tvOrganisation.AddNewOrgUnitNode()
    End Sub

    Private Sub tvOrganisation_UnitDeleted(ByVal unit As OrganisationalUnit) Handles tvOrganisation.UnitDeleted
        ' If the delete fails, nothing is recorded and the tree stays as it is. On success, the
        ' whole tree is reloaded from the back end instead of only removing the node.
        If Program.UM4.DeleteOrganisationalUnit(unit) Then
            _updatedOrgUnits.Add(unit)
            ReloadUnits()
        End If
    End Sub

    ''' <summary>
    ''' Employees dropped on a unit move there; with their level, as FormSetUser keeps it.
    ''' </summary>
    Private Sub tvOrganisation_AddedUserToUnit(ByVal users As IEnumerable(Of AbsenceUser), ByVal unit As OrganisationalUnit) Handles tvOrganisation.AddedUserToUnit
        ' A drop outside any unit is ignored.
        If unit Is Nothing Then Return
        For Each u As AbsenceUser In users
            Program.UM4.SetUserOrganisationalUnit(u, unit)
            _updatedUsers.Add(u)
        Next
        ' The list of the selected unit is reloaded, so moved employees disappear from it or
        ' appear in it.
        tvOrganisation_SelectedUnitChanged(tvOrganisation.SelectedUnit)
    End Sub

    ''' <summary>
    ''' A unit dropped on another becomes its sub-unit; not on itself or below itself.
    ''' </summary>
    Private Sub tvOrganisation_AddedSubunitToUnit(ByVal unit As OrganisationalUnit, ByVal subUnit As OrganisationalUnit) Handles tvOrganisation.AddedSubunitToUnit
        ' The drop is rejected when the target is found by ID among subUnit's own sub-units.
        ' Moving A under its descendant B would otherwise make the cycle A→B→A.
        If unit Is Nothing OrElse tvOrganisation.GetAllSubUnits(subUnit).Exists(Function(o) o.ID = unit.ID) Then Return
        ' The parent is set before saving. The returned ID is not needed because the unit is
        ' already stored.
        subUnit.Parent = unit
        Program.UM4.SetOrganisationalUnit(DirectCast(subUnit, AbsenceOrganisationalUnit))
        _updatedOrgUnits.Add(subUnit)
        ReloadUnits()
    End Sub

    Private Sub tvOrganisation_AddedNewUserToUnit(ByVal u As AbsenceUser, ByVal unit As OrganisationalUnit) Handles tvOrganisation.AddedNewUserToUnit
        ' The new employee is already stored; here it is only recorded, and the list is refreshed.
        _updatedUsers.Add(u)
        tvOrganisation_SelectedUnitChanged(tvOrganisation.SelectedUnit)
    End Sub

    Private Sub tvOrganisation_UserDeleted(ByVal u As User) Handles tvOrganisation.UserDeleted
        _updatedUsers.Add(u)
        lstUsers.RemoveUser(u)
    End Sub

    Private Sub ReloadUnits()
        ' The administrated units are loaded again from the back end before the fresh list is
        ' handed to the tree.
        Program.UM4.LoadAuthOrgUnits()
        tvOrganisation.OrgUnits = Program.UM4.AuthOrgUnits
        tvOrganisation.ReloadOrganisationalUnits()
    End Sub

    ''' <summary>
    ''' Deleted employees are restored in FormRestoreUser; the list and, on closing, the calendar
    ''' show them again.
    ''' </summary>
    Private Sub btnRestoreUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRestoreUser.Click
        Using f As New FormRestoreUser
            AddHandler f.ReloadEmployees, Sub()
                                              ' The event does not say which employees came back.
                                              ' So all employees of the company are recorded as
                                              ' changed, and then the selected unit is listed
                                              ' again.
                                              _updatedUsers.AddRange(Program.UM4.GetUserListLight(New OrganisationalUnit(), 2, False))
                                              tvOrganisation_SelectedUnitChanged(tvOrganisation.SelectedUnit)
                                          End Sub
            f.ShowDialog()
        End Using
    End Sub

    Private Sub tvOrganisation_OpenGlobalSettings() Handles tvOrganisation.OpenGlobalSettings
        RaiseEvent OpenGlobalSettings()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        ' When popped out, the hosting window is closed instead of calling CloseThis directly.
        If _poppedupvalue Then
            FindForm.Close()
        Else
            CloseThis()
        End If
    End Sub

    Private Sub btnPopUpIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPopUpIn.Click
        _poppedupvalue = False
        My.Settings.UM4_UI_PopUp_UserAdministration = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = True
        ' The panel's own window is closed first; then the host is told to dock the panel again.
        FindForm.Close()
        RaiseEvent PanelPopIn(Me)
    End Sub

    Private Sub btnPopUpOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPopUpOut.Click
        _poppedupvalue = True
        My.Settings.UM4_UI_PopUp_UserAdministration = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False
        ' Unlike popping in, no window is closed here. Showing the panel in its own window is left
        ' to whoever handles PanelPopOut.
        RaiseEvent PanelPopOut(Me)
    End Sub

    ''' <summary>
    ''' Saves the docking state and reports the changed employees and units to the host.
    ''' </summary>
    Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis
        ' The docking state is saved on every close as well, not only when a pop button is
        ' clicked.
        My.Settings.UM4_UI_PopUp_UserAdministration = _poppedupvalue
        My.Settings.Save()
        _openedvalue = False
        ' The lists are swapped for new ones before OnClose is raised. A handler that keeps them
        ' is therefore not affected by edits made after the panel is opened again.
        Dim users As UserList = _updatedUsers
        Dim units As OrganisationalUnitList = _updatedOrgUnits
        _updatedUsers = New UserList
        _updatedOrgUnits = New OrganisationalUnitList
        RaiseEvent OnClose(users, units, _poppedupvalue)
    End Sub

    Public ReadOnly Property PoppedUp As Boolean Implements IPopUpAblePanel.PoppedUp
        Get
            Return _poppedupvalue
        End Get
    End Property

    Public Property Opened As Boolean Implements IPopUpAblePanel.Opened
        Get
            Return _openedvalue
        End Get
        Set(value As Boolean)
            _openedvalue = value
        End Set
    End Property

End Class
