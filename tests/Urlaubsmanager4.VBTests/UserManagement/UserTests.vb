''' <summary>
''' Checks User and UserAttributeList without a database. CheckEmployment counts a person as
''' employed from the entry date onward and up to, but not on, the retirement date. A right comes
''' from the user's own list or from the unit's list, but HasOwnAuthorisation sees only the own
''' list, and a right built as not allowed grants nothing even when listed. A user with ID 0 and
''' log-on admin holds the checked right only while authenticated. GetFormattedName puts the surname
''' first or last and drops a blank part with its separator, treating a name of only a space as
''' blank. GetAttributeValue returns the value of the first attribute of that name in list order,
''' and an empty string when none matches.
''' </summary>
Public Class UserTests

    <Fact>
    Public Sub CheckEmployment_CountsEntryDateButNotRetirementDate()
        Dim usr As New User(7, "Meier", "Anna")
        usr.EntryDate = New Date(2020, 3, 1)
        usr.RetirementDate = New Date(2024, 6, 30)

        Assert.False(usr.CheckEmployment(New Date(2020, 2, 29)))
        Assert.True(usr.CheckEmployment(New Date(2020, 3, 1)))
        Assert.True(usr.CheckEmployment(New Date(2024, 6, 29)))
        Assert.False(usr.CheckEmployment(New Date(2024, 6, 30)))
    End Sub

    <Fact>
    Public Sub HasAuthorisation_ComesFromOwnRightsOrTheUnit()
        Dim unit As New OrganisationalUnit(3, "Vertrieb")
        unit.Authorisations.Add(New Authorisation("UM_REPORTS", "Berichte"))
        Dim own As New AuthorisationList From {New Authorisation("UM_ADM_USERS", "Mitarbeiter verwalten")}
        Dim usr As New User(7, "Meier", "Anna", "", "ameier", "", True, own, unit, User.LVL_STANDARD)

        Assert.True(usr.HasAuthorisation("UM_ADM_USERS"))
        Assert.True(usr.HasAuthorisation("UM_REPORTS"))
        Assert.False(usr.HasOwnAuthorisation("UM_REPORTS"))
        Assert.False(usr.HasAuthorisation("UM_DATEBARS_ADMINISTRATION"))
    End Sub

    <Fact>
    Public Sub HasAuthorisation_IgnoresRightsThatAreNotAllowed()
        Dim own As New AuthorisationList From {New Authorisation("UM_REPORTS", "Berichte", False)}
        Dim usr As New User(7, "Meier", "Anna", "ameier", True, own)

        Assert.False(usr.HasAuthorisation("UM_REPORTS"))
    End Sub

    <Fact>
    Public Sub HasAuthorisation_AuthenticatedVirtualUserHoldsEveryRight()
        Dim admin As New User(0, "Administrator", "", "admin", True)
        Dim notLoggedOn As New User(0, "Administrator", "", "admin", False)

        Assert.True(admin.HasAuthorisation("UM_ADM_USERS"))
        Assert.False(notLoggedOn.HasAuthorisation("UM_ADM_USERS"))
    End Sub

    <Fact>
    Public Sub GetFormattedName_OrdersNamesAndFallsBackOnABlankOne()
        Assert.Equal("Meier, Anna", New User(7, "Meier", "Anna").GetFormattedName(True))
        Assert.Equal("Anna Meier", New User(7, "Meier", "Anna").GetFormattedName(False))
        Assert.Equal("Meier", New User(7, "Meier", " ").GetFormattedName(True))
        Assert.Equal("Anna", New User(7, "", "Anna").GetFormattedName(True))
    End Sub

    <Fact>
    Public Sub GetAttributeValue_TakesTheFirstAttributeOfThatName()
        Dim attributes As New UserAttributeList From {
            New UserAttribute(5, "Personalnummer", "Personalnummer", "0815"),
            New UserAttribute(6, "Personalnummer", "Personalnummer", "4711")}

        Assert.Equal("0815", attributes.GetAttributeValue("Personalnummer"))
        Assert.Equal(String.Empty, attributes.GetAttributeValue("Telefon"))
    End Sub
End Class
