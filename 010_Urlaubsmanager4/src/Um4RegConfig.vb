' Reads and writes string settings under a fixed application key below
' HKEY_LOCAL_MACHINE\SOFTWARE. CheckAndCreateKey builds that key chain one level at a time. The
' other members reopen the path from the machine hive on each call and expect it to exist. The
' read helpers turn errors into defaults such as an empty string, Nothing or an empty list. The
' write and create helpers rethrow, so only they report failures to the caller.
Imports Microsoft.Win32
Imports System.Collections.Generic

Public Class Um4RegConfig
    ''' <summary>
    ''' This path is relative to HKEY_LOCAL_MACHINE, and the members either pass it whole to
    ''' OpenSubKey or walk its levels one by one.
    ''' </summary>
    Private Const _registryBasePath As String = "SOFTWARE\EvroLor\UrlaubsManager4"
    Public Shared ReadOnly Property RegistryBasePath As String
        Get
            Return _registryBasePath
        End Get
    End Property

    'make sure, that the UrlaubsManager4 registry key exists (if admin... - RECOMMENDED)
    Public Shared Function CheckAndCreateKey() As Boolean
        ' Returns False if even opening the current user's SOFTWARE key throws. The handle itself
        ' is not kept.
        Try
            Registry.CurrentUser.OpenSubKey("SOFTWARE")
        Catch napi As Exception
            Return False
        End Try

        Try
            ' Creating the first level needs SOFTWARE opened writable, which for the machine hive
            ' normally requires administrator rights. CreateSubKey also opens a key that already
            ' exists, so repeated runs succeed.
            Using softwareKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True), evroKey As RegistryKey = softwareKey.CreateSubKey("EvroLor")
            End Using
        Catch napi As Exception
            Return False
        End Try

        Try
            ' Here only the parent level must be writable, since the new key is created beneath
            ' it.
            Using softwareKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE"), evroKey As RegistryKey = softwareKey.OpenSubKey("EvroLor", True), um4Key As RegistryKey = evroKey.CreateSubKey("UrlaubsManager4")
            End Using
        Catch napi As Exception
            Return False
        End Try

        Return True
    End Function

    Public Shared Function ReadKey(ByVal par As String) As String
        Dim rkUM4 As RegistryKey = Nothing
        Try
            Using softwareKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE"), evroKey As RegistryKey = softwareKey.OpenSubKey("EvroLor")
                rkUM4 = evroKey.OpenSubKey("UrlaubsManager4")
            End Using
            ' Each listed value name has its own default for a missing value, e.g. UM4_LoginMode
            ' gives NONE and UM4_AutoUpdate gives False. A missing application key leaves rkUM4 as
            ' Nothing, so GetValue throws and the catch returns an empty string.
            Select Case par
                Case "UM4_LoginMode"
                    Return rkUM4.GetValue(par, "NONE")
                Case "UM4_LoginPassword"
                    Return rkUM4.GetValue(par, String.Empty)
                Case "UM4_LoginID"
                    Return rkUM4.GetValue(par, String.Empty)
                Case "UM4_AutoUpdate"
                    Return rkUM4.GetValue(par, "False")
                Case Else
                    Return rkUM4.GetValue(par, "")
            End Select
        Catch napi As Exception
            Return ""
        Finally
            ' rkUM4 is opened inside the Using block but outlives it, so it is closed here on
            ' every path.
            If rkUM4 IsNot Nothing Then rkUM4.Close()
        End Try
    End Function

    Public Shared Sub WriteKey(ByVal par As String, ByVal val As String)
        Try
            ' Only the last level is opened writable, and the value is stored as a string. A
            ' missing level makes the chain throw, and that error reaches the caller.
            Using softwareKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE"), evroKey As RegistryKey = softwareKey.OpenSubKey("EvroLor"), rkUM4 As RegistryKey = evroKey.OpenSubKey("UrlaubsManager4", True)
                rkUM4.SetValue(par, val)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared Function TryCreateSubKey(ByVal subKeyOrPath As String) As Boolean
        Dim parentKey As String = RegistryBasePath
        Dim newSubKey As String = subKeyOrPath

        Try
            ' A path is split at its last backslash. For example, A\B\C opens the base path plus
            ' A\B writable and creates C, while a name without a backslash is created directly
            ' under the base key.
            If subKeyOrPath.Contains("\") Then
                parentKey = parentKey + "\" + subKeyOrPath.Substring(0, subKeyOrPath.LastIndexOf("\"))
                newSubKey = subKeyOrPath.Substring(subKeyOrPath.LastIndexOf("\") + 1)
            End If

            Using parentHandle As RegistryKey = Registry.LocalMachine.OpenSubKey(parentKey, True), createdHandle As RegistryKey = parentHandle.CreateSubKey(newSubKey)
                ' Returns True whether the key was new or already there, since CreateSubKey opens
                ' an existing key.
                Return Not IsNothing(createdHandle)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function SubKeyExists(ByVal subKey As String) As Boolean
        Try
            ' Any error, such as a missing base key, counts as the subkey not existing.
            Using baseHandle As RegistryKey = Registry.LocalMachine.OpenSubKey(RegistryBasePath), subKeyHandle As RegistryKey = baseHandle.OpenSubKey(subKey)
                If subKeyHandle Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function ReadSubKey(ByVal subKey As String, ByVal par As String) As String
        Try
            Using baseHandle As RegistryKey = Registry.LocalMachine.OpenSubKey(RegistryBasePath), subKeyHandle As RegistryKey = baseHandle.OpenSubKey(subKey)
                ' Nothing means that the value, the subkey or the base key is missing.
                Return subKeyHandle.GetValue(par, Nothing)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    Public Shared Function WriteSubKey(ByVal subKey As String, ByVal par As String, val As String) As Boolean
        Try
            ' Unlike ReadSubKey, failures propagate, and True is returned only after SetValue has
            ' succeeded.
            Using baseHandle As RegistryKey = Registry.LocalMachine.OpenSubKey(RegistryBasePath), subKeyHandle As RegistryKey = baseHandle.OpenSubKey(subKey, True)
                subKeyHandle.SetValue(par, val)
            End Using
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' key is relative to the base path. With recurseSubTree, deeper names follow their parent as
    ''' bare names, not full paths: for A with child B and grandchild C, the list is B, C.
    ''' </summary>
    Public Shared Function GetSubKeys(ByVal key As String, Optional ByVal recurseSubTree As Boolean = False) As List(Of String)
        Dim finalList As New List(Of String)

        Try
            Dim subKeys As String()
            Using baseHandle As RegistryKey = Registry.LocalMachine.OpenSubKey(RegistryBasePath), keyHandle As RegistryKey = baseHandle.OpenSubKey(key)
                subKeys = keyHandle.GetSubKeyNames
            End Using
            For Each subKey As String In subKeys
                finalList.Add(subKey)
                If recurseSubTree Then
                    finalList.AddRange(GetSubKeys(key & "\" & subKey, recurseSubTree))
                End If
            Next

        Catch ex As Exception
            ' A failure at this level discards the names gathered so far and returns an empty
            ' list. A failing nested call drops only its own branch, because it returns an empty
            ' list itself.
            Return New List(Of String)
        End Try

        Return finalList
    End Function
End Class
