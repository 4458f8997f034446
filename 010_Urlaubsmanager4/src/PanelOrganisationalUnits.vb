' Shows a hierarchy of organisational units as a checkbox tree in a Windows Forms user control.
' Through the tree the user can select, check, rename, add, delete and drag units and drop
' employees onto them, and most of these actions are reported to the host through events.
' Assigning OrgUnits runs FilterDoubleUnits and then LoadOrganisationalUnits, which builds nodes
' with the recursive AddOrgUnitNode; each node's Tag holds its unit, and every other handler reads
' the unit back from there. Shared state includes _checkedNodes (kept by AfterCheck and
' CheckUnitsWithoutAutoRefresh) and _expandedNodes (rebuilt after each expand or collapse). The
' node BackColor marks the drop target. The flags _checkRecursionRunning, suspendCheckEvents and
' IsReloading stop handlers from reacting to changes the code makes itself.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports EvroLor
Imports EvroLor.UserManagement

Public Class PanelOrganisationalUnits

#Region "Variables"

    ''' <summary>
    ''' Organisation name shown in the label and as the root node text. LoadOrganisationalUnits
    ''' takes it from the unit with ID 0; the Load handler and ReloadRootName take it from
    ''' Program.UM4.GetOrganisationName.
    ''' </summary>
    Private _orgName As String
    ''' <summary>
    ''' Top-level units assigned through OrgUnits. After each load this holds the filtered copy made
    ''' by FilterDoubleUnits, not the list the caller passed in.
    ''' </summary>
    Private _orgUnits As OrganisationalUnitList
    ''' <summary>
    ''' Back colour that marks the current drop target. GetHighlightedUnit finds the target by this
    ''' colour alone, so no other node should be painted with it.
    ''' </summary>
    Private _highlightColor As Color = Color.Yellow
    ''' <summary>
    ''' Node painted as drop target during the last DragOver. Its colour is reset to the tree
    ''' background before the next node is painted.
    ''' </summary>
    Private _highlightedNode As TreeNode
    ''' <summary>
    ''' Nodes checked through AfterCheck or CheckUnitsWithoutAutoRefresh, in the order they were
    ''' added. CheckedUnits is built from this list, not from the Checked flags of the nodes.
    ''' </summary>
    Private _checkedNodes As List(Of TreeNode) = New List(Of TreeNode)
    ''' <summary>
    ''' Rebuilt from the whole tree after every expand and collapse. ExpandedUnits reads it.
    ''' </summary>
    Private _expandedNodes As List(Of TreeNode) = New List(Of TreeNode)
    Private _rootNode As TreeNode
    ''' <summary>
    ''' Set while AfterCheck or UnCheckUnit changes Checked flags themselves. The nested AfterCheck
    ''' events this causes then return at once instead of cascading again.
    ''' </summary>
    Private _checkRecursionRunning As Boolean = False
    Private _readOnly As Boolean = False
    Private _canAdministrate As Boolean = False
    Private _canEditGS As Boolean = False
    ''' <summary>
    ''' True while ReloadOrganisationalUnits runs. It keeps SelectedUnitChanged from firing while
    ''' nodes are cleared and reselected, and it keeps the OrgUnits setter from starting a second
    ''' load.
    ''' </summary>
    Public IsReloading As Boolean = False
    ''' <summary>
    ''' Set only by the public CheckUnitsWithoutAutoRefresh. While it is set, AfterCheck neither
    ''' cascades to child nodes nor raises UnitChecked.
    ''' </summary>
    Private suspendCheckEvents As Boolean = False

#End Region
#Region "Ctors"

    Public Sub New()

        InitializeComponent()
        _orgName = String.Empty
        _orgUnits = New OrganisationalUnitList
        _rootNode = New TreeNode()
        ' Checkboxes also decides which user setting LoadOrganisationalUnits reads for the
        ' expanded units, so it has to be set before a load.
        trwOrganisation.CheckBoxes = True

        'expand all nodes to initialize them so that FullHeight is correct
        trwOrganisation.ExpandAll()


        'Fill-Organisation-Tree 
        LoadOrganisationalUnits()

        ' Keeps the tree background in step with gpBackground whenever the theme changes. The same
        ' colour copy is done once in the Load handler.
        AddHandler ThemeManager.Instance.UM4ThemeChanged, AddressOf AdjustBackground
    End Sub

#End Region
#Region "Methods"

    ''' <summary>
    ''' Pushes _orgName to both the label and the current root node. LoadOrganisationalUnits calls
    ''' it when it meets the unit with ID 0.
    ''' </summary>
    Private Sub UpdateOrganisationName()

        lblCompanyName.Text = _orgName
        _rootNode.Text = _orgName

    End Sub

    ''' <summary>
    ''' Adds orgunits recursively
    ''' </summary>
    ''' <param name="parent"></param>
    ''' <param name="orgUnit"></param>
    ''' <remarks></remarks>
    Private Sub AddOrgUnitNode(ByVal parent As TreeNode, ByVal orgUnit As OrganisationalUnit, Optional ByVal expandedOu As List(Of Integer) = Nothing)

        ' Units get image 1; only the node of the unit with ID 0 is switched to image 0 below.
        Dim node As New TreeNode(orgUnit.Name)
        node.Tag = orgUnit
        node.ImageIndex = 1
        node.SelectedImageIndex = 1


        ' If expandedOu is nothing, do not expand any node
        If expandedOu IsNot Nothing Then
            ' If expandedOu is present but empty, expand all nodes
            If expandedOu.Count = 0 OrElse _
               expandedOu.Contains(orgUnit.ID) Then

                node.Expand()
            End If
        End If

        ' The duplicate test compares IDs only, and only against children whose Tag is exactly
        ' OrganisationalUnit or a direct subclass of it. A duplicate node is not attached, but the
        ' recursion below still builds its subtree under that unattached node.
        Dim alreadyContained As Boolean = False
        For Each child As TreeNode In parent.Nodes
            If Not child.Tag Is Nothing Then
                If child.Tag.GetType = GetType(OrganisationalUnit) OrElse child.Tag.GetType.BaseType = GetType(OrganisationalUnit) Then
                    If DirectCast(child.Tag, OrganisationalUnit).ID = orgUnit.ID Then
                        alreadyContained = True
                    End If
                End If
            End If
        Next

        If alreadyContained = False Then
            parent.Nodes.Add(node)
        End If

        ' The node of the unit with ID 0 takes over as _rootNode, which LoadOrganisationalUnits
        ' later adds as the tree's top node. Any units added after this one are attached under it.
        If orgUnit.ID = 0 Then
            _rootNode = node
            _rootNode.Text = _orgName
            _rootNode.ImageIndex = 0
            _rootNode.SelectedImageIndex = 0
        End If

        ' The same expandedOu list is passed down, so every level follows the same rule: expand
        ' the listed IDs, or expand everything when the list is empty.
        For Each sub_obj As OrganisationalUnit In orgUnit.OrganisationalUnits
            AddOrgUnitNode(node, sub_obj, expandedOu)
        Next

    End Sub

    ''' <summary>
    ''' Drops from the top-level list any unit that also appears, by ID, somewhere below another
    ''' top-level unit, so it is not shown twice. For example, [A(ID 3 with child 8), B(ID 8)]
    ''' becomes [A].
    ''' </summary>
    Private Sub FilterDoubleUnits()

        Dim newList As New OrganisationalUnitList
        ' The outer loop walks a copy, so the same unit can be compared against every original
        ' entry.
        newList.AddRange(_orgUnits)
        Dim uList As New OrganisationalUnitList

        For Each m As OrganisationalUnit In newList
            For Each n As OrganisationalUnit In _orgUnits
                If OrgUnitIsSubUnit(n, m) Then
                    uList.Add(m)
                    Exit For
                End If
            Next

        Next

        ' Removal waits until both loops have finished, so no list is changed while it is being
        ' iterated.
        For Each o As OrganisationalUnit In uList
            newList.Remove(o)
        Next

        _orgUnits = newList

    End Sub

    ''' <summary>
    ''' Depth-first search by ID through every descendant of parent; parent itself is never
    ''' compared. A unit therefore does not count as a subunit of itself, which keeps
    ''' FilterDoubleUnits from removing every entry when it compares a unit with itself.
    ''' </summary>
    Private Function OrgUnitIsSubUnit(ByVal parent As OrganisationalUnit, ByVal orgUnit As OrganisationalUnit) As Boolean

        For Each m As OrganisationalUnit In parent.OrganisationalUnits
            If m.ID = orgUnit.ID Then
                Return True
            Else
                If OrgUnitIsSubUnit(m, orgUnit) Then Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Läd die Organisationseinheiten
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadOrganisationalUnits()

        ' Must come first so that the nodes built below come from the filtered list.
        FilterDoubleUnits()

        'Clean object
        trwOrganisation.Nodes.Clear()
        ' Each load starts from a new tag-less root, as the constructor does; the unit with ID 0,
        ' if loaded, takes its place.
        _rootNode = New TreeNode()

        'Suspends updates of the control until endupdate has been called
        trwOrganisation.BeginUpdate()

        ' expandedOu is never Nothing here. An empty list therefore makes AddOrgUnitNode expand
        ' every node, which happens when the setting is empty or no user is logged in.
        Dim expandedOu As New List(Of Integer)
        If Checkboxes Then
            If Not Program.UM4 Is Nothing AndAlso Not Program.UM4.LoggedUser Is Nothing Then
                Dim uieList As String = Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ExpanedUnits")
                ' The setting is a list of IDs separated by ";": "3;8;;12" gives 3, 8 and 12, and
                ' empty or blank entries are skipped. An entry that is not a number makes
                ' Integer.Parse throw.
                expandedOu.AddRange(uieList.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Where(Function(str) Not String.IsNullOrWhiteSpace(str)).Select(Function(numstr) Integer.Parse(numstr)))
            End If
        Else
            ' Without checkboxes the setting is read under a different key, and the Nothing guard
            ' used in the other branch is not applied here.
            Dim uieList As String = Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ExpanedUnitsInUserAdministration")
            expandedOu.AddRange(uieList.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Where(Function(str) Not String.IsNullOrWhiteSpace(str)).Select(Function(numstr) Integer.Parse(numstr)))
        End If

        'Add organisational units to the treeview
        For Each obj As OrganisationalUnit In _orgUnits
            ' Each top-level unit goes under whatever _rootNode is at that moment. Units handled
            ' before the ID-0 unit stay under the replaced tag-less root, which is never added to
            ' the tree.
            AddOrgUnitNode(_rootNode, obj, expandedOu)

            If obj.ID = 0 Then
                _orgName = obj.Name
                UpdateOrganisationName()
            End If
        Next

        'Set properly the treeview
        If _rootNode.Text.Length = 0 Then
            _rootNode.Text = Program.UM4.GetOrganisationName()
        End If
        trwOrganisation.Nodes.Add(_rootNode)

        'sort the treenodecollection without sorting the child nodes
        trwOrganisation.TreeViewNodeSorter = New TreeNodeComparer
        ' TreeNodeComparer orders nodes by their label text with String.Compare.
        trwOrganisation.Sort()

        'Resumes drawing of the control 
        'increases performance when adding many subnodes
        trwOrganisation.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sorts the NodesCollection in Ascending order and has the ability to also sort it's childnodes
    ''' </summary>
    ''' <param name="NodesCollection"></param>
    ''' <param name="Ascending"></param>
    ''' <param name="SortChildNodes"></param>
    ''' <remarks></remarks>
    <Obsolete()>
    Public Sub SortNodes(ByVal NodesCollection As TreeNodeCollection, Optional ByVal Ascending As Boolean = True, Optional ByVal SortChildNodes As Boolean = False)

        ' Sorts one level in place. For each position it compares the node there with every later
        ' node, working back from the end, and swaps the two whenever they are out of order. For
        ' example, C,A,B first becomes B,A,C (C against B) and then A,B,C (B against A).
        ' Text.CompareTo is culture-sensitive.
        Dim node1, node2 As TreeNode
        Dim CountThis, CountNext As Integer
        Dim compare As Integer

        If SortChildNodes Then
            'sort all sub nodes
            For CountThis = 0 To NodesCollection.Count - 1
                ' Children are sorted before their own level. Moving a node later keeps its sorted
                ' subtree attached.
                SortNodes(NodesCollection(CountThis).Nodes, Ascending, SortChildNodes)
            Next
        End If

        For CountThis = 0 To NodesCollection.Count - 1
            'move nodes in current level
            CountNext = NodesCollection.Count

            Do While CountNext > CountThis
                CountNext -= 1
                node1 = NodesCollection(CountThis)
                node2 = NodesCollection(CountNext)
                compare = node1.Text.CompareTo(node2.Text)

                ' And binds tighter than OrElse, so this reads (Ascending And compare > 0) OrElse
                ' (Not Ascending And compare < 0).
                If Ascending And compare > 0 OrElse (Not Ascending And compare < 0) Then
                    'move node if not at right place
                    NodesCollection.Remove(node1)
                    NodesCollection.Remove(node2)
                    NodesCollection.Insert(CountThis, node2)
                    NodesCollection.Insert(CountNext, node1)
                End If
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Reloads all Organisationalunits and selects the node that was selected before the method was called
    ''' </summary>
    ''' <remarks>It is not recommended to use this method in an application, it only serves the purpose of updating the treeview 
    ''' while Um4 is already maximized
    ''' </remarks>
    Public Sub ReloadOrganisationalUnits()

        IsReloading = True

        ' Remembers the selected unit's ID before the nodes are rebuilt. It stays 0 when nothing
        ' is selected or the selected node has no tag.
        Dim oldid As Integer = 0
        If Not trwOrganisation.SelectedNode Is Nothing AndAlso Not trwOrganisation.SelectedNode.Tag Is Nothing Then
            oldid = DirectCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit).ID
        End If

        LoadOrganisationalUnits()

        ' The unit with ID 0 is never searched for; like "no selection", it falls back to the
        ' first top-level node.
        If oldid > 0 Then
            CallSelectRecursive(trwOrganisation, oldid)
        Else
            trwOrganisation.SelectedNode = trwOrganisation.Nodes(0)
        End If

        IsReloading = False

    End Sub

    ''' <summary>
    ''' A match ends only the current branch. The callers' loops go on with the sibling nodes, so if
    ''' several nodes carry the id, the last one visited ends up selected.
    ''' </summary>
    Private Sub SelectRecursive(ByVal n As TreeNode, ByRef id As Integer)

        If Not n.Tag Is Nothing AndAlso DirectCast(n.Tag, OrganisationalUnit).ID = id Then
            trwOrganisation.SelectedNode = n
            Return
        Else
            For Each node As TreeNode In n.Nodes
                SelectRecursive(node, id)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Starts SelectRecursive at each top-level node. If no node has the id, the selection stays
    ''' unchanged.
    ''' </summary>
    Private Sub CallSelectRecursive(ByVal aTreeView As TreeView, ByVal id As Integer)

        For Each node As TreeNode In aTreeView.Nodes
            SelectRecursive(node, id)
        Next

    End Sub

    ''' <summary>
    ''' Only nodes whose colour actually differs are written; the whole subtree is visited either
    ''' way.
    ''' </summary>
    Private Sub ColorNodeWithSubNodes(ByVal node As TreeNode, ByVal color As Color)

        If node IsNot Nothing Then
            If Not node.BackColor = color Then
                node.BackColor = color
            End If

            For Each subNode As TreeNode In node.Nodes
                ColorNodeWithSubNodes(subNode, color)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Starts from Nodes(0) alone, because LoadOrganisationalUnits leaves exactly one top-level
    ''' node.
    ''' </summary>
    Private Sub ColorAllNodes(ByVal color As Color)

        If trwOrganisation.Nodes.Count > 0 Then
            ColorNodeWithSubNodes(trwOrganisation.Nodes(0), color)
        End If

    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search for the first node painted with _highlightColor. Returns
    ''' Nothing when no node is highlighted, and also when the highlighted node has no tag.
    ''' </summary>
    Private Function GetHighlightedUnit(ByVal node As TreeNode) As OrganisationalUnit

        Dim ou As OrganisationalUnit = Nothing

        If node.BackColor = _highlightColor Then

            ou = DirectCast(node.Tag, OrganisationalUnit)

            Return ou

        Else
            For Each subNode As TreeNode In node.Nodes
                ou = GetHighlightedUnit(subNode)
                If Not ou Is Nothing Then Return ou
            Next

            Return ou
        End If

    End Function

#Region "Eventhandler"

    Private Sub trwOrganisation_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trwOrganisation.AfterSelect

        'Logic for updating user list here
        Dim ou As OrganisationalUnit = Nothing

        ' The tag-less root reports Nothing as the selected unit.
        If trwOrganisation.SelectedNode.Tag Is Nothing Then

            If Not IsReloading Then RaiseEvent SelectedUnitChanged(Nothing)

        Else
            ' Only these two exact Tag types count as units. A node holding any other type also
            ' reports Nothing.
            If trwOrganisation.SelectedNode.Tag.GetType = GetType(OrganisationalUnit) Or trwOrganisation.SelectedNode.Tag.GetType = GetType(Utils.AbsenceOrganisationalUnit) Then
                ou = DirectCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit)
            End If

            If Not IsReloading Then RaiseEvent SelectedUnitChanged(ou)
        End If

    End Sub

    ''' <summary>
    ''' Checks if the company name is allowed to be changed or changes it accordingly
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trwOrganisation_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles trwOrganisation.AfterLabelEdit

        'Create Edited Object
        If _readOnly Then
            ' In read-only mode every label edit is rolled back.
            e.CancelEdit = True
            Exit Sub
        End If

        ' The node whose current text equals the organisation name, normally the root, cannot be
        ' renamed. The test compares text, not ID.
        If trwOrganisation.SelectedNode.Text = _orgName Then
            e.CancelEdit = True
            Exit Sub
        End If

        If Not trwOrganisation.SelectedNode Is Nothing Then
            ' Only AbsenceOrganisationalUnit tags are renamed. For other tags the edit is not
            ' cancelled, so the label changes but the unit does not, and no event is raised.
            If trwOrganisation.SelectedNode.Tag.GetType = GetType(Utils.AbsenceOrganisationalUnit) Then
                Dim ou, selectedUnit As Utils.AbsenceOrganisationalUnit
                selectedUnit = DirectCast(trwOrganisation.SelectedNode.Tag, Utils.AbsenceOrganisationalUnit)
                ou = selectedUnit

                ' e.Label is Nothing when the edit ends without a change. A new unit left with its
                ' default name is therefore neither added to its parent's list nor reported.
                If Not e.Label Is Nothing AndAlso (Not e.Label.Trim = String.Empty And Not e.Label = ou.Name) Then
                    ou.Name = e.Label

                    ' A new unit (ID Integer.MaxValue, as AddNewOrgUnitNode makes it) is also added
                    ' to the parent unit's OrganisationalUnits list before UnitEdited is raised.
                    If ou.ID = Integer.MaxValue AndAlso Not e.Node.Parent Is Nothing Then
                        ' Assumes the parent node holds a unit; the new unit's Parent is set again
                        ' from the node actually edited.
                        Dim parent As OrganisationalUnit = DirectCast(e.Node.Parent.Tag, OrganisationalUnit)
                        ou.Parent = DirectCast(e.Node.Parent.Tag, OrganisationalUnit)
                        parent.OrganisationalUnits.Add(ou)
                    End If

                    RaiseEvent UnitEdited(ou)
                End If
            End If
        End If

    End Sub

    Private Sub trwOrganisation_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles trwOrganisation.PreviewKeyDown
        If _readOnly Then Exit Sub
        ' Delete only raises UnitDeleted through DeleteOrgUnitNode. Removing the node is left to
        ' whoever handles the event.
        If e.KeyCode = Keys.Delete Then
            DeleteOrgUnitNode()
        End If
    End Sub

    Private Sub trwOrganisation_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles trwOrganisation.DragEnter

        If _readOnly Then Exit Sub

        ' The four payload types accepted here are the same four that DragOver and DragDrop
        ' handle. Anything else is refused.
        If (e.Data.GetDataPresent(GetType(UserList)) OrElse e.Data.GetDataPresent(GetType(List(Of Utils.AbsenceUser))) OrElse e.Data.GetDataPresent(GetType(OrganisationalUnit)) OrElse e.Data.GetDataPresent(GetType(Utils.AbsenceOrganisationalUnit))) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub trwOrganisation_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trwOrganisation.DragOver

        If _readOnly Then Exit Sub

        If (e.Data.GetDataPresent(GetType(UserList)) OrElse e.Data.GetDataPresent(GetType(List(Of Utils.AbsenceUser))) OrElse e.Data.GetDataPresent(GetType(OrganisationalUnit)) OrElse e.Data.GetDataPresent(GetType(Utils.AbsenceOrganisationalUnit))) Then


            ' Drag coordinates are in screen space and have to be converted before HitTest.
            Dim pt As Point = trwOrganisation.PointToClient(New Point(e.X, e.Y))
            Dim info As TreeViewHitTestInfo = trwOrganisation.HitTest(pt)
            ' Only the label area of a node holding a unit is a valid target. The tag-less root is
            ' never one, but the node of the unit with ID 0 can be.
            If (info.Location = TreeViewHitTestLocations.Label) AndAlso Not info.Node.Tag Is Nothing AndAlso (info.Node.Tag.GetType = GetType(OrganisationalUnit) Or info.Node.Tag.GetType = GetType(Utils.AbsenceOrganisationalUnit)) Then

                'Update highlighted node and the currently selected node
                'Set new highlighted node
                If _highlightedNode Is Nothing Then
                    ' On the first hover there is no earlier target yet, so the root is used. That
                    ' gives the reset step below a node to work on.
                    _highlightedNode = trwOrganisation.Nodes(0)
                End If

                'If the highlighted node is the selected one,there is no need to revert its color
                If Not _highlightedNode.BackColor = trwOrganisation.BackColor Then _highlightedNode.BackColor = trwOrganisation.BackColor
                If Not info.Node.BackColor = _highlightColor Then info.Node.BackColor = _highlightColor
                _highlightedNode = info.Node

                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        End If

    End Sub

    Private Sub trwOrganisation_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trwOrganisation.DragDrop

        If _readOnly Then Exit Sub

        ' Only List(Of Utils.AbsenceUser) carries employees. A UserList drop is ignored.
        If (e.Data.GetDataPresent(GetType(UserList))) Then
            ' A UserList drop only clears the highlight.
            ColorAllNodes(trwOrganisation.BackColor)
            Exit Sub
        End If

        If (e.Data.GetDataPresent(GetType(List(Of Utils.AbsenceUser)))) Then
            Dim lst As List(Of Utils.AbsenceUser) = DirectCast(e.Data.GetData(GetType(List(Of Utils.AbsenceUser))), List(Of Utils.AbsenceUser))
            ' The target comes from the highlight colour left by DragOver, not from the drop
            ' position. The highlight is cleared afterwards.
            RaiseEvent AddedUserToUnit(lst, GetHighlightedUnit(trwOrganisation.Nodes(0)))
            ColorAllNodes(trwOrganisation.BackColor)
        End If

        Dim newOu As OrganisationalUnit = Nothing
        If (e.Data.GetDataPresent(GetType(OrganisationalUnit)) Or e.Data.GetDataPresent(GetType(Utils.AbsenceOrganisationalUnit))) Then
            ' The AbsenceOrganisationalUnit format is tried first and the base type second; CType
            ' of Nothing stays Nothing. The event receives the target first and the dragged unit
            ' second.
            newOu = CType(e.Data.GetData(GetType(Utils.AbsenceOrganisationalUnit)), OrganisationalUnit)
            If newOu Is Nothing Then
                newOu = CType(e.Data.GetData(GetType(OrganisationalUnit)), OrganisationalUnit)
            End If
            RaiseEvent AddedSubunitToUnit(GetHighlightedUnit(trwOrganisation.Nodes(0)), newOu)
            ColorAllNodes(trwOrganisation.BackColor)
        End If

    End Sub

    Private Sub trwOrganisation_DragLeave(sender As Object, e As System.EventArgs) Handles trwOrganisation.DragLeave

        If _readOnly Then Exit Sub
        ' Removes any highlight when the pointer leaves the tree without dropping.
        ColorAllNodes(trwOrganisation.BackColor)

    End Sub

    Private Sub trwOrganisation_ItemDrag(sender As System.Object, e As System.Windows.Forms.ItemDragEventArgs) Handles trwOrganisation.ItemDrag

        If _readOnly Then Exit Sub

        If Not trwOrganisation.SelectedNode Is Nothing Then
            ' The drag payload is the selected node's unit, not e.Item.
            If trwOrganisation.SelectedNode.Tag IsNot Nothing AndAlso (trwOrganisation.SelectedNode.Tag.GetType = GetType(OrganisationalUnit) Or trwOrganisation.SelectedNode.Tag.GetType = GetType(Utils.AbsenceOrganisationalUnit)) Then
                Dim ou As OrganisationalUnit
                ou = DirectCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit)
                ' Units with an ID of 0 or less, such as the unit with ID 0, never start a drag.
                ' DoDragDrop does not return until the drop has finished.
                If ou.ID > 0 Then DoDragDrop(ou, DragDropEffects.Move)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a new Organisational Unit Node into the treeview control via eventhandler
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddNewOrgUnitNode()

        If _readOnly Then Exit Sub

        ' The first node in which to add a new node.
        Dim SelectedNode As TreeNode
        If Not trwOrganisation.SelectedNode Is Nothing Then
            Dim u As OrganisationalUnit = TryCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit)
            ' A new unit goes under the selected unit when that unit has an ID above 0. Otherwise
            ' it goes under the top node.
            If Not u Is Nothing AndAlso u.ID > 0 Then
                SelectedNode = trwOrganisation.SelectedNode
            Else
                SelectedNode = trwOrganisation.Nodes(0)
            End If
        Else
            SelectedNode = trwOrganisation.Nodes(0)
        End If

        'Create new organisational unit
        Dim NewOU As New Utils.AbsenceOrganisationalUnit
        NewOU.Name = My.Resources.WORD_NewUnit
        NewOU.Parent = DirectCast(SelectedNode.Tag, OrganisationalUnit)
        ' Integer.MaxValue marks a unit that is not saved yet. AfterLabelEdit checks for this
        ' value before adding the unit to its parent's list.
        NewOU.ID = Integer.MaxValue

        Dim newParent As Utils.AbsenceOrganisationalUnit = DirectCast(NewOU.Parent, Utils.AbsenceOrganisationalUnit)

        ' A direct child of the unit with ID 0 gets its work days from Program.UM4. Any deeper
        ' unit inherits its parent's work days, colours, presence and overtime limits,
        ' authorisations and date lists.
        If NewOU.Parent.ID = 0 Then 'Subunit of root
            NewOU.WorkDays = Program.UM4.GetOrgUnitWorkDays(newParent)
        Else 'Subunit of some unit 
            NewOU.WorkDays = newParent.WorkDays
            NewOU.ForeColor = newParent.ForeColor
            NewOU.BackColor = newParent.BackColor
            NewOU.MinPresentPersons = newParent.MinPresentPersons
            NewOU.MaxAbsentPersons = newParent.MaxAbsentPersons
            NewOU.MinAllowedOvertimeMinutes = newParent.MinAllowedOvertimeMinutes
            NewOU.MaxAllowedOvertimeMinutes = newParent.MaxAllowedOvertimeMinutes
            NewOU.Authorisations = newParent.Authorisations
            NewOU.Datelists = newParent.Datelists
        End If

        'Add new Node to parent node
        Dim newNode As New TreeNode(NewOU.Name)
        newNode.ImageIndex = 1
        newNode.SelectedImageIndex = 1
        newNode.Tag = NewOU
        ' Only the node is added here. The unit joins its parent's OrganisationalUnits list only
        ' when the label edit that starts below gives it a new name.
        SelectedNode.Nodes.Add(newNode)

        ' Selecting first matters: AfterLabelEdit works on SelectedNode, not on e.Node.
        trwOrganisation.SelectedNode = newNode

        newNode.BeginEdit()

    End Sub

    ''' <summary>
    ''' Undoes a new unit: removes the selected unit from its parent's list and removes its node. No
    ''' event is raised.
    ''' </summary>
    Public Sub CancelUnit()

        If Not trwOrganisation.SelectedNode.Parent Is Nothing Then

            Dim ou As OrganisationalUnit
            ou = DirectCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit)

            DirectCast(trwOrganisation.SelectedNode.Parent.Tag, OrganisationalUnit).OrganisationalUnits.Remove(ou)

        End If

        trwOrganisation.SelectedNode.Remove()

    End Sub

    Public Sub DeleteOrgUnitNode()

        If _readOnly Then Exit Sub

        If Not trwOrganisation.SelectedNode Is Nothing Then
            ' Only raises UnitDeleted for a node holding a unit; the tree itself is not changed
            ' here. Selecting the tag-less root does nothing.
            If Not trwOrganisation.SelectedNode.Tag Is Nothing AndAlso (trwOrganisation.SelectedNode.Tag.GetType = GetType(OrganisationalUnit) Or trwOrganisation.SelectedNode.Tag.GetType = GetType(Utils.AbsenceOrganisationalUnit)) Then
                RaiseEvent UnitDeleted(DirectCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit))

            End If
        End If
    End Sub

#End Region

#End Region
#Region "Properties"

    Public Property Checkboxes As Boolean
        Get
            Return trwOrganisation.CheckBoxes
        End Get
        Set(value As Boolean)
            ' Changing this does not reload the tree; the new value takes effect on the next
            ' LoadOrganisationalUnits.
            trwOrganisation.CheckBoxes = value
        End Set
    End Property

    ''' <summary>
    ''' Organisational units
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property OrgUnits As OrganisationalUnitList
        Get
            Return _orgUnits
        End Get
        Set(ByVal value As OrganisationalUnitList)
            ' The tree is rebuilt on every assignment unless IsReloading is set.
            _orgUnits = value
            If IsReloading = False Then
                LoadOrganisationalUnits()
            End If
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedUnit As OrganisationalUnit
        Get
            ' The getter never returns Nothing. Without a selected unit it returns a new empty
            ' AbsenceOrganisationalUnit, so callers must look at the ID rather than test for
            ' Nothing.
            Dim ou As OrganisationalUnit = New Utils.AbsenceOrganisationalUnit
            If Not trwOrganisation.SelectedNode Is Nothing Then
                If Not trwOrganisation.SelectedNode.Tag Is Nothing AndAlso (trwOrganisation.SelectedNode.Tag.GetType = GetType(OrganisationalUnit) Or trwOrganisation.SelectedNode.Tag.GetType = GetType(Utils.AbsenceOrganisationalUnit)) Then
                    ou = DirectCast(trwOrganisation.SelectedNode.Tag, OrganisationalUnit)
                End If
            End If

            Return ou
        End Get
        Set(value As OrganisationalUnit)
            If Not value Is Nothing Then
                ' Selects by ID. Nothing is ignored, and an ID not in the tree leaves the
                ' selection unchanged.
                CallSelectRecursive(trwOrganisation, value.ID)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Pre-order list of o and all its descendants; for example, A(B(C), D) gives A, B, C, D.
    ''' </summary>
    Public Function GetAllSubUnits(ByVal o As OrganisationalUnit) As OrganisationalUnitList

        Dim tmp As New OrganisationalUnitList
        tmp.Add(o)
        For Each s As OrganisationalUnit In o.OrganisationalUnits
            tmp.AddRange(GetAllSubUnits(s))
        Next
        Return tmp

    End Function

    ''' <summary>
    ''' Built from the filtered _orgUnits data, not from the tree. Unsaved units that exist only as
    ''' nodes are therefore not included.
    ''' </summary>
    Public ReadOnly Property AllUnits As OrganisationalUnitList

        Get

            Dim tmp As New OrganisationalUnitList
            For Each o As OrganisationalUnit In _orgUnits
                tmp.AddRange(GetAllSubUnits(o))
            Next

            Return tmp
        End Get

    End Property

    ''' <summary>
    ''' Checked Units
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CheckedUnits As OrganisationalUnitList

        Get

            Dim tmp As New OrganisationalUnitList

            For Each n As TreeNode In _checkedNodes
                ' A tag-less root checked via AfterCheck or CheckUnitsWithoutAutoRefresh shows up
                ' here as Nothing.
                tmp.Add(DirectCast(n.Tag, OrganisationalUnit))
            Next

            Return tmp

        End Get

    End Property

    ''' <summary>
    ''' Expanded Units
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExpandedUnits As OrganisationalUnitList

        Get
            Dim tmp As New OrganisationalUnitList
            For Each n As TreeNode In _expandedNodes
                ' An expanded tag-less root shows up here as Nothing.
                tmp.Add(DirectCast(n.Tag, OrganisationalUnit))
            Next

            Return tmp

        End Get

    End Property

    Public ReadOnly Property FullHeight As Double

        Get

            ' Follows the last child while expanded to reach the lowest visible node, then adds
            ' the panel's height outside the tree. For example, bottom 180, panel 233, tree 200
            ' gives 213. Mono counts a unit without sub-units as expanded once it was expanded.
            Dim n As TreeNode = trwOrganisation.Nodes(trwOrganisation.Nodes.Count - 1)
            If Not n Is Nothing Then
                While n.IsExpanded AndAlso n.Nodes.Count > 0
                    n = n.Nodes(n.Nodes.Count - 1)
                End While

                Return n.Bounds.Bottom + (Me.Height - trwOrganisation.Height)
            End If

            n = trwOrganisation.Nodes(trwOrganisation.Nodes.Count)
            While n.IsExpanded
                n = n.Nodes(n.Nodes.Count - 1)
            End While

            Return n.Bounds.Bottom + (Me.Height - trwOrganisation.Height)

        End Get

    End Property

#Region "Eventhandler"

    Public Sub EditOrgUnit(ByVal IsDoubleClick As Boolean)

        ' Collects whether any of the permission rules below allows opening the unit dialog.
        Dim minimum_binations_met As Boolean = False
        ' No selected unit, or an ID below 1 such as the unit with ID 0, opens the global settings
        ' instead. That happens only when CanEditGS is set.
        If SelectedUnit Is Nothing OrElse SelectedUnit.ID < 1 Then
            If CanEditGS Then RaiseEvent OpenGlobalSettings()
        Else

            If Program.UM4.LoggedUser.ID <= 0 Then 'Logged User = Super User
                minimum_binations_met = True
            ElseIf _canAdministrate Then
                ' Administrators may edit any unit.
                minimum_binations_met = True
            ElseIf SelectedUnit.ID = Program.UM4.LoggedUser.OrgUnit.ID AndAlso Program.UM4.LoggedUser.OrgUnitLevel = 2 AndAlso Program.UM4.GetGlobalParameter("LEADER_MAY_CHANGE_UNIT_PROPS") = "1" Then
                'unit-leader may change properties of own unit
                minimum_binations_met = True
            End If

            Dim ou_auth As Utils.AbsenceOrganisationalUnit = Nothing
            ' Any exception from the lookup is swallowed and treated as "no authorised unit
            ' found".
            Try
                ou_auth = DirectCast( _
                 Program.UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(SelectedUnit.ID), _
                 Utils.AbsenceOrganisationalUnit)
            Catch ex As Exception
            End Try
            If Not ou_auth Is Nothing Then
                If ou_auth.OrgUnitLevelOfLoggedUser = 2 AndAlso Program.UM4.GetGlobalParameter("LEADER_MAY_CHANGE_UNIT_PROPS") = "1" Then
                    'unit-leader may change properties of own unit
                    minimum_binations_met = True
                End If
            End If

            If minimum_binations_met Then
                ' The dialog needs the selected unit to be an AbsenceOrganisationalUnit. Its Saved
                ' event comes back through UnitChanged while the dialog is still modal.
                Dim od As New FormSetOrganisationalUnit With {
                    .OrgUnit = DirectCast(
                        Me.SelectedUnit, Utils.AbsenceOrganisationalUnit)
                }
                AddHandler od.Saved, AddressOf UnitChanged
                od.ShowDialog()
                od.Dispose()
            End If
        End If

    End Sub

    Private Sub trwOrganisation_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles trwOrganisation.MouseDoubleClick

        EditOrgUnit(True)

    End Sub

    Public Sub UnitChanged(ByVal orgUnit As Utils.AbsenceOrganisationalUnit)

        ' Replaces the node's tag with the saved instance. This relies on the selection not
        ' changing while the modal dialog is open.
        trwOrganisation.SelectedNode.Tag = orgUnit
        trwOrganisation.SelectedNode.Text = orgUnit.Name

        RaiseEvent UnitEdited(orgUnit)

    End Sub

    ''' <summary>
    ''' Pre-order list of the node and all its descendants, used by AfterCheck and GetAllUnits.
    ''' </summary>
    Private Function GetAllNodes(ByVal node As TreeNode) As List(Of TreeNode)

        Dim list = New List(Of TreeNode)
        list.Add(node)
        For Each n As TreeNode In node.Nodes
            list.AddRange(GetAllNodes(n))
        Next
        Return list

    End Function

    Public Sub UnCheckUnit(ByVal id As Integer, Optional ByVal node As TreeNode = Nothing)

        ' The flag stops AfterCheck from cascading to child nodes or raising UnitChecked, so only
        ' the matching node is unchecked.
        _checkRecursionRunning = True

        If node Is Nothing Then
            node = trwOrganisation.Nodes(0)
        End If

        Dim o As OrganisationalUnit = DirectCast(node.Tag, OrganisationalUnit)

        If Not o Is Nothing Then
            If o.ID = id Then
                node.Checked = False
                _checkedNodes.Remove(node)
                _checkRecursionRunning = False
                Return 'found node, uncheck it
            End If
        Else
            ' The tag-less root is matched by id 0.
            If id = 0 Then
                trwOrganisation.Nodes(0).Checked = False
                _checkedNodes.Remove(node)
                _checkRecursionRunning = False
                Return 'found node, uncheck it
            End If

        End If

        For Each subnode As TreeNode In node.Nodes
            UnCheckUnit(id, subnode)
        Next ' search child notes

        _checkRecursionRunning = False

    End Sub

    ''' <summary>
    ''' No flag is set here, so AfterCheck runs normally. CheckUnit(5) on a unit with children 6 and
    ''' 7 checks all three, adds them to _checkedNodes and raises UnitChecked once for unit 5.
    ''' </summary>
    Public Sub CheckUnit(ByVal id As Integer, Optional ByVal node As TreeNode = Nothing)

        If node Is Nothing Then
            node = trwOrganisation.Nodes(0) 'this is the root node
        End If

        Dim o As OrganisationalUnit = DirectCast(node.Tag, OrganisationalUnit)

        If Not o Is Nothing Then
            If o.ID = id Then
                node.Checked = True
                Return 'found node, return it
            End If
        Else
            If id = 0 Then
                trwOrganisation.Nodes(0).Checked = True
                Return 'found node, return it
            End If

        End If

        For Each subnode As TreeNode In node.Nodes
            CheckUnit(id, subnode)
        Next ' search child notes

    End Sub

    ''' <summary>
    ''' Replaces the tracked set with exactly the listed IDs: no cascade and no UnitChecked. Nodes
    ''' already checked but not listed keep their check mark but drop out of CheckedUnits. For
    ''' example, ids [0] checks only the root.
    ''' </summary>
    Public Sub CheckUnitsWithoutAutoRefresh(ByVal ids As List(Of Integer))
        suspendCheckEvents = True
        _checkedNodes.Clear()
        CheckUnitsWithoutAutoRefresh(ids, Nothing)
        suspendCheckEvents = False
    End Sub

    ''' <summary>
    ''' Visits every node with no early exit, so every node whose ID is listed gets checked.
    ''' </summary>
    Private Sub CheckUnitsWithoutAutoRefresh(ByVal ids As List(Of Integer), ByVal node As TreeNode)

        If node Is Nothing Then
            node = trwOrganisation.Nodes(0) 'this is the root node
        End If

        Dim o As OrganisationalUnit = DirectCast(node.Tag, OrganisationalUnit)

        If Not o Is Nothing Then
            If ids.Contains(o.ID) Then
                node.Checked = True
                _checkedNodes.Add(node)
            End If
        Else
            If ids.Contains(0) Then
                trwOrganisation.Nodes(0).Checked = True
                _checkedNodes.Add(trwOrganisation.Nodes(0))
            End If
        End If

        For Each subnode As TreeNode In node.Nodes
            CheckUnitsWithoutAutoRefresh(ids, subnode)
        Next
    End Sub

    Private Sub trwOrganisation_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles trwOrganisation.AfterCheck

        ' Continue only if _checkRecursionRunning is false.
        If _checkRecursionRunning OrElse suspendCheckEvents Then Return

        ' The tag-less root gives Nothing here, and UnitChecked then reports Nothing.
        Dim orgUnit As OrganisationalUnit = DirectCast(e.Node.Tag, OrganisationalUnit)
        ' From here on, the Checked changes below fire nested AfterCheck events that return at
        ' once.
        _checkRecursionRunning = True

        If e.Node.Checked Then
            ' Checking the unit with ID 0 first unchecks everything tracked so far and then checks
            ' the whole tree. Changing Checked inside this loop is possible because the nested
            ' handlers return before they touch the list.
            If Not orgUnit Is Nothing AndAlso orgUnit.ID = 0 Then

                For Each n As TreeNode In _checkedNodes
                    n.Checked = False
                Next
                _checkedNodes.Clear()

            End If

            ' Checking a node checks its entire subtree; ancestors are left as they are. For
            ' example, checking unit 3 with child 4 tracks both 3 and 4.
            For Each node As TreeNode In GetAllNodes(e.Node)
                If Not _checkedNodes.Contains(node) Then
                    node.Checked = True
                    _checkedNodes.Add(node)
                End If
            Next

        Else

            ' Unchecking clears the whole subtree from both the tree and _checkedNodes.
            For Each node As TreeNode In GetAllNodes(e.Node)
                node.Checked = False
                _checkedNodes.Remove(node)
            Next

        End If

        ' Raised once per user action, for the clicked node only.
        RaiseEvent UnitChecked(orgUnit, e.Node.Checked)


        _checkRecursionRunning = False
    End Sub

#End Region

#End Region
#Region "ContextMenu-Funktions"

    Private Sub trwOrganisation_MouseClick(sender As Object, e As MouseEventArgs) Handles trwOrganisation.MouseClick

        Dim isAuthOk As Boolean = False
        ' Every menu entry is hidden first and then shown again according to the permission flags.
        ' This part runs for left clicks too.
        tsepOrgAdd.Visible = False
        tsepOrgMenu.Visible = False
        AddOrganisationToolStripMenuItem.Visible = False
        EditToolStripMenuItem.Visible = False
        DeleteToolStripMenuItem.Visible = False
        AddEmployeeToolStripMenuItem.Visible = False
        DeleteEmployeeToolStripMenuItem.Visible = False
        UnitPropertiesToolStripMenuItem.Visible = False

        If Not _readOnly AndAlso _canAdministrate Then
            tsepOrgAdd.Visible = True
            tsepOrgMenu.Visible = True
            AddOrganisationToolStripMenuItem.Visible = True
            EditToolStripMenuItem.Visible = True
            DeleteToolStripMenuItem.Visible = True
            isAuthOk = True
        End If

        If _canAdministrate Then
            AddEmployeeToolStripMenuItem.Visible = True
            DeleteEmployeeToolStripMenuItem.Visible = True
            UnitPropertiesToolStripMenuItem.Visible = True
        End If

        If e.Button = MouseButtons.Right Then
            Dim selectedNode As TreeNode = trwOrganisation.GetNodeAt(e.X, e.Y)
            If Not selectedNode Is Nothing Then
                ' A right click selects the node under the pointer first, because every menu
                ' action works on SelectedNode.
                trwOrganisation.SelectedNode = selectedNode

                ' The tag-less root gets no menu.
                Dim ou As OrganisationalUnit = TryCast(selectedNode.Tag, OrganisationalUnit)
                If Not ou Is Nothing Then

                    If isAuthOk Then
                        ' A unit can be deleted only when it has no subunits and
                        ' Program.UM4.GetUserListLight returns no users for it. That call runs on
                        ' every right click.
                        If (Not ou.OrganisationalUnits Is Nothing AndAlso ou.OrganisationalUnits.Count > 0) OrElse Program.UM4.GetUserListLight(ou, 1, False).Count > 0 Then
                            'OrgUnit contains at least one subunit OrElse at least one user
                            DeleteToolStripMenuItem.Enabled = False
                        Else
                            DeleteToolStripMenuItem.Enabled = True
                        End If
                    End If

                    ' Units with an ID of 0 or less lead to the global settings in EditOrgUnit, so
                    ' for them these entries need CanEditGS.
                    EditToolStripMenuItem.Enabled = ou.ID > 0 OrElse _canEditGS
                    UnitPropertiesToolStripMenuItem.Enabled = ou.ID > 0 OrElse _canEditGS
                    ctxEditOrgUnit.Show(trwOrganisation, e.X, e.Y)
                End If

            End If

        End If

    End Sub

    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.Click

        EditOrgUnit(False)

    End Sub

    Private Sub UnitPropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnitPropertiesToolStripMenuItem.Click

        EditOrgUnit(False)

    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click

        DeleteOrgUnitNode()

    End Sub

#End Region
#Region "New stuff 2015.12.08"

    ''' <summary>
    ''' Built from the tree nodes in pre-order, so unsaved new units are included and the tag-less
    ''' root appears as Nothing. AllUnits, by contrast, reads the data list.
    ''' </summary>
    Public ReadOnly Property GetAllUnits As OrganisationalUnitList
        Get
            Dim oul As New OrganisationalUnitList

            For Each ou As TreeNode In GetAllNodes(trwOrganisation.Nodes(0))
                oul.Add(DirectCast(ou.Tag, OrganisationalUnit))
            Next

            Return oul
        End Get
    End Property

    Public Property ReadOnlyTree As Boolean
        Get
            Return _readOnly
        End Get
        Set(value As Boolean)
            ' Every handler reads this flag when it runs, so a change takes effect immediately;
            ' nothing is redrawn.
            _readOnly = value
        End Set
    End Property

    Public Property CanAdministrate As Boolean
        Get
            Return _canAdministrate
        End Get
        Set(value As Boolean)
            _canAdministrate = value
        End Set
    End Property

    Public Property CanEditGS As Boolean
        Get
            Return _canEditGS
        End Get
        Set(value As Boolean)
            _canEditGS = value
        End Set
    End Property

    Private Sub PanelOrganisationalUnits_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Double buffering with user painting, to reduce flicker when the tree is redrawn.
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        trwOrganisation.BackColor = gpBackground.Style.BackColor
        ' Only _orgName is refreshed here. The label and the root text change on the next load.
        ReloadRootName()
    End Sub

    Public Sub ReloadRootName()
        _orgName = Program.UM4.GetOrganisationName
    End Sub

    Private Sub AddEmployeeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddEmployeeToolStripMenuItem.Click
        If Not trwOrganisation.SelectedNode Is Nothing Then
            ' The wait cursor covers only preparing the form. It is reset before the modal dialog
            ' opens.
            Cursor = Cursors.WaitCursor
            Dim usrForm As New FormSetUser()
            AddHandler usrForm.Saved, AddressOf NewEmpSaved
            ' The form offers the authorised units as a flat list and preselects the one with the
            ' selected unit's ID.
            usrForm.SetAvailableUnits(Program.UM4.AuthOrgUnits.FlattenTree(True))
            usrForm.SelectedOrgUnit = Program.UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(SelectedUnit.ID)
            Cursor = Cursors.Default
            usrForm.ShowDialog()
            usrForm.Dispose()
        End If
    End Sub

    Private Sub NewEmpSaved(u As Utils.AbsenceUser)
        ' Reports the unit that is selected when the user is saved.
        RaiseEvent AddedNewUserToUnit(u, SelectedUnit)
    End Sub

    Private Sub DeleteEmployeeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteEmployeeToolStripMenuItem.Click
        If Not trwOrganisation.SelectedNode Is Nothing Then
            Dim usrSel = New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)
            AddHandler usrSel.Saved, AddressOf DeleteEmployee
            ' The selection dialog is limited to users of the selected unit only.
            usrSel.FilterUnit = SelectedUnit
            usrSel.SingleUnit = True
            usrSel.ShowDialog()
            usrSel.Dispose()
        End If
    End Sub

    Private Sub DeleteEmployee(ByVal ul As IEnumerable(Of Utils.AbsenceUser))

        ' Nothing is deleted unless the user confirms. After that, each user is deleted on its
        ' own, and UserDeleted is raised only for those whose deletion succeeded.
        If MessageBox.Show(My.Resources.MSG_UserDeletion, String.Empty, MessageBoxButtons.YesNo) = DialogResult.Yes Then

            For Each u In ul
                If Program.UM4.DeleteUser(u) Then
                    RaiseEvent UserDeleted(u)
                End If
            Next
        End If
    End Sub
#End Region

#Region "Nachbearbeitung"

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

#End Region

    Private Sub AdjustBackground()
        trwOrganisation.BackColor = gpBackground.Style.BackColor
    End Sub

    Private Sub AddOrganisationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddOrganisationToolStripMenuItem.Click
        ' Passes Nothing; the panel itself creates no node here.
        RaiseEvent UnitAdded(Nothing)
    End Sub

#Region "SubClasses"
    Private Class TreeNodeComparer : Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim tx As TreeNode = DirectCast(x, TreeNode)
            Dim ty As TreeNode = DirectCast(y, TreeNode)
            ' String.Compare compares by the current culture and is case-sensitive.
            Return String.Compare(tx.Text, ty.Text)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Handles both AfterCollapse and AfterExpand and rebuilds the list from scratch, so it always
    ''' matches the tree's current state.
    ''' </summary>
    Private Sub trwOrganisation_AfterCollapse(sender As Object, e As TreeViewEventArgs) Handles trwOrganisation.AfterCollapse, trwOrganisation.AfterExpand
        _expandedNodes.Clear()
        findNodes(trwOrganisation.Nodes)
    End Sub

    Private Function findNodes(ByVal nodes As TreeNodeCollection) As Boolean
        ' Walks every level, including the children of collapsed nodes, and adds each node whose
        ' IsExpanded is set, in pre-order.
        For Each s As TreeNode In nodes
            If s.IsExpanded Then
                _expandedNodes.Add(s)
            End If
            If findNodes(s.Nodes) Then
                Return True
            End If
        Next

        Return False
    End Function

#Region "Events"

    ''' <summary>
    ''' Raised from AfterSelect with the selected unit, or Nothing for the tag-less root and other
    ''' tag types. It is not raised while IsReloading is set.
    ''' </summary>
    Public Event SelectedUnitChanged(ByVal unit As OrganisationalUnit)

    ''' <summary>
    ''' Raised after a label rename of an AbsenceOrganisationalUnit and after the unit dialog saves.
    ''' </summary>
    Public Event UnitEdited(ByVal unit As OrganisationalUnit)

    Public Event UnitAdded(ByVal unit As OrganisationalUnit)

    ''' <summary>
    ''' Raised by the Delete key and the menu. The node stays in the tree.
    ''' </summary>
    Public Event UnitDeleted(ByVal unit As OrganisationalUnit)

    Public Event AddedUserToUnit(ByVal usr As IEnumerable(Of Utils.AbsenceUser), ByVal unit As OrganisationalUnit)

    ''' <summary>
    ''' The first argument is the drop target, the second the dragged unit.
    ''' </summary>
    Public Event AddedSubunitToUnit(ByVal orgUnit As OrganisationalUnit, ByVal subUnit As OrganisationalUnit)

    ''' <summary>
    ''' Raised once per user check or uncheck, with the clicked node's unit. It is suppressed during
    ''' programmatic changes.
    ''' </summary>
    Public Event UnitChecked(ByVal orgUnit As OrganisationalUnit, ByVal checked As Boolean)

    Public Event AddedNewUserToUnit(ByVal u As Utils.AbsenceUser, ByVal unit As OrganisationalUnit)

    Public Event UserDeleted(ByVal usr As User)

    ''' <summary>
    ''' Raised from EditOrgUnit when no unit with an ID of 1 or more is selected and CanEditGS is
    ''' set.
    ''' </summary>
    Public Event OpenGlobalSettings()


#End Region

End Class
