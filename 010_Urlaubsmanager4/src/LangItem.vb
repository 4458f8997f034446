''' <summary>
''' Serializable pairing of a region code with a display name; ToString returns the display name.
''' </summary>
<Serializable()> _
Public Class LangItem

    Public Property RegionCode As String
    Public Property DispName As String


    Public Overrides Function ToString() As String
        Return DispName
    End Function

End Class
