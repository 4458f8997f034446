''' <summary>
''' Holds one plugin's metadata, fills Version from text, and turns the name, version and active
''' flag into string key/value pairs.
''' </summary>
Public Class PluginManagementItem
    Public Property Type As Type
    Public Property AssemblyGuid As String
    Public Property PluginDirPath As String
    Public Property DisplayName As String
    Public Property IsActive As Boolean
    Public Property Version As Version
    Public Property PluginDbId As Integer

    ''' <summary>
    ''' Returns False for text such as "1.x"; in that case Version is left as Nothing.
    ''' </summary>
    Public Function SetVersionFromString(versionText As String) As Boolean
        Return System.Version.TryParse(versionText, Me.Version)
    End Function

    ''' <summary>
    ''' DisplayName and Version must already be set, because calling ToString on Nothing throws.
    ''' </summary>
    Public Function GetLocalConfigKeysValues() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"Name", DisplayName.ToString()},
            {NameOf(Version), Version.ToString()},
            {"Active", IsActive.ToString()}
        }
    End Function

End Class
