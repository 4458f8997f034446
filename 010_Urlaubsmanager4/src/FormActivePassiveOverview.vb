' Shows which users are active and which are passive, in two list views. On load, users are
' fetched once, ordered by full name and kept in _backingUserList. Both lists are filled from it
' by splitting on IsActive. UserToListViewItem builds each row. Clicking a column header re-sorts
' only that list and flips the direction on each click.
Imports EvroLor.UserManagement

Public Class FormActivePassiveOverview

    ''' <summary>
    ''' This list is filled once on load; column sorting afterwards reorders the list view items,
    ''' not this list.
    ''' </summary>
    Private _backingUserList As List(Of User)

    Private Sub FormActivePassiveOverview_Load(ByVal sender As System.Object,
                                               ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Where keeps this order, so both lists start out sorted alphabetically by name.
        _backingUserList = Program.UM4.GetUsersForLicenseStatistics(). _
            OrderBy(Function(usr) usr.UserFullName). _
            ToList()

        lvActive.Items.Clear()
        lvActive.Items.AddRange(_backingUserList. _
                                Where(Function(usr) usr.IsActive). _
                                Select(AddressOf UserToListViewItem). _
                                ToArray())

        lvPassive.Items.Clear()
        lvPassive.Items.AddRange(_backingUserList. _
                                 Where(Function(usr) Not usr.IsActive). _
                                 Select(AddressOf UserToListViewItem). _
                                 ToArray())

        ' Name columns size to their content, and org unit columns size to their header text.
        colActiveName.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        colActiveName.Width += 2
        colActiveOrgUnit.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)

        colPassiveName.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        colPassiveName.Width += 2
        colPassiveOrgUnit.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) _
        Handles btnClose.Click

        Close()
    End Sub

    Private Function UserToListViewItem(ByVal usr As User) _
        As ListViewItem

        Dim result As ListViewItem = New ListViewItem(usr.UserFullName)
        result.SubItems.Add(usr.OrgUnit.Name)
        ' An org unit ID of -1 turns the org unit text red. The last subitem is the one just
        ' added.
        If usr.OrgUnit.ID = -1 Then
            result.SubItems( _
                result.SubItems.Count - 1).ForeColor = Color.Red
        End If

        Return result
    End Function

    Private Sub lvActive_ColumnClick(ByVal sender As System.Object,
                                     ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
        Handles lvActive.ColumnClick

        ' Ascending becomes Descending, and None or Descending becomes Ascending, so the first
        ' click sorts ascending. The order is stored in Sorting so the next click can read it
        ' back.
        Dim order As Windows.Forms.SortOrder = _
            If(Me.lvActive.Sorting = Windows.Forms.SortOrder.Ascending,
               Windows.Forms.SortOrder.Descending,
               Windows.Forms.SortOrder.Ascending)
        Me.lvActive.Sorting = order
        lvActive.ListViewItemSorter = _
            New ListViewItemComparer(e.Column, order)
        Me.lvActive.Sort()
    End Sub

    Private Sub lvPassive_ColumnClick(ByVal sender As System.Object,
                                      ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
        Handles lvPassive.ColumnClick

        Dim order As Windows.Forms.SortOrder = _
            If(Me.lvPassive.Sorting = Windows.Forms.SortOrder.Ascending,
               Windows.Forms.SortOrder.Descending,
               Windows.Forms.SortOrder.Ascending)
        Me.lvPassive.Sorting = order
        lvPassive.ListViewItemSorter = _
            New ListViewItemComparer(e.Column, order)
        Me.lvPassive.Sort()
    End Sub

End Class
