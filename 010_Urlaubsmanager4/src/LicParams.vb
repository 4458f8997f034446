Option Explicit On
Option Strict On
Option Infer On
Imports System.IO

''' <summary>
''' Holds the organisation name and the list of licensed modules, built either with trial defaults
''' or by parsing a license text.
''' </summary>
Public Class LicDetails
    ''' <summary>
    ''' Stays at this value unless the parsed text has an OrgName tag in a main section.
    ''' </summary>
    Private _orgName As String = "DEMO"
    Private _licList As New LicModuleList
    ''' <summary>
    ''' Builds the trial configuration: the base module first, then one add-on entry per optional
    ''' product.
    ''' </summary>
    Public Sub New()
        _licList.Add(New LicModule)

        Dim licMod As New LicModule

        ' A freshly constructed LicModule always carries the default license type, so the add-on
        ' block runs for every call of this constructor.
        If licMod.LicenseType = "Demolizenz" Then

            ' Because this stays 0, each add-on takes the Else branch and keeps the 30-day limit
            ' set by the LicModule constructor rather than unlimited validity.
            Dim ENABLE_MODULES As Integer = 0
            
            licMod = New LicModule
            licMod.Product = My.Resources.MOD_PersonalStrength
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If

            _licList.Add(licMod)

            licMod = New LicModule
            licMod.Product = My.Resources.MOD_WebAccess
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If
            
            _licList.Add(licMod)

            licMod = New LicModule
            licMod.Product = My.Resources.MOD_Reminder
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If

            _licList.Add(licMod)

            licMod = New LicModule
            licMod.Product = My.Resources.MOD_Qualifications
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If

            _licList.Add(licMod)

            licMod = New LicModule
            licMod.Product = My.Resources.MOD_TimeRegistration
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If

            _licList.Add(licMod)

            licMod = New LicModule
            licMod.Product = My.Resources.MOD_TimeProjects
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If

            _licList.Add(licMod)

            licMod = New LicModule
            licMod.Product = My.Resources.MOD_TimeTypes
            licMod.LicenseType = My.Resources.MOD_AddOn
            If ENABLE_MODULES <> 0 Then
                licMod.UM4ValidityAlways = True
            Else
                licMod.UM4ValidityLimit = licMod.UM4ValidityLimit
            End If

            _licList.Add(licMod)
        End If
    End Sub
    ''' <summary>
    ''' Parses a line-based license text in which header lines such as "=Personnel=" start a section
    ''' and "#Tag#" lines are each followed by their value on the next line.
    ''' </summary>
    Public Sub New(ByVal licStr As String)
        ' With no text there is only the default base module and no add-ons, unlike the
        ' parameterless constructor.
        If licStr Is Nothing OrElse licStr = String.Empty Then
            _licList.Add(New LicModule)
            Exit Sub
        End If

        Dim sReader As New StringReader(licStr)
        Dim lineList As New List(Of String)


        Dim test As String = sReader.ReadLine

        ' Reading stops at the first empty line, so any sections after a blank line are ignored.
        While test IsNot Nothing AndAlso test <> String.Empty
            lineList.Add(test)
            test = sReader.ReadLine
        End While

        Dim mCount As Integer = 0
        ' Every line is tested as a possible header, including tag and value lines, so a value
        ' that happened to equal a header text would also start a section.
        For mCount = 0 To lineList.Count - 1
            Select Case lineList(mCount)
                ' Main section: each tag below is optional but is only recognised in this fixed
                ' order; a tag out of order is skipped here and its value keeps the default.
                Case "=UrlaubsManager4="
                    Dim licMod As New LicModule
                    ' iCount walks forward from the line after the header; if the text ends right
                    ' after a header or tag, indexing past the list throws
                    ' ArgumentOutOfRangeException.
                    Dim iCount As Integer = mCount + 1
                    ' The header line itself becomes the Product, which equals LicModule's default
                    ' Product value.
                    licMod.Product = lineList(mCount)

                    If lineList(iCount) = "#OrgName#" Then
                        iCount += 1
                        ' Sets the shared OrgName, so if several main sections appear the last one
                        ' wins.
                        OrgName = lineList(iCount)
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#LicenseType#" Then
                        iCount = iCount + 1
                        licMod.LicenseType = lineList(iCount)
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#Standalone#" Then
                        iCount = iCount + 1
                        ' Boolean.Parse accepts only "True" or "False" (case-insensitive,
                        ' surrounding whitespace allowed) and throws FormatException otherwise.
                        licMod.Standalone = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#ActiveUsers#" Then
                        iCount = iCount + 1
                        licMod.ActiveUsers = Int32.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#UM4ValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#UM4ValidityLimit#" Then
                        iCount = iCount + 1
                        ' Parsed with the current culture, whereas the LicModule constructor
                        ' parses its stored start date with en-US.
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    _licList.Add(licMod)

                ' Add-on sections share one shape: the line after the header is a Boolean flag,
                ' then optional validity tags, for example "=Personnel=", "True",
                ' "#PersonnelValidityAlways#", "True" adds a module with unlimited validity.
                Case "=Personnel="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_PersonalStrength
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    ' The flag decides whether the add-on is licensed at all; a module is created
                    ' before this check, so its constructor runs even when the flag is False.
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    ' Exit Select leaves only this Case, so the outer loop continues scanning with
                    ' the next line and this module is never added.
                    If pBool = False Then Exit Select

                    If lineList(iCount) = "#PersonnelValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#PersonnelValidityLimit#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    ' Without a limit tag the module keeps the limit from the LicModule
                    ' constructor, 30 days after the stored first-start date.
                    _licList.Add(licMod)

                Case "=WebModule="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_WebAccess
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    If pBool = False Then Exit Select

                    If lineList(iCount) = "#WebModuleValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#WebModuleValidityLimit#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    _licList.Add(licMod)

                Case "=Reminder="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_Reminder
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    If pBool = False Then Exit Select

                    If lineList(iCount) = "#ReminderValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#ReminderValidityLimit#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    _licList.Add(licMod)

                Case "=Qualifications="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_Qualifications
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    If pBool = False Then Exit Select

                    If lineList(iCount) = "#QualificationsValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#QualificationsValidityLimit#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    _licList.Add(licMod)

                Case "=Zeiterf="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_TimeRegistration
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    If pBool = False Then Exit Select

                    If lineList(iCount) = "#ZeiterfValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#ZeiterfValidityLimit#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    _licList.Add(licMod)

                Case "=ZeitProjects="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_TimeProjects
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    If pBool = False Then Exit Select

                    If lineList(iCount) = "#ZeitProjectsValidityAlways#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    If lineList(iCount) = "#ZeitProjectsValidityLimit#" Then
                        iCount = iCount + 1
                        licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                        iCount = iCount + 1
                    End If

                    _licList.Add(licMod)

                Case "=ZeitTypes="
                    Dim licMod As New LicModule
                    licMod.Product = My.Resources.MOD_TimeTypes
                    licMod.LicenseType = My.Resources.MOD_AddOn

                    Dim iCount As Integer = mCount + 1
                    Dim pBool As Boolean = Boolean.Parse(lineList(iCount))
                    iCount = iCount + 1

                    ' Same outcome as Exit Select in the other sections: the module is only added
                    ' when the flag is True.
                    If pBool = True Then

                        If lineList(iCount) = "#ZeitTypesValidityAlways#" Then
                            iCount = iCount + 1
                            licMod.UM4ValidityAlways = Boolean.Parse(lineList(iCount))
                            iCount = iCount + 1
                        End If

                        If lineList(iCount) = "#ZeitTypesValidityLimit#" Then
                            iCount = iCount + 1
                            licMod.UM4ValidityLimit = DateTime.Parse(lineList(iCount))
                            iCount = iCount + 1
                        End If

                        _licList.Add(licMod)
                    End If
            End Select
        Next


    End Sub

    Public Property OrgName() As String
        Get
            Return _orgName
        End Get
        Set(ByVal value As String)
            _orgName = value
        End Set
    End Property
    Public Property LicList() As LicModuleList
        Get
            Return _licList
        End Get
        Set(ByVal value As LicModuleList)
            _licList = value
        End Set
    End Property
End Class

''' <summary>
''' One licensed product with its edition, user count and validity; new instances default to the
''' base product as a trial.
''' </summary>
Public Class LicModule
    Private _product As String = "=UrlaubsManager4="
    Private _licenseType As String = "Demolizenz"
    Private _standalone As Boolean = False
    Private _activeUsers As Integer = 1000
    Private _UM4ValidityAlways As Boolean = False
    ''' <summary>
    ''' Used to decrypt and encrypt the stored first-start parameter in the constructor.
    ''' </summary>
    Private _crypt As New EvroLor.Common.Cryptor
    Private _UM4ValidityLimit As DateTime = #7/31/2015#

    ''' <summary>
    ''' Sets the default validity limit to 30 days after the first start, recording that start on
    ''' first use; every instance created anywhere, including each parsed section, reads or writes
    ''' this global parameter.
    ''' </summary>
    Public Sub New()
        Dim curDate As DateTime = DateTime.Now
        'Date of first start

        Dim uniqueString As String =
            Program.UM4.GetGlobalParameter("UM4_INIT_PARAM")
        ' The stored value is kept encrypted, so it must be decrypted before the emptiness check
        ' and date parsing.
        uniqueString = _crypt.Decrypt(uniqueString)

        ' An empty value is treated as the first start: today's date is stored and the trial
        ' begins now.
        If uniqueString = String.Empty Then
            ' The date is written in a fixed en-US "M/d/yyyy" format between '#' signs so that the
            ' later en-US parse does not depend on the machine's culture.
            Dim toSet As String = "#" & curDate.ToString("M/d/yyyy", New System.Globalization.CultureInfo("en-US")) & "#"
            toSet = _crypt.Encrypt(toSet)

            Program.UM4.SetGlobalParameter("UM4_INIT_PARAM", toSet)

            ' On this first run the limit keeps the current time of day, while later runs start
            ' from the stored date only, so their limit falls at midnight 30 days after the start
            ' day.
            _UM4ValidityLimit = DateTime.Now.AddDays(30)
        Else
            ' Parsed with en-US to match the format written on first start; a value that does not
            ' parse throws FormatException from the constructor.
            Dim startDate As DateTime = DateTime.Parse(uniqueString, New System.Globalization.CultureInfo("en-US"))

            _UM4ValidityLimit = startDate.AddDays(30)
        End If

    End Sub

    Public Property Product() As String
        Get
            Return _product
        End Get
        Set(ByVal value As String)
            _product = value
        End Set
    End Property
    Public Property LicenseType() As String
        Get
            Return _licenseType
        End Get
        Set(ByVal value As String)
            _licenseType = value
        End Set
    End Property
    Public Property Standalone() As Boolean
        Get
            Return _standalone
        End Get
        Set(ByVal value As Boolean)
            _standalone = value
        End Set
    End Property
    Public Property ActiveUsers() As Integer
        Get
            Return _activeUsers
        End Get
        Set(ByVal value As Integer)
            _activeUsers = value
        End Set
    End Property
    ''' <summary>
    ''' Derived from the active user count by edition: Economy Edition allows 100 per active user,
    ''' the other listed editions 10, and any other type 0; for example 5 active users on Economy
    ''' give 500, and the defaults (1000 on Demolizenz) give 10000.
    ''' </summary>
    Public ReadOnly Property PassiveUsers() As Integer
        Get
            If _licenseType = "Demolizenz" Then
                Return _activeUsers * 10
            ElseIf _licenseType = "Economy Edition" Then
                Return _activeUsers * 100
            ElseIf _licenseType = "Basic Network Edition" Then
                Return _activeUsers * 10
            ElseIf _licenseType = "Business Network Edition" Then
                Return _activeUsers * 10
            ElseIf _licenseType = "Professional Network Edition" Then
                Return _activeUsers * 10
            Else
                Return 0
            End If
        End Get
    End Property
    Public Property UM4ValidityAlways() As Boolean
        Get
            Return _UM4ValidityAlways
        End Get
        Set(ByVal value As Boolean)
            _UM4ValidityAlways = value
        End Set
    End Property
    Public Property UM4ValidityLimit() As DateTime
        Get
            Return _UM4ValidityLimit
        End Get
        Set(ByVal value As DateTime)
            _UM4ValidityLimit = value
        End Set
    End Property
End Class

Public Class LicModuleList
    Inherits List(Of LicModule)

    ''' <summary>
    ''' Linear search for the first module whose Product equals the argument; returns Nothing when
    ''' none matches, so callers must check before use.
    ''' </summary>
    Public Function GetLicense(ByVal product As String) As LicModule
        Dim lMod As LicModule = Nothing

        For Each mod0 As LicModule In Me

            ' With duplicate products the earliest added entry is returned, which in the parsed
            ' list is the one from the earliest section in the text.
            If mod0.Product = product Then
                lMod = mod0
                Exit For
            End If

        Next

        Return lMod
    End Function
End Class
