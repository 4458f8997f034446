''' <summary>
''' Holds a person's identity, employment dates, organisational unit and authorisations, and answers
''' whether that person holds a given authorisation. HasAuthorisation checks in order: the
''' virtual-user shortcut, then the user's own list, then the unit's list. Dates are never stored
''' earlier than 1 January 1900, and that minimum date also marks "not set" for display and jubilee
''' values. UserList raises Changed only through its own Add, Remove and RemoveAt. Users carry a
''' UserAttributeList whose named entries GetAttributeValue looks up, and each attribute may offer
''' predefined values.
''' </summary>
<Serializable()>
Public Class User
    ''' <summary>
    ''' Levels 1 and 2 match the cases in OrgUnitLevelString; every other level, including -1, is
    ''' shown with the standard wording.
    ''' </summary>
    Public Const LVL_VIRTUAL As Integer = -1
    Public Const LVL_STANDARD As Integer = 0
    Public Const LVL_ASSISTANT As Integer = 1
    Public Const LVL_LEADER As Integer = 2

#Region "Member Declarations"
    Protected _id As ULong
    Protected _surname As String
    Protected _firstname As String
    Protected _middleName As String
    Protected _email As String
    Protected _loginName As String
    ''' <summary>
    ''' Fields with initialisers here keep these values under every constructor, because no
    ''' constructor assigns them.
    ''' </summary>
    Protected _hasPassword As Boolean = False
    Protected _exchangeID As String = String.Empty
    Protected _ntsid As String = String.Empty
    Protected _gender As UserManagement.Gender = UserManagement.Gender.unknown
    Protected _organisationalUnit As OrganisationalUnit
    Protected _organisationalUnitLevel As Integer
    Protected _priority As Integer = 0
    Protected _userType As UnitUserType = UnitUserType.Normal
    Protected _birthday As Date
    Protected _entryDate As Date
    Protected _retirementDate As Date
    Protected _authorisations As AuthorisationList
    Protected _authenticated As Boolean
    Protected _attributes As New UserAttributeList()
    Protected _appVisible As Boolean = True
    Protected _visible As Boolean = True
    Protected _defaultDeputy As User
    Private _substitutionRequired As Boolean
    Private _substitutionLimit As Integer
    Private _substitutionLimitAction As SubstitutionLimitActionType
    Private _memo As String = String.Empty
    Protected _isActive As Boolean = False
    Private _personalNumber As String
#End Region

    ''' <summary>
    ''' Every constructor sets birthday to the 1900 minimum date and sets both entry and retirement
    ''' to today. A new user is therefore employed on no date until one of these dates is changed.
    ''' </summary>
    Public Sub New()
        _id = 0
        _surname = String.Empty
        _firstname = String.Empty
        _middleName = String.Empty
        _loginName = String.Empty
        _email = String.Empty
        _authenticated = False
        _authorisations = New AuthorisationList
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        ' The minimum date stands for "unknown" here, matching the clamp in the date setters.
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = String.Empty
        _loginName = String.Empty
        _email = String.Empty
        _authenticated = False
        _authorisations = New AuthorisationList
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal middleName As String)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = middleName
        _loginName = String.Empty
        _email = String.Empty
        _authenticated = False
        _authorisations = New AuthorisationList
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal middleName As String, ByVal email As String)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = middleName
        _loginName = String.Empty
        _email = email
        _authenticated = False
        _authorisations = New AuthorisationList
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    ''' <summary>
    ''' The authenticated flag set here feeds the virtual-user shortcut in HasAuthorisation when id
    ''' is 0.
    ''' </summary>
    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal loginName As String, ByVal authenticated As Boolean)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = String.Empty
        _loginName = loginName
        _email = String.Empty
        _authenticated = authenticated
        _authorisations = New AuthorisationList
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    ''' <summary>
    ''' The list is stored as given. HasOwnAuthorisation calls into it, so it must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal loginName As String, ByVal authenticated As Boolean, ByVal authorisations As AuthorisationList)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = String.Empty
        _loginName = loginName
        _email = String.Empty
        _authenticated = authenticated
        _authorisations = authorisations
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal middleName As String, ByVal loginName As String, ByVal email As String, ByVal authenticated As Boolean)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = middleName
        _loginName = loginName
        _email = email
        _authenticated = authenticated
        _authorisations = New AuthorisationList
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal middleName As String, ByVal loginName As String, ByVal email As String, ByVal authenticated As Boolean, ByVal authorisations As AuthorisationList)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = middleName
        _loginName = loginName
        _email = email
        _authenticated = authenticated
        _authorisations = authorisations
        _organisationalUnit = New OrganisationalUnit
        _organisationalUnitLevel = 0
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    ''' <summary>
    ''' This is the only constructor that takes the unit from the caller; the others create a fresh
    ''' OrganisationalUnit. A Nothing unit would make HasUnitAuthorisation fail.
    ''' </summary>
    Public Sub New(ByVal id As ULong, ByVal surname As String, ByVal firstname As String, ByVal middleName As String, ByVal loginName As String, ByVal email As String, ByVal authenticated As Boolean, ByVal authorisations As AuthorisationList, ByVal orgUnit As OrganisationalUnit, ByVal orgUnitLevel As Integer)
        _id = id
        _surname = surname
        _firstname = firstname
        _middleName = middleName
        _loginName = loginName
        _email = email
        _authenticated = authenticated
        _authorisations = authorisations
        _organisationalUnit = orgUnit
        _organisationalUnitLevel = orgUnitLevel
        _ntsid = String.Empty
        _gender = UserManagement.Gender.unknown
        _birthday = New Date(1900, 1, 1)
        _entryDate = Date.Today
        _retirementDate = Date.Today
    End Sub

    ''' <summary>
    ''' Checks only the user's own list and ignores both the unit and the virtual-user rule.
    ''' </summary>
    Public Function HasOwnAuthorisation(ByVal authorisationID As String) As Boolean
        Dim pResult As Boolean

        If _authorisations.AuthorisationExists(authorisationID) Then pResult = True Else pResult = False
        Return pResult
    End Function

    ''' <summary>
    ''' Checks only the authorisations attached to the user's organisational unit. OrgUnit must
    ''' therefore be set.
    ''' </summary>
    Public Function HasUnitAuthorisation(ByVal authorisationID As String) As Boolean
        Dim pResult As Boolean = True

        'Test Organisational Unit of User
        If _organisationalUnit.Authorisations.AuthorisationExists(authorisationID) Then pResult = True Else pResult = False

        Return pResult
    End Function

    ''' <summary>
    ''' Grants the authorisation if any of three tests passes, and stops at the first one that
    ''' succeeds.
    ''' </summary>
    Public Function HasAuthorisation(ByVal authorisationID As String) As Boolean
        Dim pResult As Boolean = False

        'Test Virtual User
        If _id = 0 And _authenticated = True Then
            pResult = True
        Else
            'Test Own Authorisations
            If HasOwnAuthorisation(authorisationID) = True Then
                pResult = True
            Else
                ' The unit list is consulted only when the user's own list lacks the ID, so a
                ' grant from either source is enough.
                If HasUnitAuthorisation(authorisationID) = True Then
                    pResult = True
                End If
            End If
        End If

        Return pResult
    End Function

    ''' <summary>
    ''' The entry date counts as employed and the retirement date does not: a range starting on the
    ''' 1st and retiring on the 10th covers the 1st to the 9th. Equal dates cover nothing.
    ''' </summary>
    Public Function CheckEmployment(ByVal testDate As Date) As Boolean
        'Tests, if a user is employed at the given date
        Dim pResult As Boolean = False

        ' The comparison includes the time of day, so a testDate carrying a time is compared
        ' against midnight values.
        If testDate >= Me.EntryDate And testDate < Me.RetirementDate Then
            pResult = True
        Else
            pResult = False
        End If

        Return pResult
    End Function

    ''' <summary>
    ''' With both names present, surnameFirst gives "Surname, First" and otherwise gives "First
    ''' Surname".
    ''' </summary>
    Public Function GetFormattedName(ByVal surnameFirst As Boolean) As String
        Dim pResult As String

        ' A blank first name yields the surname alone, even when the surname is blank too. This
        ' avoids a stray separator.
        If String.IsNullOrWhiteSpace(FirstName) Then
            pResult = SurName
        ElseIf String.IsNullOrWhiteSpace(SurName) Then
            pResult = FirstName
        ElseIf surnameFirst Then
            pResult = SurName & ", " & FirstName
        Else
            pResult = FirstName & " " & SurName
        End If

        Return pResult
    End Function

#Region "Properties"
    Public Property ID() As ULong
        Get
            Return _id
        End Get
        Set(ByVal Value As ULong)
            _id = Value
        End Set
    End Property

    Public Property SurName() As String
        Get
            Return _surname
        End Get
        Set(ByVal Value As String)
            _surname = Value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return _firstname
        End Get
        Set(ByVal Value As String)
            _firstname = Value
        End Set
    End Property

    Public Property MiddleName() As String
        Get
            Return _middleName
        End Get
        Set(ByVal Value As String)
            _middleName = Value
        End Set
    End Property

    Public Property LoginName() As String
        Get
            Return _loginName
        End Get
        Set(ByVal Value As String)
            _loginName = Value
        End Set
    End Property

    Public Property HasPassword() As Boolean
        Get
            Return _hasPassword
        End Get
        Set(ByVal Value As Boolean)
            _hasPassword = Value
        End Set
    End Property

    Public Property NTSID() As String
        Get
            Return _ntsid
        End Get
        Set(ByVal Value As String)
            _ntsid = Value
        End Set
    End Property

    Public Property ExchangeID() As String
        Get
            Return _exchangeID
        End Get
        Set(ByVal Value As String)
            _exchangeID = Value
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return _isActive
        End Get
        Set(ByVal Value As Boolean)
            _isActive = Value
        End Set
    End Property

    Public Property Gender() As UserManagement.Gender
        Get
            Return _gender
        End Get
        Set(ByVal Value As UserManagement.Gender)
            _gender = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(ByVal Value As String)
            _email = Value
        End Set
    End Property

    Public Property Authenticated() As Boolean
        Get
            Return _authenticated
        End Get
        Set(ByVal Value As Boolean)
            _authenticated = Value
        End Set
    End Property

    Public Property AppVisible() As Boolean
        Get
            Return _appVisible
        End Get
        Set(ByVal value As Boolean)
            _appVisible = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
        End Set
    End Property

    Public Property Authorisations() As AuthorisationList
        Get
            Return _authorisations
        End Get
        Set(ByVal Value As AuthorisationList)
            _authorisations = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts Nothing, which breaks HasUnitAuthorisation and HasAuthorisation for
    ''' non-virtual users lacking the ID in their own list.
    ''' </summary>
    Public Property OrgUnit() As OrganisationalUnit
        Get
            Return _organisationalUnit
        End Get
        Set(ByVal value As OrganisationalUnit)
            _organisationalUnit = value
        End Set
    End Property

    Public Property OrgUnitLevel() As Integer
        Get
            Return _organisationalUnitLevel
        End Get
        Set(ByVal value As Integer)
            _organisationalUnitLevel = value
        End Set
    End Property

    Public ReadOnly Property OrgUnitLevelString As String
        Get
            ' Levels 1 and 2 map to the assistant and leader words. Any other value, including 0,
            ' negatives and levels above 2, falls back to the standard word.
            Select Case _organisationalUnitLevel
                Case 1
                    Return My.Resources.WORD_Assistant
                Case 2
                    Return My.Resources.WORD_Leader
                Case Else
                    Return My.Resources.WORD_Standard
            End Select
        End Get
    End Property

    Public Property Birthday() As Date
        Get
            Return _birthday
        End Get
        Set(ByVal Value As Date)
            ' Earlier dates, such as Date.MinValue from an empty source, are raised to 1 January
            ' 1900. Stored birthdays therefore never precede the unknown marker.
            If Value < New Date(1900, 1, 1) Then Value = New Date(1900, 1, 1)
            _birthday = Value
        End Set
    End Property

    Public Property EntryDate() As Date
        Get
            Return _entryDate
        End Get
        Set(ByVal value As Date)
            ' Clamping to the same minimum lets EntryDateString and Jubilee treat 1 January 1900
            ' as "no entry date".
            If value < New Date(1900, 1, 1) Then value = New Date(1900, 1, 1)
            _entryDate = value
        End Set
    End Property

    Public ReadOnly Property EntryDateString As String
        Get
            ' Only the exact minimum date shows as a dash; any real date is shown in the current
            ' culture's short format.
            If _entryDate = New Date(1900, 1, 1) Then
                Return "-"
            Else
                Return _entryDate.ToShortDateString
            End If
        End Get
    End Property

    Public Property RetirementDate() As Date
        Get
            Return _retirementDate
        End Get
        Set(ByVal value As Date)
            ' The retirement date is clamped like the other dates. A clamped retirement date makes
            ' CheckEmployment false for every test date.
            If value < New Date(1900, 1, 1) Then value = New Date(1900, 1, 1)
            _retirementDate = value
        End Set
    End Property

    Public Property Priority() As Integer
        Get
            Return _priority
        End Get
        Set(ByVal Value As Integer)
            _priority = Value
        End Set
    End Property

    Public Property UserType() As UnitUserType
        Get
            Return _userType
        End Get
        Set(ByVal Value As UnitUserType)
            _userType = Value
        End Set
    End Property

    Public Property Attributes() As UserAttributeList
        Get
            Return _attributes
        End Get
        Set(ByVal value As UserAttributeList)
            ' Replacing Nothing with an empty list keeps GetAttributeValue callable through this
            ' property at all times.
            If value Is Nothing Then
                _attributes = New UserAttributeList()
            Else
                _attributes = value
            End If
        End Set
    End Property

    Public Property PersonalNumber As String
        Get
            Return _personalNumber
        End Get
        Set(ByVal value As String)
            _personalNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Day and month of the birthday are placed in the year 2000 and tested against fixed ranges in
    ''' that year. The year of birth plays no part.
    ''' </summary>
    Public ReadOnly Property ZodiacSign() As String
        Get
            Dim pDay As Integer = _birthday.Day
            Dim pMonth As Integer = _birthday.Month

            ' Get the sign
            Dim pSign As String = Nothing
            ' The year 2000 is a leap year, so a 29 February birthday still forms a valid date.
            Dim pSignDate As Date = New Date(2000, pMonth, pDay)

            ' Aries: March 21 - April 20
            ' Taurus: April 21 - May 20
            ' Gemini: May 21 - June 21
            ' Cancer: June 22 - July 22
            ' Leo: July 23 - August 22
            ' Virgo: August 23 - September 23
            ' Libra: September 24 - October 23
            ' Scorpio: October 24 - November 22
            ' Sagittarius: November 23 - December 21
            ' Capricornus: December 22 - January 20
            ' Aquarius: January 21 - February 18
            ' Pisces: February 19 - March 20
            If pSignDate >= New Date(2000, 3, 21) AndAlso pSignDate <= New Date(2000, 4, 20) Then
                ' Each range includes both ends at midnight, so a birthday on 20 April falls under
                ' Aries and one on 21 April under Taurus.
                pSign = My.Resources.WORD_Aries
            ElseIf pSignDate >= New Date(2000, 4, 21) AndAlso pSignDate <= New Date(2000, 5, 20) Then
                pSign = My.Resources.WORD_Taurus
            ElseIf pSignDate >= New Date(2000, 5, 21) AndAlso pSignDate <= New Date(2000, 6, 21) Then
                pSign = My.Resources.WORD_Gemini
            ElseIf pSignDate >= New Date(2000, 6, 22) AndAlso pSignDate <= New Date(2000, 7, 22) Then
                pSign = My.Resources.WORD_Cancer
            ElseIf pSignDate >= New Date(2000, 6, 23) AndAlso pSignDate <= New Date(2000, 8, 22) Then
                pSign = My.Resources.WORD_Leo
            ElseIf pSignDate >= New Date(2000, 8, 23) AndAlso pSignDate <= New Date(2000, 9, 23) Then
                pSign = My.Resources.WORD_Virgo
            ElseIf pSignDate >= New Date(2000, 9, 24) AndAlso pSignDate <= New Date(2000, 10, 23) Then
                pSign = My.Resources.WORD_Libra
            ElseIf pSignDate >= New Date(2000, 10, 24) AndAlso pSignDate <= New Date(2000, 11, 22) Then
                pSign = My.Resources.WORD_Scorpio
            ElseIf pSignDate >= New Date(2000, 11, 23) AndAlso pSignDate <= New Date(2000, 12, 21) Then
                pSign = My.Resources.WORD_Sagittarius
            ElseIf pSignDate >= New Date(1999, 12, 22) AndAlso pSignDate <= New Date(2000, 1, 20) Then
                'Capricorn spans two "years" - it's a calculation problem
                pSign = My.Resources.WORD_Capricornus
            ElseIf pSignDate >= New Date(2000, 12, 22) AndAlso pSignDate <= New Date(2001, 1, 20) Then
                'Capricorn spans two "years" - it's a calculation problem
                pSign = My.Resources.WORD_Capricornus
            ElseIf pSignDate >= New Date(2000, 1, 21) AndAlso pSignDate <= New Date(2000, 2, 18) Then
                ' Capricornus is split across the two branches above this one. The 1999-to-2000
                ' range catches 1 to 20 January and the 2000-to-2001 range catches 22 to 31
                ' December. The unknown birthday of 1 January 1900 therefore reads as Capricornus.
                pSign = My.Resources.WORD_Aquarius
            ElseIf pSignDate >= New Date(2000, 2, 19) AndAlso pSignDate <= New Date(2000, 3, 20) Then
                pSign = My.Resources.WORD_Pisces
            Else
                ' The branches cover every day of the year 2000, so this empty result only applies
                ' if a range is changed.
                pSign = ""
            End If


            Return pSign
        End Get
    End Property

    ''' <summary>
    ''' Takes the year difference, then subtracts one if this year's birthday is still ahead. Born
    ''' on 15 June, asked on 1 March thirty-four years later, the calculation gives 34 and then 33.
    ''' </summary>
    Public ReadOnly Property Age() As Integer
        Get
            Dim pAge As Integer = Date.Today.Year - _birthday.Year
            ' AddYears moves a 29 February birthday to 28 February in non-leap years, so such
            ' users age on 28 February.
            If _birthday.AddYears(pAge) > Date.Today Then
                pAge -= 1
            End If

            Return pAge
        End Get
    End Property

    ''' <summary>
    ''' Counts calendar years since entry, ignoring month and day. An entry in November gives 1 from
    ''' the following January onward, and an unset entry date gives 0.
    ''' </summary>
    Public ReadOnly Property Jubilee() As Integer
        Get
            If EntryDate = New Date(1900, 1, 1) Then
                Return 0
            Else
                Dim pJubilee As Integer = Date.Today.Year - EntryDate.Year

                Return pJubilee
            End If

        End Get
    End Property

    Public ReadOnly Property JubileeDate() As Date
        Get
            ' Shifts the entry date into the current year to give this year's anniversary. An
            ' unset entry date yields 1 January of this year, and a 29 February entry falls back
            ' to 28 February in non-leap years.
            Return EntryDate.AddYears(Date.Today.Year - EntryDate.Year)
        End Get
    End Property

    Public ReadOnly Property WeekDay() As String
        Get
            ' The "dddd" format gives the weekday name of the birth date in the current culture's
            ' language.
            Return _birthday.ToString("dddd")
        End Get
    End Property

    ''' <summary>
    ''' Holds a reference to another User; nothing here stops a user from naming itself.
    ''' </summary>
    Public Property DefaultDeputy() As User
        Get
            Return _defaultDeputy
        End Get
        Set(ByVal Value As User)
            _defaultDeputy = Value
        End Set
    End Property
    Public Property SubstitutionRequired() As Boolean
        Get
            Return _substitutionRequired
        End Get
        Set(ByVal Value As Boolean)
            _substitutionRequired = Value
        End Set
    End Property
    Public Property SubstitutionLimit() As Integer
        Get
            Return _substitutionLimit
        End Get
        Set(ByVal Value As Integer)
            _substitutionLimit = Value
        End Set
    End Property
    Public Property SubstitutionLimitAction() As SubstitutionLimitActionType
        Get
            Return _substitutionLimitAction
        End Get
        Set(ByVal Value As SubstitutionLimitActionType)
            _substitutionLimitAction = Value
        End Set
    End Property

    Public Property Memo() As String
        Get
            Return _memo
        End Get
        Set(ByVal value As String)
            _memo = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike GetFormattedName, blank parts are not skipped, so a missing surname leaves a trailing
    ''' space.
    ''' </summary>
    Public ReadOnly Property UserFullName As String
        Get
            Return FirstName & " " & SurName
        End Get
    End Property
#End Region
End Class

#Region "List of Users"
''' <summary>
''' A List of users that raises Changed when users are added or removed through its own overloads.
''' Members inherited from List, such as Insert, AddRange or Clear, and calls made through a List(Of
''' User) reference, run without raising Changed.
''' </summary>
<Serializable()>
Public Class UserList
    Inherits List(Of User)

    Public Event Changed()
    ''' <summary>
    ''' A match needs both the ID and the user type to agree. The same ID stored as Control or
    ''' UAlias does not count when checking for Normal, which is the default.
    ''' </summary>
    Public Function IDExists(ByVal id As ULong, Optional ByVal uType As UnitUserType = UnitUserType.Normal) As Boolean
        For Each itm As User In Me
            If itm.ID = id AndAlso itm.UserType = uType Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Function IDWithOrgUnitExists(ByVal id As ULong, ByVal orgUnitID As Integer, Optional ByVal uType As UnitUserType = UnitUserType.Normal) As Boolean
        For Each itm As User In Me
            ' AndAlso reads OrgUnit only for items whose ID already matches, so only those items
            ' need a unit.
            If itm.ID = id AndAlso itm.OrgUnit.ID = orgUnitID AndAlso itm.UserType = uType Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Changed is raised after the base list has been updated, so handlers see the new contents.
    ''' </summary>
    Public Overloads Sub Add(item As User)
        MyBase.Add(item)
        RaiseEvent Changed()
    End Sub

    Public Overloads Sub Remove(item As User)
        ' Changed is raised even when the item was not in the list, because the Boolean result of
        ' Remove is ignored.
        MyBase.Remove(item)
        RaiseEvent Changed()
    End Sub

    ''' <summary>
    ''' An index out of range throws from the base call before Changed is raised.
    ''' </summary>
    Public Overloads Sub RemoveAt(index As Integer)
        MyBase.RemoveAt(index)
        RaiseEvent Changed()
    End Sub
End Class
#End Region

''' <summary>
''' Holds the choices an attribute can offer. Because the items are structures, reading one from the
''' list yields a copy, and changing that copy does not alter the stored entry.
''' </summary>
<Serializable>
Public Class UserAttributePredefinedValueList
    Inherits List(Of UserAttributePredefinedValue)
End Class

'Attribut für Benutzerliste
<Serializable()>
Public Class UserAttribute
#Region "Member Declarations"
    Private _id As Integer
    Private _name As String
    Private _label As String
    Private _value As String
    Private _possibleValues As UserAttributePredefinedValueList
    ''' <summary>
    ''' These initialisers give every attribute the "string" type and mark it locked and visible
    ''' under both constructors.
    ''' </summary>
    Private _dataType As String = "string"
    Private _locked As Boolean = True
    Private _visible As Boolean = True
#End Region

    ''' <summary>
    ''' Starts with an empty list of predefined values rather than Nothing.
    ''' </summary>
    Public Sub New()
        _id = 0
        _name = String.Empty
        _label = String.Empty
        _value = String.Empty
        _possibleValues = New UserAttributePredefinedValueList
    End Sub

    ''' <summary>
    ''' Starts with an empty list of predefined values rather than Nothing; type, locked and visible
    ''' keep their initialisers.
    ''' </summary>
    Public Sub New(ByVal id As Integer, ByVal name As String, ByVal label As String, ByVal value As String)
        _id = id
        _name = name
        _label = label
        _value = value
        _possibleValues = New UserAttributePredefinedValueList
    End Sub

#Region "Properties"

    Public Property ID As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property

    Public Property Name As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Label As String
        Get
            Return _label
        End Get
        Set(ByVal value As String)
            _label = value
        End Set
    End Property

    Public Property Value As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike User.Attributes, this setter accepts Nothing as it is.
    ''' </summary>
    Public Property PossibleValues As UserAttributePredefinedValueList
        Get
            Return _possibleValues
        End Get
        Set(ByVal value As UserAttributePredefinedValueList)
            _possibleValues = value
        End Set
    End Property

    Public Property DataType As String
        Get
            Return _dataType
        End Get
        Set(ByVal value As String)
            _dataType = value
        End Set
    End Property

    Public Property Locked As Boolean
        Get
            Return _locked
        End Get
        Set(ByVal value As Boolean)
            _locked = value
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
        End Set
    End Property

#End Region
End Class

<Serializable()>
Public Class UserAttributeList
    Inherits List(Of UserAttribute)

    ''' <summary>
    ''' Returns the value of the first attribute whose Name equals attName. Later duplicates are
    ''' ignored.
    ''' </summary>
    Public Function GetAttributeValue(ByVal attName As String) As String
        Dim pResult As String = String.Empty

        For Each itm As UserAttribute In Me
            If itm.Name = attName Then
                pResult = itm.Value
                Exit For
            End If
        Next

        ' An empty string is returned both when no attribute matches and when the match has an
        ' empty value, so callers cannot tell these apart.
        Return pResult
    End Function
End Class

''' <summary>
''' Unknown is 0, the default for the Gender field of every User.
''' </summary>
Public Enum Gender As Integer
    unknown = 0
    male = 1
    female = 2
End Enum

''' <summary>
''' The type of User.SubstitutionLimitAction; None is 0, the value that field holds until it is set.
''' </summary>
Public Enum SubstitutionLimitActionType As Integer
    None = 0
    Warning = 1
    Fail = 2
End Enum

''' <summary>
''' The type of User.UserType; IDExists and IDWithOrgUnitExists compare it together with the ID, and
''' Normal is the default for both.
''' </summary>
Public Enum UnitUserType As Integer
    Normal = 0
    Control = 1
    UAlias = 2
End Enum

''' <summary>
''' A value type pairing a stored value with its translated text under a numeric ID.
''' </summary>
<Serializable()>
Public Structure UserAttributePredefinedValue
    Public ID As Integer
    Public Value As String
    Public TranslatedValue As String
End Structure
