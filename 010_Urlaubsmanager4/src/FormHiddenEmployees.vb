' Lets the user split employees into two lists, the visible employees and the hidden ones, and
' saves each user's visibility flag through Program.UM4. On load, GetUsers and GetHiddenUsers fill
' the two list views, the colorize methods stripe the rows, and the columns are sized to their
' headers. The arrow buttons move checked rows between the lists in memory only; nothing is
' written until Save calls SetUser. Search rebuilds both lists from a filtered query, and clicking
' a column header sorts that list with the nested comparer.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Public Class FormHiddenEmployees

#Region "Private Class easyListViewItemComparer : System.Collections.IComparer"

    ''' <summary>
    ''' Sorts list view rows by the text of one subitem column, and reverses the order when built
    ''' for descending.
    ''' </summary>
    Private Class easyListViewItemComparer
        Implements System.Collections.IComparer

        ' Specifies the column to be sorted
        Private _column As Integer

        ' Specifies the order to sort (i.e. Ascending or Descending)
        Private _sortOrder As SortOrder

        ' Class constructor.  Requires the column to sort and sort order.
        Public Sub New(ByVal column As Integer, ByVal sortOrder As SortOrder)
            _column = column
            _sortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' Both rows are read at the same subitem index and their ToString results are compared
        ''' with String.Compare, which is case-sensitive and culture-aware. For example, a row with
        ''' "Anna" against one with "Bernd" gives a negative value ascending and a positive one
        ''' descending.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim returnValue As Integer = 0

            Dim subItemX As ListViewItem.ListViewSubItem = CType(x, ListViewItem).SubItems(_column)
            Dim subItemY As Object = CType(y, ListViewItem).SubItems(_column)

            ' Compare the two items
            returnValue = [String].Compare(subItemX.ToString(), subItemY.ToString())

            If _sortOrder = System.Windows.Forms.SortOrder.Descending Then
                ' Negate Return Value if we are to sort Descending.
                returnValue *= -1
            End If
            Return returnValue
        End Function

    End Class

#End Region

#Region "Private Attributes"
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The lists must be filled before they are colorized and resized, because the stripes and the
    ''' column widths are worked out from the rows already present.
    ''' </summary>
    Private Sub FormHiddenEmployees_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetUsers()
        GetHiddenUsers()
        ColorizeEmployees()
        ColorizeHiddenEmployees()
        Me.lstEmployees.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.lstHiddenEmployees.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    ''' <summary>
    ''' Rebuilds the visible list from the query with argument 1. Each row keeps its user object in
    ''' Tag, and SetUser later reads that object back to write the flag.
    ''' </summary>
    Private Sub GetUsers()
        Me.lstEmployees.Items.Clear()
        Dim userList As List(Of AbsenceUser) = Program.UM4.GetUserList(1)
        Dim lvItem As ListViewItem
        For Each employee As AbsenceUser In userList
            lvItem = New ListViewItem
            lvItem.Tag = employee
            lvItem.Text = employee.FirstName & " " & employee.SurName
            lvItem.SubItems.Add(employee.OrgUnit.Name)
            Me.lstEmployees.Items.Add(lvItem)
        Next
    End Sub

    ''' <summary>
    ''' Same as GetUsers, but calls the query with argument 0 and fills the hidden list.
    ''' </summary>
    Private Sub GetHiddenUsers()
        Me.lstHiddenEmployees.Items.Clear()
        Dim userList As List(Of AbsenceUser) = Program.UM4.GetUserList(0)
        Dim lvItem As ListViewItem
        For Each employee As AbsenceUser In userList
            lvItem = New ListViewItem
            lvItem.Tag = employee
            lvItem.Text = employee.FirstName & " " & employee.SurName
            lvItem.SubItems.Add(employee.OrgUnit.Name)
            Me.lstHiddenEmployees.Items.Add(lvItem)
        Next
    End Sub


    '************************************************************************************************
    ' Name:		SetUser
    ' --------------------------------------------------------------------------------------------
    ' Function:	Hides or shows users
    ' --------------------------------------------------------------------------------------------
    '
    ' Created:	03.05.2006 08:13:01
    '
    '************************************************************************************************

    Private Sub SetUser()
        ' Writes the flag for every row in both lists, not only for rows that were moved. After a
        ' search, only the users still listed are written, and users filtered out keep their
        ' stored flag.
        Dim currentUser As User

        'Hide all used in the hidden list
        For Each item As ListViewItem In Me.lstHiddenEmployees.Items
            currentUser = CType(item.Tag, User)
            currentUser.AppVisible = False
            Program.UM4.SetUserAppVisible(currentUser, currentUser.AppVisible)
        Next

        'Show all used in the list
        For Each item As ListViewItem In Me.lstEmployees.Items
            currentUser = CType(item.Tag, User)
            currentUser.AppVisible = True
            Program.UM4.SetUserAppVisible(currentUser, currentUser.AppVisible)
        Next
    End Sub

    ''' <summary>
    ''' Moves the checked rows from the visible list to the hidden list. Tag is copied onto the
    ''' clone so that the hidden row still refers to the same user object. Both lists are then
    ''' restriped, because removing rows breaks the alternating pattern.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Me.lstEmployees.CheckedItems.Count <> -1 Then
            Dim newLvItem As ListViewItem

            For Each checkedItem As ListViewItem In Me.lstEmployees.CheckedItems
                newLvItem = CType(checkedItem.Clone(), ListViewItem)
                newLvItem.Tag = checkedItem.Tag
                Me.lstHiddenEmployees.Items.Add(newLvItem)
                ' This removes the first checked row rather than the row being cloned. It works
                ' out to the same row because each removal drops that row from CheckedItems.
                Me.lstEmployees.CheckedItems.Item(0).Remove()
            Next
        End If
        ColorizeEmployees()
        ColorizeHiddenEmployees()
        Me.lstEmployees.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.lstHiddenEmployees.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    ''' <summary>
    ''' Mirror of btnRight_Click: moves the checked hidden rows back to the visible list, then
    ''' restripes both lists and resizes their columns.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Me.lstHiddenEmployees.CheckedItems.Count <> -1 Then
            Dim newLvItem As ListViewItem
            For Each checkedItem As ListViewItem In Me.lstHiddenEmployees.CheckedItems
                newLvItem = CType(checkedItem.Clone(), ListViewItem)
                newLvItem.Tag = checkedItem.Tag
                Me.lstEmployees.Items.Add(newLvItem)
                Me.lstHiddenEmployees.CheckedItems.Item(0).Remove()
            Next
        End If
        ColorizeEmployees()
        ColorizeHiddenEmployees()
        Me.lstEmployees.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.lstHiddenEmployees.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    '************************************************************************************************
    ' Name:		Colorize
    ' --------------------------------------------------------------------------------------------
    ' Function:	Creates the stripe effect of the listview
    ' --------------------------------------------------------------------------------------------
    '
    ' Created:	02.03.2006 10:50:43
    '
    '************************************************************************************************
    Private Sub ColorizeEmployees()
        ' Gives the rows alternating colors, starting with white. For example, rows 0, 2 and 4 are
        ' white and rows 1 and 3 are light yellow. It must run again whenever rows are added,
        ' removed or reordered.
        Dim Backcolormarker As Boolean = False

        For Each lvItem As ListViewItem In Me.lstEmployees.Items
            If Backcolormarker = True Then
                lvItem.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvItem.BackColor = Color.White
            End If
            ' Set item backcolor to all subitems
            For i As Integer = 0 To lvItem.SubItems.Count - 1
                ' Copying the colour onto each subitem makes the whole row, including the org unit
                ' column, share one colour.
                lvItem.SubItems(i).BackColor = lvItem.BackColor
            Next
            Backcolormarker = Not Backcolormarker
        Next
    End Sub

    ''' <summary>
    ''' Same striping as ColorizeEmployees, applied to the hidden list.
    ''' </summary>
    Private Sub ColorizeHiddenEmployees()
        Dim Backcolormarker As Boolean = False

        For Each lvItem As ListViewItem In Me.lstHiddenEmployees.Items
            If Backcolormarker = True Then
                lvItem.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvItem.BackColor = Color.White
            End If
            ' Set item backcolor to all subitems
            For i As Integer = 0 To lvItem.SubItems.Count - 1
                lvItem.SubItems(i).BackColor = lvItem.BackColor
            Next
            Backcolormarker = Not Backcolormarker
        Next
    End Sub

    '************************************************************************************************
    ' Name:		btnOk_Click
    ' --------------------------------------------------------------------------------------------
    ' Function:	Click on the Ok Button. Closes and destroyes this Form
    ' --------------------------------------------------------------------------------------------
    '
    ' Created:	02.03.2006 10:53:30
    '
    '************************************************************************************************
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This handler has no Handles clause, so it runs only if it is wired up elsewhere.
        Me.Close()
        Me.Dispose()
    End Sub

    '************************************************************************************************
    ' Name:		btnCancel_Click
    ' --------------------------------------------------------------------------------------------
    ' Function:	Click on the Cancel Button. Abborts every changes made in this dialog
    ' --------------------------------------------------------------------------------------------
    '
    ' Created:	02.03.2006 10:54:48
    '
    '************************************************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closing without calling SetUser leaves every stored flag as it was, so any moves made in
        ' the dialog are discarded.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        'First get all Persons is SearchText is empty
        If String.IsNullOrWhiteSpace(Me.txtSearch.Text) Then
            ' An empty or whitespace-only search reloads both full lists from the store. Because
            ' the lists are rebuilt, any moves that were not saved are lost.
            GetUsers()
            GetHiddenUsers()
        Else
            SearchUsers(Me.txtSearch.Text)
            SearchHiddenUsers(Me.txtSearch.Text)
        End If

        ColorizeEmployees()
        ColorizeHiddenEmployees()

    End Sub

    ''' <summary>
    ''' The third argument True fills the visible list, while SearchHiddenUsers passes False. The
    ''' search text goes through a wildcard conversion first.
    ''' </summary>
    Private Sub SearchUsers(ByVal searchText As String)
        Me.lstEmployees.Items.Clear()
        Dim userList As List(Of AbsenceUser)
        Dim lvItem As ListViewItem
        ' Lets the user type * as a wildcard. It is turned into %, the LIKE wildcard. For example,
        ' "Mei*" becomes "Mei%".
        Dim likeSearch As String = searchText.Replace("*", "%")
        userList = Program.UM4.GetUserList(CType(Program.UM4.GetOrganisationalUnitByIDLight(0), OrganisationalUnit), likeSearch, True)
        For Each employee As AbsenceUser In userList
            lvItem = New ListViewItem
            lvItem.Tag = employee
            lvItem.Text = employee.FirstName & " " & employee.SurName
            lvItem.SubItems.Add(employee.OrgUnit.Name)
            Me.lstEmployees.Items.Add(lvItem)
        Next
    End Sub

    ''' <summary>
    ''' Same as SearchUsers, but passes False and fills the hidden list.
    ''' </summary>
    Private Sub SearchHiddenUsers(ByVal searchText As String)
        Me.lstHiddenEmployees.Items.Clear()
        Dim userList As List(Of AbsenceUser)
        Dim lvItem As ListViewItem
        Dim likeSearch As String = searchText.Replace("*", "%")
        userList = Program.UM4.GetUserList(CType(Program.UM4.GetOrganisationalUnitByIDLight(0), OrganisationalUnit), likeSearch, False)
        For Each employee As AbsenceUser In userList
            lvItem = New ListViewItem
            lvItem.Tag = employee
            lvItem.Text = employee.FirstName & " " & employee.SurName
            lvItem.SubItems.Add(employee.OrgUnit.Name)
            Me.lstHiddenEmployees.Items.Add(lvItem)
        Next
    End Sub

    ''' <summary>
    ''' Saving writes the flags first and then closes the form, so the stored state matches both
    ''' lists as they are shown.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SetUser()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pressing Enter runs the same search as the button. It passes Nothing for both arguments
    ''' because btnSearch_Click does not use them.
    ''' </summary>
    Private Sub txtSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lstEmployees_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstEmployees.ColumnClick
        ' The sort direction cycles from None to Ascending, then flips between Ascending and
        ' Descending on each click. The direction is shared by all columns, so clicking a second
        ' column continues from the last direction; after name ascending, the org unit column
        ' sorts descending.
        Select Case Me.lstEmployees.Sorting
            Case System.Windows.Forms.SortOrder.None
                Me.lstEmployees.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                Me.lstEmployees.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                Me.lstEmployees.Sorting = SortOrder.Ascending
        End Select

        ' Assigning a new sorter re-sorts the list with the clicked column and direction. The rows
        ' are then restriped, because the old stripes followed the previous order.
        Me.lstEmployees.ListViewItemSorter = New easyListViewItemComparer(e.Column, Me.lstEmployees.Sorting)
        ColorizeEmployees()
    End Sub

    Private Sub lstHiddenEmployees_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstHiddenEmployees.ColumnClick
        Select Case Me.lstHiddenEmployees.Sorting
            Case System.Windows.Forms.SortOrder.None
                Me.lstHiddenEmployees.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                Me.lstHiddenEmployees.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                Me.lstHiddenEmployees.Sorting = SortOrder.Ascending
        End Select

        ' Same as for the visible list: the new sorter reorders the hidden rows, and restriping
        ' keeps the alternating colours in the new order.
        Me.lstHiddenEmployees.ListViewItemSorter = New easyListViewItemComparer(e.Column, Me.lstHiddenEmployees.Sorting)
        ColorizeHiddenEmployees()
    End Sub
#End Region

End Class
