' Shows organisational units and users from an AbsenceManager in a tree that can be searched and
' sorted, and raises Saved with the users that were picked. On Load, GetRootNode builds the top
' node, the unit tree is added under it, and collectUsers puts each user under the node of its
' unit. Both results are cached in _savedOrgUnitList and _savedUsers, so a column click can
' rebuild the tree in a new order without asking the manager again. A search replaces the tree
' with a flat list of matches and sets _searched, so later sorting keeps that flat shape. Checkbox
' clicks go through nodeChecked, which pushes the state down and recomputes ancestors, while
' storeNodeState copies every change into two selection stores that survive each rebuild.
Imports log4net
Imports DevComponents.AdvTree
Imports EvroLor.AbsenceManagement
Imports EvroLor.ErrorManagement
Imports EvroLor.UserManagement
Imports EvroLor.Utils

''' <summary>
''' Needs a manager before Load runs, either through the constructor or the Manager property,
''' because loading the units reads the logged user and unit lists from it.
''' </summary>
Public Class FormEvrolorUserSelection
    Inherits DevComponents.DotNetBar.OfficeForm
    ''' <summary>
    ''' Logger named after the declaring type, used to trace which units are added to or skipped in
    ''' the unit tree.
    ''' </summary>
    Private Shared ReadOnly Log As ILog = LogManager.GetLogger(Reflection.MethodBase.GetCurrentMethod().DeclaringType)
    ''' <summary>
    ''' Image indices for tree nodes: 0 for the organisation root node, 1 for unit nodes, and 2 to 5
    ''' for users by gender and active flag.
    ''' </summary>
    Private Const ORGANISATION As Integer = 0
    Private Const UNIT As Integer = 1
    Private Const MALE_USER As Integer = 2
    Private Const FEMALE_USER As Integer = 3
    Private Const MALE_USER_PASSIVE As Integer = 4
    Private Const FEMALE_USER_PASSIVE As Integer = 5

    ''' <summary>
    ''' Raised by OK or double-click with the chosen users just before the form closes. The list is
    ''' never empty when raised, because an empty selection shows an error instead.
    ''' </summary>
    Public Event Saved(ByVal ul As List(Of AbsenceUser))

    Private _mgr As AbsenceManagement.AbsenceManager
    Private _root As Node
    Private _filterUnit As OrganisationalUnit
    Private _singleUnit As Boolean = False
    Private _hidePassives As Boolean = False
    ''' <summary>
    ''' Picks extra behaviour: checkPassword rejects a choice whose first user has no password
    ''' login, and selectDeputy passes units and users through the manager's deputy filters before
    ''' display.
    ''' </summary>
    Private _mode As modes
    ''' <summary>
    ''' Users from the last collectUsers or Search call, already narrowed in selectDeputy mode.
    ''' collectUsersOrdered sorts this same list in place and rebuilds nodes from it.
    ''' </summary>
    Private _savedUsers As List(Of AbsenceUser)
    ''' <summary>
    ''' Unit list from the last full load. The ordered and saved reloads reuse it, so
    ''' LoadOrganisationalUnits must run first; it is not filled when SingleUnit is True.
    ''' </summary>
    Private _savedOrgUnitList As OrganisationalUnitList
    ''' <summary>
    ''' True while the tree shows flat search results. The column handlers use it to decide whether
    ''' to rebuild only the root node or the whole unit tree before re-adding users.
    ''' </summary>
    Private _searched As Boolean = False
    Private _showCheckBoxes As Boolean = True
    ''' <summary>
    ''' IDs of checked users. Because the tree is rebuilt on every search or sort, new user nodes
    ''' read their checked state back from here.
    ''' </summary>
    Private _selectionListUser As List(Of ULong) = New List(Of ULong)
    ''' <summary>
    ''' Check state per unit ID, either Checked or Indeterminate once set by a click; storeNodeState
    ''' drops an entry when its unit becomes Unchecked. Read when unit nodes are recreated.
    ''' </summary>
    Private _selectionListOrgUnit As Dictionary(Of Integer, CheckState) = New Dictionary(Of Integer, CheckState)

    'Helper to make sure the CheckState set-Event gets fired only once for each node manually changed
    Private IsInMassCheck As Boolean = False

    Public Enum modes
        standard = 2
        checkPassword = 3
        selectDeputy = 4
    End Enum

    ''' <summary>
    ''' Only stores the manager and mode. No data is loaded until the Load event fires, so
    ''' properties such as FilterUnit, SingleUnit or HidePassives can still be set after
    ''' construction.
    ''' </summary>
    Public Sub New(Optional ByVal manager As EvroLor.AbsenceManagement.AbsenceManager = Nothing, Optional ByVal mode As modes = modes.standard)
        ' Dieser Aufruf ist für den Designer erforderlich.
        Me.InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _mgr = manager
        _mode = mode

    End Sub

    ''' <summary>
    ''' Only adds IDs to the checked-user store, so it must be called before the form loads for the
    ''' checks to show. Calling it twice adds duplicate IDs, which Contains checks tolerate.
    ''' </summary>
    Public Sub SetPreselectedUsers(ByVal preselectedUsers As IEnumerable(Of EvroLor.UserManagement.User))
        If preselectedUsers IsNot Nothing Then
            'Liste mit den IDs der User füllen
            _selectionListUser.AddRange(preselectedUsers.[Select](Function(usr) usr.ID))
        End If
    End Sub

    ''' <summary>
    ''' Units must load before users, because collectUsers reads _root.Tag and hangs users under the
    ''' unit nodes built here.
    ''' </summary>
    Private Sub FormEvrolorUserSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadOrganisationalUnits()
        collectUsers()
        txtSearchUser.Focus()
    End Sub

    ''' <summary>
    ''' Creates _root and adds it to the tree, and does nothing when no manager is set. Without a
    ''' filter unit it asks the manager for the units under a ROOT placeholder with ID -1 and uses
    ''' the one with ID 0 as the root. With a filter unit set, that unit becomes the root directly.
    ''' </summary>
    Private Sub GetRootNode()
        Dim rootOrgUnit As OrganisationalUnit
        rootOrgUnit = New OrganisationalUnit(-1, "ROOT")
        If _mgr IsNot Nothing Then
            _root = New Node
            _root.CheckBoxVisible = Me.ShowCheckBoxes
            If Me.ShowCheckBoxes = True Then
                ' The click handler is attached only when checkboxes are shown, so nodeChecked
                ' never runs for nodes without a checkbox.
                AddHandler _root.NodeClick, AddressOf nodeChecked
            End If
            If _filterUnit Is Nothing Then
                Dim orgUnits = _mgr.GetOrganisationalUnitList(rootOrgUnit)
                For Each ou As OrganisationalUnit In orgUnits
                    If _filterUnit Is Nothing Then
                        ' Unit ID 0 is treated as the organisation itself. If the manager returns
                        ' no unit with ID 0, the loop ends without adding any root node to the
                        ' tree.
                        If ou.ID = 0 Then
                            _root.Text = ou.Name
                            _root.Tag = ou
                            _root.ImageIndex = ORGANISATION
                            ' Restores a checked or indeterminate state from an earlier rebuild,
                            ' so a selection survives searching and sorting.
                            If ShowCheckBoxes = True AndAlso _selectionListOrgUnit.Keys.Contains(ou.ID) = True Then
                                _root.CheckState = _selectionListOrgUnit(ou.ID)
                            End If
                            tvResults.Nodes.Add(_root)
                            Return
                        End If
                    Else
                        If ou.ID = _filterUnit.ID Then
                            _root.Text = ou.Name
                            _root.Tag = ou
                            _root.ImageIndex = ORGANISATION
                            If ShowCheckBoxes = True AndAlso _selectionListOrgUnit.Keys.Contains(ou.ID) = True Then
                                _root.CheckState = _selectionListOrgUnit(ou.ID)
                            End If
                            tvResults.Nodes.Add(_root)
                            Return
                        End If
                    End If
                Next
            Else
                _root.Text = _filterUnit.Name
                _root.Tag = _filterUnit
                _root.ImageIndex = ORGANISATION
                If ShowCheckBoxes = True AndAlso _selectionListOrgUnit.Keys.Contains(_filterUnit.ID) = True Then
                    _root.CheckState = _selectionListOrgUnit(_filterUnit.ID)
                End If
                tvResults.Nodes.Add(_root)
            End If
        End If

    End Sub

#Region "Fetching and setting User"
    ''' <summary>
    ''' Rebuilds the tree from the manager. The unit source depends on rights: all units when the
    ''' logged user has UM_ORG_SHOW_ALL_ORG_ON, only authorised units otherwise, and only the units
    ''' below FilterUnit when one is set. With SingleUnit True only the root node is shown.
    ''' </summary>
    Private Sub LoadOrganisationalUnits()
        Dim orgUnits As New OrganisationalUnitList
        tvResults.Nodes.Clear()
        GetRootNode()
        If SingleUnit = False Then
            If FilterUnit Is Nothing Then
                If _mgr.LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON") Then
                    orgUnits = _mgr.GetOrganisationalUnitList
                Else
                    orgUnits = _mgr.AuthOrgUnits
                End If
            Else
                orgUnits = _mgr.GetOrganisationalUnitList(FilterUnit)
            End If

            ' In deputy mode the unit list is narrowed by the manager before any node is created,
            ' and the narrowed list is what gets cached.
            If _mode = modes.selectDeputy Then
                orgUnits = _mgr.AktualisiereMoeglicheStellvertreterAbteilungen(orgUnits)
            End If

            For Each orgUnit As OrganisationalUnit In orgUnits
                ' The list can contain units that were already added as descendants of an earlier
                ' entry. Searching the whole tree by name avoids adding such a unit a second time.
                If _root.Nodes.Find(orgUnit.Name, True).Length = 0 Then
                    Log.Debug(orgUnit.Name + " noch nicht im Unit-Baum enthalten ... hinzufügen")
                    AddOrgUnitNode(_root, orgUnit)
                Else
                    Log.Debug(orgUnit.Name + " bereits im Unit-Baum enthalten ... überspringen")
                End If
            Next
            _savedOrgUnitList = orgUnits
        End If
        tvResults.ExpandAll()
    End Sub

    ''' <summary>
    ''' Rebuilds the unit tree from the cached list, sorted with compRule. The cached list and each
    ''' unit's child list are sorted in place, so the new order stays for later rebuilds from the
    ''' cache.
    ''' </summary>
    Private Sub LoadOrganisationalUnitsOrdered(ByVal compRule As Generic.IComparer(Of OrganisationalUnit))
        Dim orgUnits As New OrganisationalUnitList
        tvResults.Nodes.Clear()
        GetRootNode()
        If SingleUnit = False Then
            orgUnits = _savedOrgUnitList
            orgUnits.Sort(compRule)
            For Each orgUnit As OrganisationalUnit In orgUnits
                AddOrgUnitNodeOrdered(_root, orgUnit, compRule)
            Next
        End If
        tvResults.ExpandAll()
    End Sub

    ''' <summary>
    ''' Rebuilds the unit tree from the cached list in its current order, without calling the
    ''' manager and without the duplicate-name check that the first load applies.
    ''' </summary>
    Private Sub LoadOrganisationalUnitsSaved()
        Dim orgUnits As New OrganisationalUnitList
        tvResults.Nodes.Clear()
        GetRootNode()
        If SingleUnit = False Then
            orgUnits = _savedOrgUnitList
            For Each orgUnit As OrganisationalUnit In orgUnits
                AddOrgUnitNode(_root, orgUnit)
            Next
        End If
        tvResults.ExpandAll()
    End Sub

    ''' <summary>
    ''' Adds a node for the unit and recurses into its child units. A unit with ID 0 gets no node of
    ''' its own; its children are attached directly to _root, which already stands for the
    ''' organisation.
    ''' </summary>
    Private Sub AddOrgUnitNode(ByVal parent As Node, ByVal orgUnit As OrganisationalUnit)
        Dim node As New Node(orgUnit.Name)
        If orgUnit.ID <> 0 Then
            node.Tag = orgUnit
            node.ImageIndex = UNIT
            node.CheckBoxVisible = Me.ShowCheckBoxes
            If Me.ShowCheckBoxes = True Then
                If _selectionListOrgUnit.Keys.Contains(orgUnit.ID) Then
                    node.CheckState = _selectionListOrgUnit(orgUnit.ID)
                End If
                AddHandler node.NodeClick, AddressOf nodeChecked
            End If
            parent.Nodes.Add(node)
            For Each ou As OrganisationalUnit In orgUnit.OrganisationalUnits
                AddOrgUnitNode(node, ou)
            Next
        Else
            For Each ou As OrganisationalUnit In orgUnit.OrganisationalUnits
                AddOrgUnitNode(_root, ou)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same shape as AddOrgUnitNode, but sorts each unit's child list with compRule before
    ''' recursing, so every level of the tree comes out ordered.
    ''' </summary>
    Private Sub AddOrgUnitNodeOrdered(ByVal parent As Node, ByVal orgUnit As OrganisationalUnit, ByVal compRule As IComparer(Of OrganisationalUnit))
        Dim node As New Node(orgUnit.Name)
        orgUnit.OrganisationalUnits.Sort(compRule)
        If orgUnit.ID <> 0 Then
            node.Tag = orgUnit
            node.ImageIndex = UNIT
            node.CheckBoxVisible = Me.ShowCheckBoxes
            If Me.ShowCheckBoxes = True Then
                If _selectionListOrgUnit.Keys.Contains(orgUnit.ID) Then
                    node.CheckState = _selectionListOrgUnit(orgUnit.ID)
                End If
                AddHandler node.NodeClick, AddressOf nodeChecked
            End If
            parent.Nodes.Add(node)
            For Each ou As OrganisationalUnit In orgUnit.OrganisationalUnits
                AddOrgUnitNodeOrdered(node, ou, compRule)
            Next
        Else
            For Each ou As OrganisationalUnit In orgUnit.OrganisationalUnits
                AddOrgUnitNodeOrdered(_root, ou, compRule)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fetches users for the root unit, applies the search text, deactivated-user rights and deputy
    ''' filter, then builds one node per user. Each node is placed under its unit node when one
    ''' exists, otherwise directly under the root.
    ''' </summary>
    Private Sub collectUsers()
        If _mgr IsNot Nothing Then
            Dim usrAbsenceLst As New List(Of AbsenceUser)
            ' User wildcards become %, and so do spaces. For example "ab c*" is sent as "ab%c%".
            Dim searchString As String = txtSearchUser.Text.Replace("*"c, "%"c).Replace(" "c, "%"c)
            Dim useOrgUnit As OrganisationalUnit

            useOrgUnit = DirectCast(_root.Tag, OrganisationalUnit)

            'If filterUnit is nothing then we show users from all departments
            'searching all
            usrAbsenceLst = _mgr.GetUserList(useOrgUnit, searchString, 1)
            If _mgr.LoggedUser.HasAuthorisation("UM_USR_SHOW_DEACTIVATED") Then
                Dim showInactiveUsers As Boolean = True
                ' AndAlso binds tighter than OrElse. Deactivated users are added when the setting
                ' does not parse and the logged user ID is not 0, or when it parses as True.
                ' TryParse resets the variable to False on failure, so an unparsable setting with
                ' user ID 0 adds nothing.
                If Boolean.TryParse(_mgr.GetUserSettings(_mgr.LoggedUser.ID, "UM4_ShowDeactivatedUsers"), showInactiveUsers) = False AndAlso _mgr.LoggedUser.ID <> 0 OrElse showInactiveUsers = True Then
                    usrAbsenceLst.AddRange(_mgr.GetUserList(useOrgUnit, searchString, False))
                End If
            End If

            If _mode = modes.selectDeputy Then
                usrAbsenceLst = _mgr.AktualisiereMoeglicheStellvertreterListe(usrAbsenceLst, False)
            End If

            For Each us As AbsenceUser In usrAbsenceLst
                ' With HidePassives set, inactive users get no node, but they stay in the cached
                ' list that is stored below.
                If _hidePassives = False OrElse us.IsActive = True Then
                    ' The node text is the ID padded to eight digits, e.g. ID 42 becomes
                    ' "00000042"; the remaining columns come from the cells added below.
                    Dim node As New Node(us.ID.ToString.PadLeft(8, "0"c))
                    node.Tag = us
                    node.CheckBoxVisible = Me.ShowCheckBoxes
                    If Me.ShowCheckBoxes = True Then
                        If _selectionListUser.Contains(us.ID) = True Then
                            node.CheckState = CheckState.Checked
                        End If
                        AddHandler node.NodeClick, AddressOf nodeChecked
                    End If
                    If us.Gender = EvroLor.UserManagement.Gender.female Then
                        If us.IsActive = True Then
                            node.ImageIndex = FEMALE_USER
                        Else
                            node.ImageIndex = FEMALE_USER_PASSIVE
                        End If
                    Else
                        If us.IsActive = True Then
                            node.ImageIndex = MALE_USER
                        Else
                            node.ImageIndex = MALE_USER_PASSIVE
                        End If
                    End If
                    node.Cells.Add(New Cell(us.SurName + ", " + us.FirstName))
                    node.Cells.Add(New Cell(us.PersonalNumber))
                    node.Cells.Add(New Cell(us.OrgUnit.Name))
                    node.Cells.Add(New Cell(us.Email))
                    ' Users whose unit has no node in the tree, for example because the unit was
                    ' outside the authorised list, end up directly under the root.
                    If AddToChildOrgUnitNode(_root, node) = False Then
                        _root.Nodes.Add(node)
                    End If
                    ' Recomputes the ancestors' check states from this user's restored state, so
                    ' units show Checked or Indeterminate to match the users already selected.
                    If ShowCheckBoxes = True Then
                        If node.Checked Then
                            setIndetOrCheckedUpward(node)
                        Else
                            setIndetOrUncheckedUpward(node)
                        End If
                    End If
                End If
            Next
            _savedUsers = usrAbsenceLst
            tvResults.ExpandAll()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds user nodes from _savedUsers after sorting that list with compRule, without calling
    ''' the manager. Unlike collectUsers, it does not recompute ancestor check states, so unit nodes
    ''' keep the states restored from the unit store.
    ''' </summary>
    Private Sub collectUsersOrdered(ByVal compRule As IComparer(Of User))
        If _mgr IsNot Nothing Then
            Dim usrAbsenceLst As New List(Of AbsenceUser)
            usrAbsenceLst = _savedUsers
            usrAbsenceLst.Sort(compRule)

            For Each us As AbsenceUser In usrAbsenceLst
                ' Uses the current HidePassives value, so toggling it between a load and a sort
                ' changes which cached users appear.
                If _hidePassives = True AndAlso us.IsActive = False Then Continue For

                Dim node As New Node(us.ID.ToString.PadLeft(8, "0"c))
                node.Tag = us
                node.CheckBoxVisible = Me.ShowCheckBoxes
                If Me.ShowCheckBoxes = True Then
                    If _selectionListUser.Contains(us.ID) = True Then
                        node.CheckState = CheckState.Checked
                    End If
                    AddHandler node.NodeClick, AddressOf nodeChecked
                End If
                If us.Gender = EvroLor.UserManagement.Gender.female Then
                    If us.IsActive = True Then
                        node.ImageIndex = FEMALE_USER
                    Else
                        node.ImageIndex = FEMALE_USER_PASSIVE
                    End If
                Else
                    If us.IsActive = True Then
                        node.ImageIndex = MALE_USER
                    Else
                        node.ImageIndex = MALE_USER_PASSIVE
                    End If
                End If
                node.Cells.Add(New Cell(us.SurName + ", " + us.FirstName))
                node.Cells.Add(New Cell(us.PersonalNumber))
                node.Cells.Add(New Cell(us.OrgUnit.Name))
                node.Cells.Add(New Cell(us.Email))
                If AddToChildOrgUnitNode(_root, node) = False Then
                    _root.Nodes.Add(node)
                End If
            Next
            tvResults.ExpandAll()
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search for the unit node whose unit ID equals the user's unit ID. The node is
    ''' added under the first match found. OrElse stops calling the function for later siblings once
    ''' res is True, so a user is placed at most once.
    ''' </summary>
    Private Function AddToChildOrgUnitNode(ByVal oNode As Node, ByVal uNode As Node) As Boolean
        Dim ou As OrganisationalUnit = TryCast(oNode.Tag, OrganisationalUnit)
        ' DirectCast requires uNode.Tag to be a User, which holds for the AbsenceUser tags set by
        ' the callers.
        Dim us As User = DirectCast(uNode.Tag, User)
        If ou IsNot Nothing AndAlso ou.ID = us.OrgUnit.ID Then
            oNode.Nodes.Add(uNode)
            Return True
        ElseIf oNode.HasChildNodes Then
            Dim res As Boolean
            For Each childNode As Node In oNode.Nodes
                res = res OrElse AddToChildOrgUnitNode(childNode, uNode)
            Next
            Return res
        Else
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' Empty or whitespace-only text resets to the normal tree through a full reload. Otherwise it
    ''' fetches users with the same rules as collectUsers but adds every match directly under the
    ''' root, with no unit nodes.
    ''' </summary>
    Private Sub Search()
        If String.IsNullOrWhiteSpace(txtSearchUser.Text) Then
            _searched = False
            LoadOrganisationalUnits()
            collectUsers()
            Return
        End If
        If _mgr IsNot Nothing Then
            Dim usrAbsenceLst As New List(Of AbsenceUser)
            Dim searchString As String = txtSearchUser.Text.Replace("*"c, "%"c).Replace(" "c, "%"c)
            Dim useOrgUnit As OrganisationalUnit

            ' The tree is cleared and only the root node is rebuilt, so search results form a flat
            ' list under it.
            tvResults.Nodes.Clear()
            GetRootNode()

            useOrgUnit = DirectCast(_root.Tag, OrganisationalUnit)

            'If filterUnit is nothing then we show users from all departments
            'searching all
            usrAbsenceLst = _mgr.GetUserList(useOrgUnit, searchString, 1)
            If _mgr.LoggedUser.HasAuthorisation("UM_USR_SHOW_DEACTIVATED") Then
                Dim showInactiveUsers As Boolean = True
                If Boolean.TryParse(_mgr.GetUserSettings(_mgr.LoggedUser.ID, "UM4_ShowDeactivatedUsers"), showInactiveUsers) = False AndAlso _mgr.LoggedUser.ID <> 0 OrElse showInactiveUsers = True Then
                    usrAbsenceLst.AddRange(_mgr.GetUserList(useOrgUnit, searchString, False))
                End If
            End If

            If _mode = modes.selectDeputy Then
                usrAbsenceLst = _mgr.AktualisiereMoeglicheStellvertreterListe(usrAbsenceLst, False)
            End If

            For Each us As AbsenceUser In usrAbsenceLst
                If _hidePassives = False OrElse us.IsActive = True Then
                    Dim node As New Node(us.ID.ToString.PadLeft(8, "0"c))
                    node.Tag = us
                    node.CheckBoxVisible = Me.ShowCheckBoxes
                    If Me.ShowCheckBoxes = True Then
                        If _selectionListUser.Contains(us.ID) = True Then
                            node.CheckState = CheckState.Checked
                        End If
                        AddHandler node.NodeClick, AddressOf nodeChecked
                    End If
                    If us.Gender = EvroLor.UserManagement.Gender.female Then
                        If us.IsActive = True Then
                            node.ImageIndex = FEMALE_USER
                        Else
                            node.ImageIndex = FEMALE_USER_PASSIVE
                        End If
                    Else
                        If us.IsActive = True Then
                            node.ImageIndex = MALE_USER
                        Else
                            node.ImageIndex = MALE_USER_PASSIVE
                        End If
                    End If
                    node.Cells.Add(New Cell(us.SurName + ", " + us.FirstName))
                    node.Cells.Add(New Cell(us.PersonalNumber))
                    node.Cells.Add(New Cell(us.OrgUnit.Name))
                    node.Cells.Add(New Cell(us.Email))
                    ' No ancestor check-state update happens here, so the root keeps the state
                    ' restored from the unit store.
                    _root.Nodes.Add(node)
                End If
            Next
            ' Marks the tree as flat, so column sorting rebuilds only the root node instead of the
            ' unit tree.
            _searched = True
            _savedUsers = usrAbsenceLst
            tvResults.ExpandAll()
        End If
    End Sub

#Region "Properties"
    Public Property Manager() As AbsenceManagement.AbsenceManager
        Get
            Return _mgr
        End Get
        Set(ByVal m As AbsenceManagement.AbsenceManager)
            _mgr = m
        End Set
    End Property

    Public Property FilterUnit() As OrganisationalUnit
        Get
            Return _filterUnit
        End Get
        Set(ByVal ou As OrganisationalUnit)
            _filterUnit = ou
        End Set
    End Property

    Public Property ShowCheckBoxes() As Boolean
        Get
            Return _showCheckBoxes
        End Get
        Set(ByVal cbValue As Boolean)
            _showCheckBoxes = cbValue
        End Set
    End Property

    Public Property SingleUnit() As Boolean
        Get
            Return _singleUnit
        End Get
        Set(ByVal value As Boolean)
            _singleUnit = value
        End Set
    End Property

    Public Property HidePassives() As Boolean
        Get
            Return _hidePassives
        End Get
        Set(ByVal value As Boolean)
            _hidePassives = value
        End Set
    End Property
#End Region

#Region "User events"
    ''' <summary>
    ''' Closes without raising Saved, then disposes the form, so the caller cannot reuse this
    ''' instance.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        Search()
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same search as the button.
    ''' </summary>
    Private Sub txtSearchUser_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchUser.KeyDown
        If e.KeyCode = Keys.Enter Then
            Search()
        End If
    End Sub

    ''' <summary>
    ''' Checked nodes take priority; the tree's selected nodes are used only when nothing is
    ''' checked. A unit node adds all users found below it, at any depth.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim userList As New List(Of AbsenceUser)
        Dim checkedNodes As List(Of Node) = GetCheckedNodes()
        If checkedNodes.Count = 0 Then
            For Each i As Node In tvResults.SelectedNodes
                If TypeOf i.Tag Is AbsenceUser Then
                    userList.Add(DirectCast(i.Tag, AbsenceUser))
                ElseIf TypeOf i.Tag Is OrganisationalUnit Then
                    AddUsersInSubOrgUnits(userList, i)
                End If
            Next
        Else
            For Each n As Node In checkedNodes
                If TypeOf n.Tag Is AbsenceUser Then
                    userList.Add(DirectCast(n.Tag, AbsenceUser))
                ElseIf TypeOf n.Tag Is OrganisationalUnit Then
                    AddUsersInSubOrgUnits(userList, n)
                End If
            Next
        End If
        If userList.Count = 0 Then
            Dim errForm As New FormError(My.Resources.MSG_NoSelection)
            errForm.ShowDialog()
            Return
        End If
        ' In checkPassword mode only the first collected user is checked for a password login; if
        ' that user has none, an error is shown and the form stays open.
        If _mode = modes.checkPassword AndAlso _mgr.UserHasPasswordLogin(userList(0).ID) = False Then
            Dim errForm As New FormError(My.Resources.MSG_NoPassword)
            errForm.ShowDialog()
            Return
        End If
        RaiseEvent Saved(userList)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Recursively collects users below oNode, descending through unit nodes and ignoring nodes
    ''' with any other tag.
    ''' </summary>
    Private Sub AddUsersInSubOrgUnits(ByVal res As List(Of AbsenceUser), ByVal oNode As DevComponents.AdvTree.Node)
        If oNode.HasChildNodes Then
            For Each n As Node In oNode.Nodes
                If TypeOf n.Tag Is AbsenceUser Then
                    res.Add(DirectCast(n.Tag, AbsenceUser))
                ElseIf TypeOf n.Tag Is OrganisationalUnit Then
                    AddUsersInSubOrgUnits(res, n)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Empties the search box and rebuilds the full tree from the manager, discarding the flat
    ''' search view.
    ''' </summary>
    Private Sub btnClearSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSearch.Click
        txtSearchUser.Clear()
        LoadOrganisationalUnits()
        collectUsers()
    End Sub

    ''' <summary>
    ''' Only a user node counts here. Double-clicking a unit node or empty space shows the
    ''' no-selection error instead of expanding the unit.
    ''' </summary>
    Private Sub tvResults_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tvResults.DoubleClick
        Dim userList As New List(Of AbsenceUser)
        Dim selectedUser As AbsenceUser
        If tvResults.SelectedNode IsNot Nothing Then
            selectedUser = TryCast(tvResults.SelectedNode.Tag, AbsenceUser)
            If selectedUser IsNot Nothing Then
                userList.Add(selectedUser)
            End If
        End If
        If userList.Count = 0 Then
            Dim errForm As New FormError(My.Resources.MSG_NoSelection)
            errForm.ShowDialog()
            Return
        End If
        If _mode = modes.checkPassword AndAlso _mgr.UserHasPasswordLogin(userList(0).ID) = False Then
            Dim errForm As New FormError(My.Resources.MSG_NoPassword)
            errForm.ShowDialog()
            Return
        End If
        RaiseEvent Saved(userList)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the top-most checked nodes. Once a node is checked, its subtree is not searched, so
    ''' a checked unit appears once instead of once per user, and AddUsersInSubOrgUnits expands it
    ''' later. Indeterminate nodes are not counted as checked but are searched below.
    ''' </summary>
    Public Function GetCheckedNodes() As List(Of Node)
        If tvResults.Nodes.Count = 0 Then
            Return (New List(Of Node))
        Else
            Dim Res As New List(Of Node)
            For Each n As Node In tvResults.Nodes
                If n.Checked Then
                    Res.Add(n)
                Else
                    Res.AddRange(GetCheckedSubNodes(n))
                End If
            Next
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Same rule as GetCheckedNodes, applied recursively below parentNode. A leaf returns an empty
    ''' list.
    ''' </summary>
    Public Function GetCheckedSubNodes(ByVal parentNode As Node) As List(Of Node)
        If parentNode.Nodes.Count = 0 Then
            Return New List(Of Node)
        Else
            Dim Res As New List(Of Node)
            For Each n As Node In parentNode.Nodes
                If n.Checked Then
                    Res.Add(n)
                Else
                    Res.AddRange(GetCheckedSubNodes(n))
                End If
            Next
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Chooses the next direction from the column's current one: Auto or Descending gives
    ''' Ascending, Ascending gives Descending. Then it rebuilds the tree from the caches in the same
    ''' shape as before (flat after a search, unit tree otherwise) and re-adds the users sorted by
    ''' ID.
    ''' </summary>
    Private Sub colUID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles colUID.Click
        Dim sortOrder As eSortDirection = eSortDirection.Auto
        Select Case colUID.SortDirection
            Case eSortDirection.Auto
                sortOrder = eSortDirection.Ascending
            Case eSortDirection.Ascending
                sortOrder = eSortDirection.Descending
            Case eSortDirection.Descending
                sortOrder = eSortDirection.Ascending
        End Select
        If _searched Then
            tvResults.Nodes.Clear()
            GetRootNode()
        Else
            LoadOrganisationalUnitsSaved()
        End If
        collectUsersOrdered(New userIDishComparer(sortOrder))
    End Sub

    ''' <summary>
    ''' Same rebuild as the ID column, with users ordered by surname and then first name.
    ''' </summary>
    Private Sub colName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles colName.Click
        Dim sortOrder As eSortDirection = eSortDirection.Auto
        Select Case colName.SortDirection
            Case eSortDirection.Auto
                sortOrder = eSortDirection.Ascending
            Case eSortDirection.Ascending
                sortOrder = eSortDirection.Descending
            Case eSortDirection.Descending
                sortOrder = eSortDirection.Ascending
        End Select
        If _searched Then
            tvResults.Nodes.Clear()
            GetRootNode()
        Else
            LoadOrganisationalUnitsSaved()
        End If
        collectUsersOrdered(New userAlphabeticComparer(sortOrder))
    End Sub

    ''' <summary>
    ''' Unlike the other columns, a non-search rebuild here also sorts the unit tree by name in the
    ''' same direction, before the users are sorted by their unit's name.
    ''' </summary>
    Private Sub colOrgUnit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles colOrgUnit.Click
        Dim sortOrder As eSortDirection = eSortDirection.Auto
        Select Case colOrgUnit.SortDirection
            Case eSortDirection.Auto
                sortOrder = eSortDirection.Ascending
            Case eSortDirection.Ascending
                sortOrder = eSortDirection.Descending
            Case eSortDirection.Descending
                sortOrder = eSortDirection.Ascending
        End Select
        If _searched Then
            tvResults.Nodes.Clear()
            GetRootNode()
        Else
            LoadOrganisationalUnitsOrdered(New OrgUnitNameComparer(sortOrder))
        End If
        collectUsersOrdered(New userOrgUnitComparer(sortOrder))
    End Sub

    ''' <summary>
    ''' Same rebuild as the ID column, with users ordered by email text.
    ''' </summary>
    Private Sub colEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles colEmail.Click
        Dim sortOrder As eSortDirection = eSortDirection.Auto
        Select Case colEmail.SortDirection
            Case eSortDirection.Auto
                sortOrder = eSortDirection.Ascending
            Case eSortDirection.Ascending
                sortOrder = eSortDirection.Descending
            Case eSortDirection.Descending
                sortOrder = eSortDirection.Ascending
        End Select
        If _searched Then
            tvResults.Nodes.Clear()
            GetRootNode()
        Else
            LoadOrganisationalUnitsSaved()
        End If
        collectUsersOrdered(New userEmailComparer(sortOrder))
    End Sub

    ''' <summary>
    ''' Same rebuild as the ID column, with users ordered by personal number, numerically when both
    ''' values parse.
    ''' </summary>
    Private Sub colPersonalNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles colPersonalNumber.Click
        Dim sortOrder As eSortDirection = eSortDirection.Auto
        Select Case colPersonalNumber.SortDirection
            Case eSortDirection.Auto
                sortOrder = eSortDirection.Ascending
            Case eSortDirection.Ascending
                sortOrder = eSortDirection.Descending
            Case eSortDirection.Descending
                sortOrder = eSortDirection.Ascending
        End Select
        If _searched Then
            tvResults.Nodes.Clear()
            GetRootNode()
        Else
            LoadOrganisationalUnitsSaved()
        End If
        collectUsersOrdered(New userPersonalNumberComparer(sortOrder))
    End Sub

    ''' <summary>
    ''' The flag keeps nested state changes during the downward and upward passes from running this
    ''' handler again. A node left Indeterminate after the click matches neither branch, so only its
    ''' own state is stored.
    ''' </summary>
    Private Sub nodeChecked(ByVal sender As Object, ByVal e As EventArgs)
        If IsInMassCheck = False Then
            IsInMassCheck = True
            Dim m = DirectCast(sender, Node)
            If TypeOf m.Tag Is User = False Then
                ' Unit nodes can have many descendants to update, so a busy cursor is shown for
                ' them; user nodes are quick and keep the normal cursor.
                Cursor = Cursors.AppStarting
            End If
            storeNodeState(m)
            If m.CheckState = CheckState.Checked Then
                setCheckDownward(m, CheckState.Checked)
                setIndetOrCheckedUpward(m)
            ElseIf m.CheckState = CheckState.Unchecked Then
                setCheckDownward(m, CheckState.Unchecked)
                setIndetOrUncheckedUpward(m)
            End If
            Cursor = Cursors.Default
            IsInMassCheck = False
        End If
    End Sub

    ''' <summary>
    ''' Sets state on n and every descendant, and records each one in the selection stores so the
    ''' change survives a rebuild.
    ''' </summary>
    Private Sub setCheckDownward(ByRef n As Node, ByVal state As CheckState)
        n.CheckState = state
        storeNodeState(n)
        If n.HasChildNodes Then
            For Each sn As Node In n.Nodes
                setCheckDownward(sn, state)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks up to the root. Each parent becomes Indeterminate if any of its children is not
    ''' Unchecked, otherwise Unchecked. For example, children [Unchecked, Checked] make the parent
    ''' Indeterminate, and [Unchecked, Unchecked] make it Unchecked.
    ''' </summary>
    Private Sub setIndetOrUncheckedUpward(ByRef n As Node)
        If n.Parent Is Nothing = False Then
            Dim indet = False
            For Each sn As Node In n.Parent.Nodes
                If sn.CheckState <> CheckState.Unchecked Then
                    indet = True
                    Exit For
                End If
            Next
            If indet = True Then
                n.Parent.CheckState = CheckState.Indeterminate
            Else
                n.Parent.CheckState = CheckState.Unchecked
            End If
            storeNodeState(n.Parent)
            setIndetOrUncheckedUpward(n.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Each parent becomes Checked only when none of its children is Unchecked; otherwise it
    ''' becomes Indeterminate and the rest of the walk uses the unchecked rule. For example,
    ''' [Checked, Checked] gives Checked, [Checked, Unchecked] gives Indeterminate, and [Checked,
    ''' Indeterminate] gives Checked, since Indeterminate is not Unchecked.
    ''' </summary>
    Private Sub setIndetOrCheckedUpward(ByRef n As Node)
        If n.Parent Is Nothing = False Then
            Dim indet = False
            For Each sn As Node In n.Parent.Nodes
                If sn.CheckState = CheckState.Unchecked Then
                    indet = True
                    Exit For
                End If
            Next
            If indet = True Then
                n.Parent.CheckState = CheckState.Indeterminate
            Else
                n.Parent.CheckState = CheckState.Checked
            End If
            storeNodeState(n.Parent)
            If indet = True Then
                setIndetOrUncheckedUpward(n.Parent)
            Else
                setIndetOrCheckedUpward(n.Parent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a node's state into the matching store: a user ID is kept while its node is Checked
    ''' and removed otherwise. A unit seen for the first time is added with its current state, even
    ''' Unchecked; after that, Unchecked removes the entry and any other state overwrites it.
    ''' </summary>
    Private Sub storeNodeState(ByVal n As Node)
        If TypeOf n.Tag Is User Then
            Dim uid = DirectCast(n.Tag, User).ID
            If n.CheckState = CheckState.Checked Then
                If _selectionListUser.Contains(uid) = False Then
                    _selectionListUser.Add(uid)
                End If
            Else
                If _selectionListUser.Contains(uid) = True Then
                    _selectionListUser.Remove(uid)
                End If
            End If
        ElseIf TypeOf n.Tag Is OrganisationalUnit Then
            Dim ouid = DirectCast(n.Tag, OrganisationalUnit).ID
            If _selectionListOrgUnit.ContainsKey(ouid) = False Then
                _selectionListOrgUnit.Add(ouid, n.CheckState)
            Else
                If n.CheckState = CheckState.Unchecked Then
                    _selectionListOrgUnit.Remove(ouid)
                Else
                    _selectionListOrgUnit(ouid) = n.CheckState
                End If
            End If
        End If
    End Sub
#End Region

#Region "Usersort comparer classes"
    ''' <summary>
    ''' Orders users by numeric ID. Only Descending flips the sign, so Auto and Ascending both sort
    ''' ascending. The other comparers below follow the same direction rule.
    ''' </summary>
    Private Class userIDishComparer
        Implements Generic.IComparer(Of User)
        Private _order As eSortDirection = eSortDirection.Auto

        Public Sub New(ByVal order As eSortDirection)
            _order = order
        End Sub
        Public Function Compare(ByVal x As User, ByVal y As User) As Integer Implements Generic.IComparer(Of User).Compare
            Dim res As Integer = 0
            If x.ID > y.ID Then
                res = 1
            ElseIf x.ID < y.ID Then
                res = -1
            Else
                res = 0
            End If
            If _order = eSortDirection.Descending Then
                res *= -1
            End If
            Return res
        End Function
    End Class
    ''' <summary>
    ''' Compares surnames first and compares first names only on a tie. String.Compare is
    ''' culture-sensitive and treats Nothing as smaller than any string.
    ''' </summary>
    Private Class userAlphabeticComparer
        Implements Generic.IComparer(Of User)
        Private _order As eSortDirection = eSortDirection.Auto

        Public Sub New(ByVal order As eSortDirection)
            _order = order
        End Sub
        Public Function Compare(ByVal x As User, ByVal y As User) As Integer Implements Generic.IComparer(Of User).Compare
            Dim res As Integer = 0
            res = String.Compare(x.SurName, y.SurName)
            If res = 0 Then
                res = String.Compare(x.FirstName, y.FirstName)
            End If

            If _order = eSortDirection.Descending Then
                res *= -1
            End If
            Return res
        End Function
    End Class

    ''' <summary>
    ''' Compares only the names of the users' units, so users of the same unit keep no defined order
    ''' among themselves.
    ''' </summary>
    Private Class userOrgUnitComparer
        Implements Generic.IComparer(Of User)
        Private _order As eSortDirection = eSortDirection.Auto

        Public Sub New(ByVal order As eSortDirection)
            _order = order
        End Sub
        Public Function Compare(ByVal x As User, ByVal y As User) As Integer Implements Generic.IComparer(Of User).Compare
            Dim res As Integer = 0
            res = String.Compare(x.OrgUnit.Name, y.OrgUnit.Name)
            If _order = eSortDirection.Descending Then
                res *= -1
            End If
            Return res
        End Function
    End Class
    ''' <summary>
    ''' Orders units by name. LoadOrganisationalUnitsOrdered uses it for the top list and for every
    ''' child list.
    ''' </summary>
    Private Class OrgUnitNameComparer
        Implements Generic.IComparer(Of OrganisationalUnit)
        Private _order As eSortDirection = eSortDirection.Auto

        Public Sub New(ByVal order As eSortDirection)
            _order = order
        End Sub
        Public Function Compare(ByVal x As OrganisationalUnit, ByVal y As OrganisationalUnit) As Integer Implements Generic.IComparer(Of OrganisationalUnit).Compare
            Dim res As Integer = 0
            res = String.Compare(x.Name, y.Name)
            If _order = eSortDirection.Descending Then
                res *= -1
            End If
            Return res
        End Function
    End Class
    ''' <summary>
    ''' Plain culture-sensitive comparison of the email strings, with Nothing sorting first.
    ''' </summary>
    Private Class userEmailComparer
        Implements Generic.IComparer(Of User)
        Private _order As eSortDirection = eSortDirection.Auto

        Public Sub New(ByVal order As eSortDirection)
            _order = order
        End Sub
        Public Function Compare(ByVal x As User, ByVal y As User) As Integer Implements Generic.IComparer(Of User).Compare
            Dim res As Integer = 0
            res = String.Compare(x.Email, y.Email)
            If _order = eSortDirection.Descending Then
                res *= -1
            End If
            Return res
        End Function
    End Class
    Private Class userPersonalNumberComparer
        Implements Generic.IComparer(Of User)
        Private _order As eSortDirection = eSortDirection.Auto

        Public Sub New(ByVal order As eSortDirection)
            _order = order
        End Sub
        ''' <summary>
        ''' Compares numerically when both numbers parse as Long, so "9" comes before "10", where a
        ''' text comparison would put "10" first. If either value does not parse, both are compared
        ''' as text.
        ''' </summary>
        Public Function Compare(ByVal x As User, ByVal y As User) As Integer Implements Generic.IComparer(Of User).Compare
            Dim res As Integer = 0
            Dim xi As Long
            Dim yi As Long
            If Long.TryParse(x.PersonalNumber, xi) AndAlso Long.TryParse(y.PersonalNumber, yi) Then
                res = xi.CompareTo(yi)
            Else
                res = String.Compare(x.PersonalNumber, y.PersonalNumber)
            End If
            If _order = eSortDirection.Descending Then
                res *= -1
            End If
            Return res
        End Function
    End Class
#End Region
End Class
