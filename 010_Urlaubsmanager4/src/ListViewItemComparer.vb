''' <summary>
''' Orders ListView items by the sub-item in one column: if both sub-items carry DateTime tags they
''' compare by date, otherwise by display text. Descending order swaps the operands rather than
''' negating the result.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer
    Private _column As Integer
    Private _sorting As SortOrder
    ''' <summary>
    ''' Column is a zero-based sub-item index, and every compared item needs a sub-item at that
    ''' index or the SubItems lookup throws.
    ''' </summary>
    Public Sub New(Optional column As Integer = 0, Optional sorting As SortOrder = SortOrder.Ascending)
        _column = column
        _sorting = sorting
    End Sub
    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim result As Integer
        Dim compX As ListViewItem = CType(x, ListViewItem)
        Dim compY As ListViewItem = CType(y, ListViewItem)
        If compX.SubItems(_column).Tag Is Nothing AndAlso
           compY.SubItems(_column).Tag Is Nothing Then
            If _sorting = SortOrder.Ascending Then
                result = String.Compare(compX.SubItems(_column).Text, compY.SubItems(_column).Text)
            Else
                result = String.Compare(compY.SubItems(_column).Text, compX.SubItems(_column).Text)
            End If
        ElseIf TypeOf compX.SubItems(_column).Tag Is DateTime AndAlso
               TypeOf compY.SubItems(_column).Tag Is DateTime Then
            Dim dateX As DateTime = CType(compX.SubItems(_column).Tag, DateTime)
            Dim dateY As DateTime = CType(compY.SubItems(_column).Tag, DateTime)
            If _sorting = SortOrder.Ascending Then
                result = DateTime.Compare(dateX, dateY)
            Else
                ' Swapping operands reverses the order: an earlier dateX against a later dateY now
                ' yields a positive result, so dateY sorts first.
                result = DateTime.Compare(dateY, dateX)
            End If
        Else
            ' Reached when the tags differ in kind, such as one DateTime and one Nothing, so such
            ' pairs sort by text.
            If _sorting = SortOrder.Ascending Then
                result = String.Compare(compX.SubItems(_column).Text, compY.SubItems(_column).Text)
            Else
                result = String.Compare(compY.SubItems(_column).Text, compX.SubItems(_column).Text)
            End If
        End If

        Return result
    End Function
End Class
