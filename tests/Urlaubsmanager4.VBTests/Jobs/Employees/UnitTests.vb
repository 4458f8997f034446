Imports System.Drawing
Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils
Imports Urlaubsmanager4

' The organisational units, in the user administration's tree on the demo company:
' adding, renaming, moving and deleting units, a unit's properties with its leaders and rights,
' the rights that members get through their unit, and FormSelectOrganisationalUnit.
Public Class UnitTests
    Implements IClassFixture(Of DemoCompany)

    Private ReadOnly _db As DemoCompany

    Public Sub New(db As DemoCompany)
        _db = db
        DemoCompany.LogOn(db.ConnectionString)
    End Sub

    Private Shared ReadOnly Property UM4 As AbsenceManager
        Get
            Return DemoCompany.UM4
        End Get
    End Property

    Private Shared Function Tree(admin As PanelUserAdministration) As TreeView
        Return CType(DemoCompany.Member(admin.tvOrganisation, "trwOrganisation"), TreeView)
    End Function

    ''' <summary>"Add organisation" on the selected unit, named as the tree's label edit ends.</summary>
    Private Shared Function AddUnit(admin As PanelUserAdministration, parentID As Integer, name As String) As AbsenceOrganisationalUnit
        admin.tvOrganisation.SelectedUnit = New OrganisationalUnit(parentID, String.Empty)
        DemoCompany.Invoke(admin.tvOrganisation, "AddOrganisationToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim node As TreeNode = Tree(admin).SelectedNode
        DemoCompany.Invoke(admin.tvOrganisation, "trwOrganisation_AfterLabelEdit", Tree(admin), New NodeLabelEditEventArgs(node, name))
        Return CType(node.Tag, AbsenceOrganisationalUnit)
    End Function

    ''' <summary>Drops the data on the unit's node as a drag in the tree does.</summary>
    Private Shared Sub Drop(admin As PanelUserAdministration, unitID As Integer, data As Object)
        admin.tvOrganisation.SelectedUnit = New OrganisationalUnit(unitID, String.Empty)
        DemoCompany.Invoke(admin.tvOrganisation, "ColorAllNodes", Tree(admin).BackColor)
        Tree(admin).SelectedNode.BackColor = Color.Yellow
        DemoCompany.Invoke(admin.tvOrganisation, "trwOrganisation_DragDrop", Tree(admin), New DragEventArgs(New DataObject(data), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
    End Sub

    Private Function ParentOf(unitID As Integer) As Integer
        Return CInt(_db.Query("SELECT parentID FROM OrganisationalUnit WHERE organisationalUnitID = " & unitID))
    End Function

    ''' <summary>
    ''' A unit added below Development gets an employee dragged into it and, in its properties,
    ''' her as leader and the right to see reports: she has that right through the unit, and
    ''' FormSetUser lists her rank and the unit's right.
    ''' </summary>
    <Fact>
    Public Sub NewUnit_WithLeaderAndRight_GivesHerTheRight()
        Dim laura As AbsenceUser = UM4.GetUserLight(5UL)
        Using host As New Form(), admin As New PanelUserAdministration(),
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      Dim rights = CType(DemoCompany.Member(d, "lstvAuthorisations"), ListView)
                                                                      rights.Items.Cast(Of ListViewItem)().Single(Function(i) CType(i.Tag, Authorisation).ID = "UM_REPORTS").Checked = True
                                                                      DemoCompany.Invoke(d, "AddUsersToLeaders", New List(Of AbsenceUser) From {UM4.GetUserLight(5UL)})
                                                                      DemoCompany.Press(d, "btnSave_Click")
                                                                  End Sub)
            host.Controls.Add(admin)
            host.Show()
            Dim quality As AbsenceOrganisationalUnit = AddUnit(admin, 3, "Quality")
            Assert.Equal(3, ParentOf(quality.ID))
            Drop(admin, quality.ID, New List(Of AbsenceUser) From {laura})
            DemoCompany.Invoke(admin.tvOrganisation, "UnitPropertiesToolStripMenuItem_Click", Nothing, EventArgs.Empty)

            Dim leader As AbsenceUser = UM4.GetUser(5UL, False, False, False, False)
            Assert.Equal(quality.ID, leader.OrgUnit.ID)
            Assert.Equal(2, leader.OrgUnitLevel)
            Assert.True(leader.HasAuthorisation("UM_REPORTS"))
            Assert.False(UM4.GetUser(6UL, False, False, False, False).HasAuthorisation("UM_REPORTS"))
        End Using

        Using f As New FormSetUser(laura)
            f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
            f.Show()
            Assert.Equal("Quality", CType(DemoCompany.Member(f, "lstvUserRanks"), ListView).Items(0).Text)
            Assert.Equal("Quality", CType(DemoCompany.Member(f, "lstvAssignedAuthForOrgUnit"), ListView).Items(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' A unit added below the company and saved from its properties before it is named gets
    ''' its leader under the ID that it is stored with.
    ''' </summary>
    <Fact>
    Public Sub NewUnit_SavedFromItsProperties_KeepsItsLeader()
        Using host As New Form(), admin As New PanelUserAdministration(),
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      DemoCompany.Invoke(d, "AddUsersToLeaders", New List(Of AbsenceUser) From {UM4.GetUserLight(6UL)})
                                                                      DemoCompany.Press(d, "btnSave_Click")
                                                                  End Sub)
            host.Controls.Add(admin)
            host.Show()
            admin.tvOrganisation.SelectedUnit = New OrganisationalUnit(0, String.Empty)
            DemoCompany.Invoke(admin.tvOrganisation, "AddOrganisationToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            DemoCompany.Invoke(admin.tvOrganisation, "UnitPropertiesToolStripMenuItem_Click", Nothing, EventArgs.Empty)

            Dim unitID As Integer = CType(Tree(admin).SelectedNode.Tag, AbsenceOrganisationalUnit).ID
            Assert.Equal(0, ParentOf(unitID))
            Assert.Equal(unitID, CInt(_db.Query("SELECT organisationalUnitID FROM User_has_OrganisationalUnit WHERE userID = 6 AND unitUserLevelID = 2")))
        End Using
    End Sub

    ''' <summary>
    ''' A unit with employees stays when deleted, an empty one added below the company goes; a
    ''' unit does not move below itself, and moves below another unit.
    ''' </summary>
    <Fact>
    Public Sub Units_DeletedOnlyWhenEmpty_AndMovedNotBelowThemselves()
        Using host As New Form(), admin As New PanelUserAdministration()
            host.Controls.Add(admin)
            host.Show()
            admin.tvOrganisation.SelectedUnit = New OrganisationalUnit(2, String.Empty)
            DemoCompany.Invoke(admin.tvOrganisation, "DeleteToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.NotNull(UM4.GetOrganisationalUnitByIDLight(2))

            Dim temp As AbsenceOrganisationalUnit = AddUnit(admin, 0, "Temp")
            Assert.Equal(0, ParentOf(temp.ID))
            admin.tvOrganisation.SelectedUnit = temp
            DemoCompany.Invoke(admin.tvOrganisation, "DeleteToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Null(UM4.GetOrganisationalUnitByIDLight(temp.ID))
            Assert.False(admin.tvOrganisation.AllUnits.IDExistsInTrees(temp.ID))

            Dim team As AbsenceOrganisationalUnit = AddUnit(admin, 1, "Team")
            Drop(admin, team.ID, UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(1))
            Assert.Equal(0, ParentOf(1))
            Drop(admin, 2, admin.tvOrganisation.AllUnits.GetOrganisationalUnitByIDInTrees(team.ID))
            Assert.Equal(2, ParentOf(team.ID))
        End Using
    End Sub

    ''' <summary>
    ''' A right of a unit reaches the members of its sub-units only with PERMISSION_INHERITANCE,
    ''' and the sub-unit's properties show it as inherited, which cannot be taken away there.
    ''' </summary>
    <Fact>
    Public Sub UnitRight_ReachesSubUnitsOnlyByInheritance()
        Dim sales As AbsenceOrganisationalUnit = UM4.GetOrganisationalUnitByID(2)
        Dim north As New AbsenceOrganisationalUnit With {.Name = "North", .Parent = sales}
        north.ID = UM4.SetOrganisationalUnit(north)
        Dim thomas As AbsenceUser = UM4.GetUserLight(2UL)
        UM4.SetUserOrganisationalUnit(thomas, north)
        Dim print As Authorisation = UM4.GetRightsList().Cast(Of Authorisation)().Single(Function(a) a.ID = "UM_USR_ALLOW_PRINT")
        UM4.SetOrgUnitAuthorisation(sales, print, 0, True)

        UM4.SetGlobalParameter("PERMISSION_INHERITANCE", "0")
        Assert.False(UM4.GetUser(2UL, False, False, False, False).HasAuthorisation(print.ID))
        UM4.SetGlobalParameter("PERMISSION_INHERITANCE", "1")
        Assert.True(UM4.GetUser(2UL, False, False, False, False).HasAuthorisation(print.ID))

        Using f As New FormSetOrganisationalUnit With {.OrgUnit = UM4.GetOrganisationalUnitByID(north.ID)}
            f.Show()
            Dim item As ListViewItem = CType(DemoCompany.Member(f, "lstvAuthorisations"), ListView).Items.Cast(Of ListViewItem)().
                Single(Function(i) CType(i.Tag, Authorisation).ID = print.ID)
            Assert.Equal(Color.Red, item.ForeColor)
            Dim uncheck As New ItemCheckEventArgs(item.Index, CheckState.Unchecked, CheckState.Checked)
            DemoCompany.Invoke(f, "lstvAuthorisations_ItemCheck", item.ListView, uncheck)
            Assert.Equal(CheckState.Checked, uncheck.NewValue)
        End Using
    End Sub

    ''' <summary>
    ''' A unit's levels tab shows the buttons of its leaders, assistants and extended
    ''' notifications within their groups, so that FormExtendedNotifications can be reached from them.
    ''' </summary>
    <Fact>
    Public Sub UnitLevels_ExtendedNotificationButtonsWithinReach()
        Using f As New FormSetOrganisationalUnit With {.OrgUnit = UM4.GetOrganisationalUnitByID(2)}
            f.Show()
            CType(DemoCompany.Member(f, "tabControlOrganisationalUnit"), DevComponents.DotNetBar.TabControl).SelectedTabIndex = 1
            Application.DoEvents()
            For Each name In {"btnAddLeader", "btnRemoveLeader", "btnLeaderUp", "btnAddAssistant", "btnRemoveAssistant",
                              "btnAddExtendedNotification", "btnRemoveExtendedNotification", "btnEditExtendedNotification"}
                Dim button = CType(DemoCompany.Member(f, name), Control)
                Assert.True(button.Parent.ClientRectangle.Contains(button.Bounds), name & " " & button.Bounds.ToString())
            Next
        End Using
    End Sub

    ''' <summary>FormSelectOrganisationalUnit hands on the unit chosen in its tree.</summary>
    <Fact>
    Public Sub SelectOrganisationalUnit_HandsOnTheChosenUnit()
        Dim chosen As AbsenceOrganisationalUnit = Nothing
        Using f As New FormSelectOrganisationalUnit With {.OrgUnits = UM4.AuthOrgUnits}
            AddHandler f.Selected, Sub(o) chosen = o
            f.Show()
            CType(DemoCompany.Member(f, "pnlOrgUnits"), PanelOrganisationalUnits).SelectedUnit = New OrganisationalUnit(3, String.Empty)
            DemoCompany.Press(f, "btnOK_Click")
        End Using
        Assert.Equal("Development", chosen.Name)
    End Sub
End Class
