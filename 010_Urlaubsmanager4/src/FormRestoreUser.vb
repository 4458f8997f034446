' Shows the users returned by Program.UM4.GetDeletedUserList, lets the operator check some of
' them, and on save passes each checked user to Program.UM4.SetUser, raises ReloadEmployees and
' closes. Searching selects rows by name, and clicking a column header re-sorts the list. Colorize
' must run after each sort, because the stripes follow row position.
Imports EvroLor.Utils
Imports EvroLor.UserManagement

Public Class FormRestoreUser


    ''' <summary>
    ''' Compares the text of the sub-item in one column, where column 0 is the name and column 1 the
    ''' org unit. Descending negates the result, so "Anna" against "Bert" gives a negative value
    ''' ascending and a positive one descending.
    ''' </summary>
    Private Class easyListViewItemComparer
        Implements IComparer

        Private _column As Integer
        Private _sortOrder As SortOrder

        Public Sub New(ByVal column As Integer, ByVal sortOrder As SortOrder)
            _column = column
            _sortOrder = sortOrder
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim result As Integer = 0
            Dim itemX As ListViewItem.ListViewSubItem = CType(x, ListViewItem).SubItems(_column)
            Dim itemY As ListViewItem.ListViewSubItem = CType(y, ListViewItem).SubItems(_column)

            result = String.Compare(itemX.ToString(), itemY.ToString())

            If _sortOrder = SortOrder.Descending Then
                result *= -1
            End If


            Return result
        End Function
    End Class

    Public Event ReloadEmployees()

    Private Sub FormRestoreUser_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GetDeletedUsers()
        Colorize()
        txtSearch.Focus()
    End Sub


    ''' <summary>
    ''' Each row keeps its AbsenceUser in Tag so SetDeletedUser can get it back.
    ''' </summary>
    Private Sub GetDeletedUsers()

        lstDeletedUsers.Items.Clear()
        Dim item As ListViewItem

        Dim users As List(Of AbsenceUser) = Program.UM4.GetDeletedUserList
        lstDeletedUsers.BeginUpdate()
        For Each u As AbsenceUser In users
            item = New ListViewItem
            item.Tag = u
            item.Text = u.FirstName & " " & u.SurName
            item.SubItems.Add(u.OrgUnit.Name)
            lstDeletedUsers.Items.Add(item)
        Next
        lstDeletedUsers.EndUpdate()

    End Sub



    ''' <summary>
    ''' Only checked rows are passed on, not selected ones.
    ''' </summary>
    Private Sub SetDeletedUser()
        Dim u As User
        For Each i As ListViewItem In lstDeletedUsers.CheckedItems
            u = CType(i.Tag, User)
            Program.UM4.SetUser(u)

        Next

    End Sub

    ''' <summary>
    ''' Users are written before ReloadEmployees is raised, so listeners reload data that already
    ''' includes the changes.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        SetDeletedUser()
        RaiseEvent ReloadEmployees()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Enter runs the same search as the button.
    ''' </summary>
    Private Sub txtSearch_KeyUp_1(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub


    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Each sub-item carries its own BackColor, so the row colour is copied to all of them.
    ''' </summary>
    Private Sub Colorize()
        Dim c As Boolean = False
        For Each i As ListViewItem In lstDeletedUsers.Items
            If c Then
                i.BackColor = Color.FromArgb(255, 255, 192)
            Else
                i.BackColor = Color.White
            End If
            For x = 0 To i.SubItems.Count - 1
                i.SubItems(x).BackColor = i.BackColor
            Next x
            c = Not c
        Next
    End Sub

    ''' <summary>
    ''' Case-insensitive substring match on the name only; an empty search text matches and selects
    ''' every row.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        For Each i As ListViewItem In lstDeletedUsers.Items
            If i.Text.ToUpper.Contains(txtSearch.Text.ToUpper) Then
                i.Selected = True
                i.EnsureVisible()
            Else
                i.Selected = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Assigning a new comparer re-sorts the list at once, so Colorize must follow to restripe the
    ''' moved rows.
    ''' </summary>
    Private Sub lstDeletedUsers_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstDeletedUsers.ColumnClick
        Select Case lstDeletedUsers.Sorting
            Case SortOrder.None
                lstDeletedUsers.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstDeletedUsers.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstDeletedUsers.Sorting = SortOrder.Ascending
        End Select

        lstDeletedUsers.ListViewItemSorter = New easyListViewItemComparer(e.Column, lstDeletedUsers.Sorting)
        Colorize()
    End Sub
End Class
