''' <summary>
''' No checks here; StartDate may fall after EndDate.
''' </summary>
Public Class TaggedTimeSpan
    Public Property StartDate As DateTime
    Public Property EndDate As DateTime
    Public Property Tag As String
    ''' <summary>
    ''' Optional link, empty unless set.
    ''' </summary>
    Public Property Url As String = String.Empty
End Class
