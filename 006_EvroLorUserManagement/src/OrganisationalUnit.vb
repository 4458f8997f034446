''' <summary>
''' An organisational unit (company, department, team) with its sub-units and the rights that its
''' members hold through it. The unit with ID 0 is the organisation itself.
''' </summary>
<Serializable()>
Public Class OrganisationalUnit
    Protected _id As Integer
    Protected _name As String
    Protected _parent As OrganisationalUnit
    Protected _organisationalUnits As OrganisationalUnitList
    Protected _authorisations As AuthorisationList

    Public Sub New()
        _id = 0
        _name = String.Empty
        _organisationalUnits = New OrganisationalUnitList
        _authorisations = New AuthorisationList
    End Sub

    Public Sub New(ByVal id As Integer, ByVal name As String)
        Me.New()
        _id = id
        _name = name
    End Sub

    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Parent() As OrganisationalUnit
        Get
            Return _parent
        End Get
        Set(ByVal value As OrganisationalUnit)
            _parent = value
        End Set
    End Property

    Public Property OrganisationalUnits() As OrganisationalUnitList
        Get
            Return _organisationalUnits
        End Get
        Set(ByVal value As OrganisationalUnitList)
            _organisationalUnits = value
        End Set
    End Property

    Public Property Authorisations() As AuthorisationList
        Get
            Return _authorisations
        End Get
        Set(ByVal value As AuthorisationList)
            _authorisations = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return _name
    End Function
End Class

<Serializable()>
Public Class OrganisationalUnitList
    Inherits List(Of OrganisationalUnit)
End Class
