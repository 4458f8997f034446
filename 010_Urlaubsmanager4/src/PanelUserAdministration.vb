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
    Public Event OnClose(ByVal updatedUsers As UserList, ByVal updatedOrgUnits As OrganisationalUnitList, ByVal poppedOut As Boolean)
    Public Event EntriesChanged(ByVal changedEntries As CalendarEntryList)
    Public Event OpenGlobalSettings()

    Public WithEvents tvOrganisation As New PanelOrganisationalUnits
    Private WithEvents lstUsers As New PanelUserList
    Private WithEvents btnClose As New DevComponents.DotNetBar.ButtonX With {.Text = "X", .Size = New Size(24, 24)}
    Private WithEvents btnPopUpOut As New DevComponents.DotNetBar.ButtonX With {.Text = "^", .Size = New Size(24, 24)}
    Private WithEvents btnPopUpIn As New DevComponents.DotNetBar.ButtonX With {.Text = "v", .Size = New Size(24, 24)}

    Private _updatedUsers As New UserList
    Private _updatedOrgUnits As New OrganisationalUnitList
    Private _openedvalue As Boolean
    Private _poppedupvalue As Boolean = My.Settings.UM4_UI_PopUp_UserAdministration

    Public Sub New()
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange(New Control() {btnClose, btnPopUpOut, btnPopUpIn})
        btnPopUpIn.Visible = _poppedupvalue
        btnPopUpOut.Visible = Not _poppedupvalue

        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .SplitterDistance = 260}
        tvOrganisation.Dock = DockStyle.Fill
        tvOrganisation.Checkboxes = False
        tvOrganisation.CanAdministrate = True
        tvOrganisation.CanEditGS = CType(Program.UM4.LoggedUser, User).ID = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_GLOBALSETTINGS")
        tvOrganisation.OrgUnits = Program.UM4.AuthOrgUnits
        tvOrganisation.ReloadOrganisationalUnits()
        lstUsers.Dock = DockStyle.Fill
        split.Panel1.Controls.Add(tvOrganisation)
        split.Panel2.Controls.Add(lstUsers)

        Controls.Add(split)
        Controls.Add(buttons)
    End Sub

    ''' <summary>
    ''' Lists the employees of the unit; Nothing lists those of the whole company.
    ''' </summary>
    Public Sub tvOrganisation_SelectedUnitChanged(ByVal unit As OrganisationalUnit) Handles tvOrganisation.SelectedUnitChanged
        lstUsers.Users.Clear()
        For Each u As AbsenceUser In Program.UM4.GetUserListLight(If(unit, New OrganisationalUnit()), 2, False)
            lstUsers.Users.Add(u)
        Next
    End Sub

    Private Sub lstUsers_UserEditRequested(ByVal u As AbsenceUser) Handles lstUsers.UserEditRequested
        Dim frmSetUser As New FormSetUser(u)
        frmSetUser.SetAvailableUnits(Program.UM4.AuthOrgUnits.FlattenTree(True))
        AddHandler frmSetUser.Saved, AddressOf UserSaved
        AddHandler frmSetUser.EntriesChanged, AddressOf PassEntriesChanged
        frmSetUser.ShowDialog()
    End Sub

    Private Sub UserSaved(ByVal u As AbsenceUser)
        _updatedUsers.Add(u)
        lstUsers.UserSaved(u)
    End Sub

    Private Sub PassEntriesChanged(ByVal changedEntries As CalendarEntryList)
        RaiseEvent EntriesChanged(changedEntries)
    End Sub

    Private Sub lstUsers_UserDeleted() Handles lstUsers.UserDeleted
        If lstUsers.SelectedItems.Count = 0 Then Return
        If MessageBox.Show(My.Resources.MSG_UserDeletion, String.Empty, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            For Each item As ListViewItem In lstUsers.SelectedItems.Cast(Of ListViewItem).ToList()
                Dim u As AbsenceUser = CType(item.Tag, AbsenceUser)
                If Program.UM4.DeleteUser(u) Then
                    _updatedUsers.Add(u)
                    lstUsers.RemoveUser(u)
                End If
            Next
        End If
    End Sub

    Private Sub tvOrganisation_UnitChanged(ByVal unit As OrganisationalUnit) Handles tvOrganisation.UnitEdited, tvOrganisation.UnitAdded, tvOrganisation.UnitDeleted
        _updatedOrgUnits.Add(unit)
    End Sub

    Private Sub tvOrganisation_OpenGlobalSettings() Handles tvOrganisation.OpenGlobalSettings
        RaiseEvent OpenGlobalSettings()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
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
        FindForm.Close()
        RaiseEvent PanelPopIn(Me)
    End Sub

    Private Sub btnPopUpOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPopUpOut.Click
        _poppedupvalue = True
        My.Settings.UM4_UI_PopUp_UserAdministration = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False
        RaiseEvent PanelPopOut(Me)
    End Sub

    ''' <summary>
    ''' Saves the docking state and reports the changed employees and units to the host.
    ''' </summary>
    Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis
        My.Settings.UM4_UI_PopUp_UserAdministration = _poppedupvalue
        My.Settings.Save()
        _openedvalue = False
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
