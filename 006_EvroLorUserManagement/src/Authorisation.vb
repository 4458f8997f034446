''' <summary>
''' A right (authorisation) of a user or an organisational unit, identified by its ID such as
''' "UM_ADM_USER". Allowed tells whether it is granted.
''' </summary>
<Serializable()>
Public Class Authorisation
    Private _id As String
    Private _description As String
    Private _allowed As Boolean

    Public Sub New()
        _id = String.Empty
        _description = String.Empty
        _allowed = True
    End Sub

    Public Sub New(ByVal id As String, ByVal description As String)
        _id = id
        _description = description
        _allowed = True
    End Sub

    Public Sub New(ByVal id As String, ByVal description As String, ByVal allowed As Boolean)
        _id = id
        _description = description
        _allowed = allowed
    End Sub

    Public Property ID() As String
        Get
            Return _id
        End Get
        Set(ByVal value As String)
            _id = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property Allowed() As Boolean
        Get
            Return _allowed
        End Get
        Set(ByVal value As Boolean)
            _allowed = value
        End Set
    End Property
End Class

<Serializable()>
Public Class AuthorisationList
    Inherits List(Of Authorisation)

    ''' <summary>
    ''' True when the list holds an allowed authorisation with this ID.
    ''' </summary>
    Public Function AuthorisationExists(ByVal authorisationID As String) As Boolean
        For Each itm As Authorisation In Me
            If itm.ID = authorisationID AndAlso itm.Allowed Then
                Return True
            End If
        Next

        Return False
    End Function
End Class
