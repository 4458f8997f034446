''' <summary>
''' An organisational unit (company, department, team) with its sub-units and the rights that its
''' members hold through it. The unit with ID 0 is the organisation itself, the root of the tree.
''' </summary>
<Serializable()>
Public Class OrganisationalUnit
    Protected _id As Integer
    Protected _name As String
    Protected _parent As OrganisationalUnit
    Protected _organisationalUnits As OrganisationalUnitList
    Protected _authorisations As AuthorisationList
    Protected _userCount As Integer
    Protected _backColor As Color = Color.White
    Protected _foreColor As Color = Color.Black
    Protected _divisionStart As Date = Date.MinValue
    Protected _divisionEnd As Date = Date.MaxValue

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

    ''' <summary>
    ''' The names of the units from the top of the tree down to this one, joined by the separator.
    ''' </summary>
    Private Function GetPath(ByVal separator As String) As String
        Dim pResult As String = _name
        Dim pUnit As OrganisationalUnit = _parent

        While pUnit IsNot Nothing
            pResult = pUnit.Name & separator & pResult
            pUnit = pUnit.Parent
        End While

        Return pResult
    End Function

    Public Function GetFullOrgUnitPath() As String
        Return GetPath(" / ")
    End Function

    Public Function GetFullOrgUnitPathWithBreakLines() As String
        Return GetPath(vbCrLf)
    End Function

    Public Overrides Function ToString() As String
        Return _name
    End Function

#Region "Properties"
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

    Public Property UserCount() As Integer
        Get
            Return _userCount
        End Get
        Set(ByVal value As Integer)
            _userCount = value
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal value As Color)
            _backColor = value
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return _foreColor
        End Get
        Set(ByVal value As Color)
            _foreColor = value
        End Set
    End Property

    Public Property DivisionStart() As Date
        Get
            Return _divisionStart
        End Get
        Set(ByVal value As Date)
            _divisionStart = value
        End Set
    End Property

    Public Property DivisionEnd() As Date
        Get
            Return _divisionEnd
        End Get
        Set(ByVal value As Date)
            _divisionEnd = value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' A list of units. Each unit may carry its sub-units, so the list is also a set of trees whose
''' roots are its items.
''' </summary>
<Serializable()>
Public Class OrganisationalUnitList
    Inherits List(Of OrganisationalUnit)

    Public Function IDExists(ByVal id As Integer) As Boolean
        For Each itm As OrganisationalUnit In Me
            If itm IsNot Nothing AndAlso itm.ID = id Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Function IDExistsInTrees(ByVal id As Integer) As Boolean
        Return GetOrganisationalUnitByIDInTrees(id) IsNot Nothing
    End Function

    ''' <summary>
    ''' Searches the items and all their sub-units, depth first. Nothing when no unit has the ID.
    ''' </summary>
    Public Function GetOrganisationalUnitByIDInTrees(ByVal id As Integer) As OrganisationalUnit
        For Each itm As OrganisationalUnit In Me
            If itm.ID = id Then
                Return itm
            End If
            Dim pFound As OrganisationalUnit = itm.OrganisationalUnits.GetOrganisationalUnitByIDInTrees(id)
            If pFound IsNot Nothing Then
                Return pFound
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' All units of the trees in one list, each parent before its sub-units. Without
    ''' includeRoots the items of this list are left out and only the units below them are given.
    ''' </summary>
    Public Function FlattenTree(ByVal includeRoots As Boolean) As OrganisationalUnitList
        Dim pResult As New OrganisationalUnitList

        For Each itm As OrganisationalUnit In Me
            If includeRoots Then
                pResult.Add(itm)
            End If
            pResult.AddRange(itm.OrganisationalUnits.FlattenTree(True))
        Next

        Return pResult
    End Function
End Class
