' Wraps a shared absence manager to read and register plugin records and to store per-user plugin
' settings for the logged-in user. Plugin lookups all go through GetPlugins, and the other query
' methods filter or reduce its list. Config reads and writes take the user ID from the current
' login, so a user must be logged in first.
Imports EvroLor.AbsenceManagement

Public Class PluginModel
    ''' <summary>
    ''' Shared, so each new instance or any Manager assignment swaps the manager for every instance.
    ''' </summary>
    Private Shared _manager As AbsenceManager

    Public Sub New()
        _manager = AbsenceManager.Instance
    End Sub

    ' Get a list of registered Plugins
    Public Function GetPlugins(Optional ByVal pluginGUID As String = Nothing, Optional ByVal version As String = Nothing) As List(Of PluginData)
        Return _manager.GetPlugins(pluginGUID, version)
    End Function

    Public Function GetLatestPlugins() As List(Of PluginData)
        ' Passing Nothing for both filters requests every registered plugin and version.
        Dim ls As List(Of PluginData) = GetPlugins(Nothing, Nothing)
        Dim pluginDict As New Dictionary(Of String, PluginData)
        For Each plugin As PluginData In ls
            ' The first entry seen for each GUID wins, so the result follows the order GetPlugins
            ' returns.
            If pluginDict.ContainsKey(plugin.PluginGUID) = False Then
                pluginDict.Add(plugin.PluginGUID, plugin)
            End If
        Next
        Return New List(Of PluginData)(pluginDict.Values)
    End Function

    Public Function GetPlugin(ByVal pluginGUID As String, ByVal version As String) As PluginData
        Dim ls As List(Of PluginData) = GetPlugins(pluginGUID, version)
        If ls.Count = 0 Then
            Return Nothing
        ElseIf ls.Count > 1 Then
            Return Nothing
        Else
            Return ls(0)
        End If
    End Function

    Public Function PluginExists(ByVal pluginGUID As String, Optional ByVal version As String = Nothing) As Boolean
        If GetPlugins(pluginGUID, version).Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function SetPlugin(ByVal plugin As PluginData) As Integer
        Return _manager.SetPlugin(plugin)
    End Function

    Public Function GetPluginUserConfig(ByVal pluginGUID As String) As Dictionary(Of String, String)
        Dim res As Dictionary(Of String, Dictionary(Of String, String)) = _manager.GetPluginUserConfig(DirectCast(Program.UM4.LoggedUser, EvroLor.UserManagement.User).ID, pluginGUID)
        ' If the user has nothing stored for this GUID, an empty dictionary is returned instead of
        ' Nothing.
        If res.ContainsKey(pluginGUID) = True Then
            Return res.Item(pluginGUID)
        Else
            Return New Dictionary(Of String, String)
        End If
    End Function

    Public Function SetPluginUserConfig(ByVal pluginGUID As String, ByVal keysValues As Dictionary(Of String, String)) As Boolean
        ' Nothing or an empty set returns False without calling the manager.
        If IsNothing(keysValues) OrElse keysValues.Count = 0 Then Return False
        Return _manager.SetPluginUserConfig(DirectCast(Program.UM4.LoggedUser, EvroLor.UserManagement.User).ID, pluginGUID, keysValues)
    End Function

    Public Function LogError(ByVal pluginGUID As String, ByVal errMsg As String) As Boolean
        If String.IsNullOrEmpty(errMsg) Then
            Return False
        Else
            Dim keysValues As New Dictionary(Of String, String)
            ' The error goes into the user's plugin config under a reserved key, so
            ' GetPluginUserConfig returns it alongside normal settings.
            keysValues.Add("_PluginError", errMsg)
            Return _manager.SetPluginUserConfig(DirectCast(Program.UM4.LoggedUser, EvroLor.UserManagement.User).ID, pluginGUID, keysValues)
        End If
    End Function

    Public Property Manager As AbsenceManager
        Get
            Return _manager
        End Get
        Set(ByVal value As AbsenceManager)
            _manager = value
        End Set
    End Property
End Class
