''' <summary>
''' Checks lookups and flattening on a tree built in memory: a root unit with one sub-unit and one
''' sub-sub-unit, linked both ways through Parent and OrganisationalUnits, in a list holding only
''' the root. The tree-wide searches find units at any level, while IDExists sees only top-level
''' entries, and FlattenTree lists each parent before its children.
''' </summary>
Public Class OrganisationalUnitTests

    Private Shared Function BuildTree() As OrganisationalUnitList
        Dim company As New OrganisationalUnit(0, "Firma")
        Dim sales As New OrganisationalUnit(3, "Vertrieb") With {.Parent = company}
        Dim team As New OrganisationalUnit(8, "Team Nord") With {.Parent = sales}
        company.OrganisationalUnits.Add(sales)
        sales.OrganisationalUnits.Add(team)
        Return New OrganisationalUnitList From {company}
    End Function

    <Fact>
    Public Sub GetOrganisationalUnitByIDInTrees_SearchesAllLevels()
        Dim units As OrganisationalUnitList = BuildTree()

        Assert.Equal("Team Nord", units.GetOrganisationalUnitByIDInTrees(8).Name)
        Assert.Null(units.GetOrganisationalUnitByIDInTrees(9))
        Assert.True(units.IDExistsInTrees(3))
        Assert.False(units.IDExists(3))
    End Sub

    <Fact>
    Public Sub FlattenTree_PutsEachUnitBeforeItsSubUnits()
        Dim units As OrganisationalUnitList = BuildTree()

        Assert.Equal({0, 3, 8}, units.FlattenTree(True).Select(Function(ou) ou.ID))
    End Sub
End Class
