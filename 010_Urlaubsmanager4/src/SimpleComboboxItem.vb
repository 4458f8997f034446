''' <summary>
''' Two plain holders for list entries, filled through public fields; ToString returns Text for
''' display, and the first also carries an integer ID.
''' </summary>
Public Class ExtendetComboboxItem

    Public Text As String
    Public ID As Integer
    Public Tag As Object

    Public Sub New()
    End Sub

    Public Overrides Function ToString() As String

        Return Text

    End Function

End Class

Public Class SimpleComboboxItem

    Public Text As String
    Public Tag As Object

    Public Sub New()
    End Sub

    Public Overrides Function ToString() As String

        Return Text

    End Function
End Class
