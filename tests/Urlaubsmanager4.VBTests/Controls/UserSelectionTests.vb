Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports EvroLor.AbsenceManagement
Imports EvroLor.Controls
Imports EvroLor.DataManagement
Imports EvroLor.ErrorManagement
Imports EvroLor.Utils

' 005's user selection on the demo company (units Management, Sales and Development, users 1 to 6)
' as 010 opens it: a logged-on administrator choosing users, the log-on buttons before log-on, the
' employees of one unit.
Public Class UserSelectionTests
    Implements IClassFixture(Of SqlServerStandIn)

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own manager
    ''' and its own freshly scripted database.
    ''' </summary>
    Private ReadOnly _manager As AbsenceManager
    Private ReadOnly _connection As String
    ''' <summary>
    ''' Set by the Saved handler of the last opened form and read by SavedIDs. A later form in the
    ''' same test overwrites it.
    ''' </summary>
    Private _saved As List(Of AbsenceUser)

    Public Sub New(sql As SqlServerStandIn)
        ' A new GUID in the name keeps the database of each test apart from those of earlier tests
        ' on the same shared server.
        Dim db As String = "Users" & Guid.NewGuid().ToString("N")
        Using cn As New SqlConnection(sql.ConnectionString)
            cn.Open()
            Call New SqlCommand("CREATE DATABASE [" & db & "]", cn).ExecuteNonQuery()
        End Using
        ' Appending Initial Catalog points every later connection of this test at its own database
        ' instead of the server's default.
        _connection = sql.ConnectionString & ";Initial Catalog=" & db
        ' The schema scripts are found from the test assembly's folder, four levels up and then
        ' into 007_UM4DatabaseConfigurator/src.
        Dim scripts As String = Path.Combine(Path.GetDirectoryName(GetType(UserSelectionTests).Assembly.Location), "..", "..", "..", "..", "007_UM4DatabaseConfigurator", "src")
        For Each script As String In {"UM4_CREATE_DB.sql", "UM4_CREATE_DB_DemoData.sql"}
            Using cn As New SqlConnection(_connection)
                cn.Open()
                ' GO separates batches for the client tools and is not T-SQL, so each script is
                ' split on lines that hold only GO, in any case. Multiline lets ^ and $ match at
                ' each line.
                For Each batch As String In Regex.Split(File.ReadAllText(Path.Combine(scripts, script)), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    ' Pieces that are empty or only whitespace, such as the one after a final GO,
                    ' are skipped.
                    If batch.Trim().Length > 0 Then Call New SqlCommand(batch, cn).ExecuteNonQuery()
                Next
            End Using
        Next
        _manager = NewManager()
        ' Logged on before any form is built, so every form of these tests works as the logged-on
        ' admin.
        _manager.AuthenticateUser(0, "admin", "")
    End Sub

    ''' <summary>
    ''' A manager that has not been logged on, used by the test of the log-on buttons.
    ''' </summary>
    Private Function NewManager() As AbsenceManager
        Return New AbsenceManager(DbEngine.SQLServer, _connection, New ErrorManager(HandlingOption.LogOnly))
    End Function

    Private Function Open(form As FormEvrolorUserSelection) As FormEvrolorUserSelection
        AddHandler form.Saved, Sub(users) _saved = users
        form.Show()
        Return form
    End Function

    Private Shared Function Ctl(Of T)(form As Form, name As String) As T
        ' Designer controls are declared WithEvents, and VB exposes those as non-public
        ' properties, so they are read with GetProperty and not GetField.
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    Private Shared Function Root(form As Form) As Node
        ' The first top node: the company in the tree view, the single unit when SingleUnit is
        ' set, and the first match after a search.
        Return Ctl(Of AdvTree)(form, "tvResults").Nodes(0)
    End Function

    Private Shared Function Child(parent As Node, text As String) As Node
        ' Single throws when no child or more than one has the text, so each lookup also checks
        ' that the text is unique.
        Return parent.Nodes.Cast(Of Node)().Single(Function(n) n.Text = text)
    End Function

    ''' <summary>The user IDs shown directly below the node.</summary>
    Private Shared Function UserIDs(parent As Node) As ULong()
        ' Only nodes tagged with an AbsenceUser count, so unit nodes are skipped. The IDs are
        ' sorted, so the assertions do not depend on the tree's order.
        Return parent.Nodes.Cast(Of Node)().Where(Function(n) TypeOf n.Tag Is AbsenceUser).Select(Function(n) CType(n.Tag, AbsenceUser).ID).OrderBy(Function(id) id).ToArray()
    End Function

    ''' <summary>A click on the node's check box, as the tree hands it to the form.</summary>
    Private Shared Sub ClickCheckBox(node As Node)
        ' The check box is toggled first because the form's click handling reads the node's new
        ' state.
        node.Checked = Not node.Checked
        GetType(Node).GetMethod("OnNodeClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(node, Nothing)
    End Sub

    Private Function SavedIDs() As ULong()
        ' Throws if no form raised Saved, since _saved is then still Nothing.
        Return _saved.Select(Function(u) u.ID).OrderBy(Function(id) id).ToArray()
    End Function

    <Fact>
    Public Sub TheTreeShowsTheUnitsWithTheirMembers()
        Using form = Open(New FormEvrolorUserSelection(_manager))
            Dim company As Node = Root(form)
            ' The units appear sorted by name. Management's members are not asserted.
            Assert.Equal({"Development", "Management", "Sales"}, company.Nodes.Cast(Of Node)().Select(Function(n) n.Text).ToArray())
            Assert.Equal({2UL, 3UL}, UserIDs(Child(company, "Sales")))
            Assert.Equal({4UL, 5UL, 6UL}, UserIDs(Child(company, "Development")))
            ' A user node's text is its number with eight digits, and the name stands in cell 1.
            Dim wagner As Node = Child(Child(company, "Sales"), "00000003")
            Assert.Equal("Wagner, Julia", wagner.Cells(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SearchListsTheMatchesFlatAndClearingBringsTheTreeBack()
        Using form = Open(New FormEvrolorUserSelection(_manager))
            ' "we" matches only user 5. Both the wildcard and the first and last name match only
            ' user 3.
            For Each search In {"we", "Wa*er", "Julia Wagner"}
                Ctl(Of TextBox)(form, "txtSearchUser").Text = search
                Ctl(Of Button)(form, "btnSearchUser").PerformClick()
                ' After a search the list is flat: every top node is a user. The search text is
                ' the message if this fails.
                Assert.True(Root(form).Nodes.Cast(Of Node)().All(Function(n) TypeOf n.Tag Is AbsenceUser), search)
                Assert.Equal(If(search = "we", {5UL}, {3UL}), UserIDs(Root(form)))
            Next
            Ctl(Of Button)(form, "btnClearSearch").PerformClick()
            ' Clearing brings back the three unit nodes with their members.
            Assert.Equal(3, Root(form).Nodes.Count)
            Assert.Equal({2UL, 3UL}, UserIDs(Child(Root(form), "Sales")))
        End Using
    End Sub

    <Fact>
    Public Sub OkReturnsTheCheckedUsersElseThoseOfTheSelectedRows()
        Using form = Open(New FormEvrolorUserSelection(_manager))
            Dim sales As Node = Child(Root(form), "Sales")
            ClickCheckBox(sales)
            Assert.True(sales.Nodes.Cast(Of Node)().All(Function(n) n.Checked))
            ' Only one of the company's three units is fully checked, so the company node is
            ' Indeterminate.
            Assert.Equal(CheckState.Indeterminate, Root(form).CheckState)
            Ctl(Of Button)(form, "btnOK").PerformClick()
            Assert.Equal({2UL, 3UL}, SavedIDs())
        End Using

        ' With nothing checked, OK falls back to the selected row, and a selected unit gives all
        ' its members.
        Using form = Open(New FormEvrolorUserSelection(_manager))
            Dim tree = Ctl(Of AdvTree)(form, "tvResults")
            tree.SelectedNode = Child(Root(form), "Development")
            Ctl(Of Button)(form, "btnOK").PerformClick()
            Assert.Equal({4UL, 5UL, 6UL}, SavedIDs())
        End Using

        Dim preselected As New FormEvrolorUserSelection(_manager)
        preselected.SetPreselectedUsers({_manager.GetUserLight(5)})
        Using form = Open(preselected)
            ' Only user 5 of Development's 4, 5 and 6 is preselected, so the unit shows
            ' Indeterminate.
            Assert.Equal(CheckState.Indeterminate, Child(Root(form), "Development").CheckState)
            Ctl(Of Button)(form, "btnOK").PerformClick()
            Assert.Equal({5UL}, SavedIDs())
        End Using
    End Sub

    <Fact>
    Public Sub BeforeLogOnTheUsersStandUnderTheCompanyAndADoubleClickChoosesOne()
        ' checkPassword mode with a manager not logged on. Check boxes off and passive users
        ' hidden are set before the form is shown.
        Dim form = New FormEvrolorUserSelection(NewManager(), FormEvrolorUserSelection.modes.checkPassword)
        form.ShowCheckBoxes = False
        form.HidePassives = True
        Using Open(form)
            ' In this mode the six users stand directly under the company, with no unit nodes.
            Assert.Equal({1UL, 2UL, 3UL, 4UL, 5UL, 6UL}, UserIDs(Root(form)))
            Dim tree = Ctl(Of AdvTree)(form, "tvResults")
            tree.SelectedNode = Child(Root(form), "00000004")
            ' OnDoubleClick raises the tree's DoubleClick as a real double-click would, and the
            ' form saves the selected user.
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tree, {EventArgs.Empty})
            Assert.Equal({4UL}, SavedIDs())
        End Using
    End Sub

    <Fact>
    Public Sub OneUnitShowsOnlyItsEmployees()
        Dim form = New FormEvrolorUserSelection(_manager)
        form.FilterUnit = _manager.GetOrganisationalUnitByID(3)
        form.SingleUnit = True
        Using Open(form)
            ' With SingleUnit the tree's only top node is the filtered unit itself, here unit 3,
            ' Development.
            Assert.Equal(1, Ctl(Of AdvTree)(form, "tvResults").Nodes.Count)
            Assert.Equal("Development", Root(form).Text)
            Assert.Equal({4UL, 5UL, 6UL}, UserIDs(Root(form)))
        End Using
    End Sub
End Class
