''' <summary>
''' Calculates a value for a given Object
''' </summary>
''' <param name="item">Object for which the Compare Value should be found</param>
Public Delegate Function GetCompareValueFunction(item As Object) As String

''' <summary>
''' Compares list view items.
''' </summary>
Class LvItemComparer
    Implements IComparer

    Private _getvalue As GetCompareValueFunction
    Private _Order As Microsoft.Reporting.WinForms.SortOrder

    ''' <summary>
    ''' Compares list view items.
    ''' </summary>
    Public Sub New(getCompareValueFunction As GetCompareValueFunction)
        _getvalue = getCompareValueFunction
        Order = 0
    End Sub

    ''' <summary>
    ''' Orders two items by the strings the delegate returns, using culture-sensitive
    ''' String.Compare.
    ''' </summary>
    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

        Dim result As Integer = 0

        Dim xCompareValue = _getvalue(x)
        Dim yCompareValue = _getvalue(y)

        ' If either value is Nothing, result stays 0 and the two items count as equal.
        If Not IsNothing(xCompareValue) And Not IsNothing(yCompareValue) Then

            ' Any Order other than Ascending sorts descending, done by swapping the arguments.
            If Order = Microsoft.Reporting.WinForms.SortOrder.Ascending Then
                result = String.Compare(xCompareValue, yCompareValue)
            Else
                result = String.Compare(yCompareValue, xCompareValue)
            End If


        End If

        Return result

    End Function

    Public Property Order() As Microsoft.Reporting.WinForms.SortOrder
        Get
            Return _Order
        End Get
        Set(ByVal value As Microsoft.Reporting.WinForms.SortOrder)
            _Order = value
        End Set
    End Property
End Class
