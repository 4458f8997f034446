Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports EvroLor.AbsenceManagement
Imports PluginInterface
Imports ICSharpCode.SharpZipLib.Zip
Imports log4net

''' <summary>
''' Finds plugin assemblies in the Plugins folder under the application startup path and creates an
''' instance of every concrete class that implements IPlugin. Each instance is initialized with a
''' configuration built from the database user config and the application paths, and the active ones
''' are registered by assembly GUID and by plugin type. Per-plugin state is kept in two places:
''' registry subkeys named Plugins\&lt;guid&gt; (Active flag and Error key) and the database through
''' the shared PluginModel (plugin rows, user config, error log). Initialize must run before the
''' lookup methods, and Release writes each configurable plugin's config back to the database before
''' releasing it. A separate path downloads zip packages that the database marks as auto-install and
''' that have no registry subkey yet, and extracts them where the next directory scan finds them.
''' </summary>
Public Class PluginManager
#Region " Fields "

    ''' <summary>
    ''' The logger is named after the declaring type, so all messages from this class share one log
    ''' category.
    ''' </summary>
    Private Shared ReadOnly Log As ILog = LogManager.GetLogger(Reflection.MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' Shared fields are assigned in declaration order, so this constructor runs before _db and the
    ''' path fields are set. It may only touch _validInterface, which has no initializer and
    ''' therefore keeps the value written here.
    ''' </summary>
    Private Shared _pluginManager As PluginManager = New PluginManager()
    Private Shared _db As PluginModel = New PluginModel()

    ''' <summary>
    ''' Built by concatenation rather than Path.Combine: the constant starts and ends with "/", so
    ''' file names such as "pluginUpdates.txt" can be appended directly.
    ''' </summary>
    Private Shared _pluginPath As String = Application.StartupPath & _pluginSubdir
    Private Shared _reportPath As String = Path.Combine(Application.StartupPath, "Reports")
    Private Shared _templatePath As String = Path.Combine(Application.StartupPath, "Templates")

    ''' <summary>
    ''' Filled by PluginUpdateCheck from the database and read only there.
    ''' </summary>
    Private _dbLatestPlugins As List(Of PluginData) = New List(Of PluginData)()

    Private Const _pluginSubdir As String = "/Plugins/"
    Private Const _registryPluginBaseKey As String = "Plugins"
    ''' <summary>
    ''' Holds only plugins that were created, initialized and found active, keyed by their assembly
    ''' GUID. It stays Nothing until Initialize runs.
    ''' </summary>
    Private Shared _guidsPlugins As Dictionary(Of String, IPlugin)
    ''' <summary>
    ''' Initialize gives every PluginType value its own list up front, so indexing by a plugin's
    ''' type never misses.
    ''' </summary>
    Private Shared _typesPluginList As Dictionary(Of PluginType, List(Of IPlugin))
    ''' <summary>
    ''' Every discovered plugin type, active or not, in directory scan order.
    ''' </summary>
    Private Shared _pluginItemList As List(Of PluginManagementItem)

    Private Shared _validInterface As Boolean

    Private Sub New()
        _validInterface = ValidateInterface()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns the number of active plugins. The dictionaries are replaced on each call, so a
    ''' second call starts from empty maps instead of adding duplicates.
    ''' </summary>
    Public Function Initialize() As Integer
        _guidsPlugins = New Dictionary(Of String, IPlugin)()
        _typesPluginList = New Dictionary(Of PluginType, List(Of IPlugin))()

        ' The Plugins base key must exist before any per-plugin subkey is checked or created
        ' below.
        InitializeRegistry(_registryPluginBaseKey)

        _pluginItemList = ReadPluginDirectory(_pluginPath)

        Log.Debug("Initialise plugin dictionaries ...")
        For Each pType As PluginType In [Enum].GetValues(GetType(PluginType))
            Log.Debug(pType.ToString() & " ...")
            _typesPluginList.Add(pType, New List(Of IPlugin)())
            Log.Debug(pType.ToString() & " .")
        Next

        Dim regdata As PluginData

        Dim valActive As String = String.Empty
        ' Each item passes through three stages: create, initialize, then registry/database. Each
        ' stage has its own Try, so a failing item is skipped with a logged error while the
        ' remaining items still load.
        For Each pItem In _pluginItemList
            Dim plugin As IPlugin = Nothing
            Try
                Log.Debug(pItem.DisplayName & " - " & pItem.Type.ToString() & " wird instanziert ...")
                ' Needs a public parameterless constructor. Any failure here is recorded under the
                ' "PLUGIN_Err_Outdated" resource key.
                plugin = CType(Activator.CreateInstance(pItem.Type), IPlugin)
                Log.Debug(pItem.DisplayName & " - " & pItem.Type.ToString() & " wurde instanziert ...")
            Catch ex As System.Exception
                Log.Debug("Error 1 " & ex.Message)
                LogError(pItem.AssemblyGuid, "PLUGIN_Err_Outdated")
                Continue For
            End Try
            ' Try catch needed in a way, so one defective plugin doesn't lead to an unloader program
            Try
                Log.Debug(pItem.DisplayName & " wird initialisiert ...")
                InitializePlugin(pItem, plugin)
                Log.Debug(pItem.DisplayName & " wurde initialisiert ...")
            Catch ex As System.Exception
                Log.Debug("Error 2 " & ex.Message)
                LogError(pItem.AssemblyGuid, "PLUGIN_Err_Initialize", String.Empty)
                Continue For
            End Try
            Try
                'This code should be executed after the initialisation - wrong sequence may cause install errors

                Log.Debug(plugin.DisplayName & " registry check ...")

                ' The discovery step only knows the Type, so the name and version come from the
                ' live instance. InstallPlugin and the database lookup both depend on Version.
                pItem.DisplayName = plugin.DisplayName
                pItem.Version = plugin.Version

                ' A missing registry key means the plugin is seen for the first time: it is marked
                ' active and installed.
                If Not PluginRegistryKeyExists(pItem.AssemblyGuid) Then
                    Log.Debug("Reg Key of " & pItem.DisplayName & " not exists ... will install ...")
                    pItem.IsActive = True
                    regdata = InstallPlugin(pItem, plugin)
                Else
                    Log.Debug("Reg Key of " & pItem.DisplayName & " exists")

                    valActive = ReadPluginRegistryValue(pItem.AssemblyGuid, "Active")

                    ' TryParse writes straight into IsActive. "True" gives active, while an empty
                    ' or unparseable value such as "yes" leaves the plugin inactive.
                    If (Not String.IsNullOrEmpty(valActive) AndAlso Boolean.TryParse(valActive, pItem.IsActive)) Then
                    Else
                        pItem.IsActive = False
                    End If

                    Log.Debug("Get " & pItem.DisplayName & " ...")

                    ' The lookup is by GUID and version string, so a newer version of a known
                    ' plugin without a database row of its own is installed again below.
                    regdata = _db.GetPlugin(pItem.AssemblyGuid, pItem.Version.ToString())

                    'Code added so that it does not crash on broken plugin directory
                    If regdata Is Nothing Then
                        'Reg-Key ist noch vorhanden, aber DB-Eintrag weg
                        Log.Debug("not found " & pItem.DisplayName & " ... will install ...")
                        regdata = InstallPlugin(pItem, plugin)

                        Log.Debug(pItem.DisplayName & " installed.")
                    End If
                End If

                ' InstallPlugin returns Nothing when it cannot create the registry key. Reading
                ' PluginID then throws, which lands in the Catch below: the plugin is deactivated
                ' and an install error is logged.
                pItem.PluginDbId = regdata.PluginID

                If pItem.IsActive Then
                    ' Dictionary.Add throws for a GUID that is already present, for example a
                    ' second plugin class from the same assembly. That class then goes to the
                    ' Catch, which writes Active=False for the shared GUID.
                    _guidsPlugins.Add(pItem.AssemblyGuid, plugin)
                    _typesPluginList(plugin.PluginType).Add(plugin)
                End If

            Catch ex As Exception
                Log.Debug("Some error " & ex.Message)

                ' This writes Active=False only when the plugin's registry key already exists, and
                ' the plugin stays out of both lookup maps.
                Deactivate(pItem.AssemblyGuid)

                Dim pn As String = String.Empty
                If Not IsNothing(plugin) AndAlso Not IsNothing(plugin.DisplayName) Then pn = plugin.DisplayName

                LogError(pItem.AssemblyGuid, "PLUGIN_Err_Install", pn)

            End Try
        Next

        Return _guidsPlugins.Count
    End Function

    ''' <summary>
    ''' Requires Initialize to have run. The loop itself is outside the Try, so a Nothing dictionary
    ''' throws to the caller, while a failure for one plugin is only logged and the rest are still
    ''' released.
    ''' </summary>
    Public Sub Release()
        Log.Debug("Release " & _guidsPlugins.Values.Count & " Plugins")

        For Each item In _guidsPlugins
            Try
                Log.Debug("Release " & item.Key & " - " & item.Value.ToString())

                Dim plugin As IPlugin = item.Value

                If plugin.SupportsConfiguration Then
                    Log.Debug("Plugin supports configuration")
                    ' The config is read and stored before plugin.Release, while the plugin still
                    ' holds its state.
                    Dim configuration As PluginConfiguration = plugin.GetConfiguration(False)
                    _db.SetPluginUserConfig(item.Key, configuration.ConfigData)
                    Log.Debug("Plugin configured")
                End If

                Log.Debug("Plugin release")

                plugin.Release()

                Log.Debug("Plugin released")

            Catch ex As Exception
                Log.Error(ex.Message)

            End Try
        Next
    End Sub

#Region "Zugriff Updates Server"

    ''' <summary>
    ''' Downloads every plugin that the database marks AutoInstall and whose GUID has no registry
    ''' subkey yet. Errors are swallowed. The packages are only extracted into the plugin folder and
    ''' are not loaded until the next directory scan.
    ''' </summary>
    Public Sub PluginUpdateCheck()
        Try
            _dbLatestPlugins = _db.GetLatestPlugins()

            Dim rPluginGuids As List(Of String) = GetRegistryPluginGUIDs()

            For Each plugin As PluginData In _dbLatestPlugins
                ' List.Contains uses ordinal, case-sensitive string equality, so the GUID text
                ' must match the subkey name exactly.
                If (plugin.AutoInstall AndAlso Not rPluginGuids.Contains(plugin.PluginGUID)) Then
                    DownloadPlugin(plugin.UrlPath)
                End If
            Next

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Downloads a semicolon-separated list into the plugin folder and reads the lines with at
    ''' least four fields. Field 1 is a GUID, and fields 2 and 3 are parsed with New Version, which
    ''' throws on malformed text. Returns False only when the download fails, otherwise True.
    ''' </summary>
    Private Function PluginsUpdateCheck(urlPath As String) As Boolean
        Dim sPath = _pluginPath & "pluginUpdates.txt"
        Dim loadResult = DownloadWebFile(urlPath, sPath)
        Dim lPluginGuid = String.Empty

        If loadResult = False Then
            Return False
        End If

        Dim values As String() = Nothing
        Dim installedPlugin As IPlugin = Nothing
        For Each line In File.ReadAllLines(sPath)
            values = line.Split(CChar(";"))
            If values.Count >= 4 Then
                lPluginGuid = values(1)
                If (_guidsPlugins.TryGetValue(lPluginGuid, installedPlugin)) Then
                    If Not (installedPlugin.Version > New Version(values(2))) AndAlso
                        Not (New Version(values(3)) > New Version(Application.ProductVersion)) Then

                        If (IsNothing(_pluginItemList.FirstOrDefault(Function(x) x.AssemblyGuid = lPluginGuid And Not x.IsActive))) Then
                            Continue For
                        End If

                    End If

                End If
            End If
        Next

        Return True
    End Function

    Private Sub CreateInterfaceObject()

    End Sub

    ''' <summary>
    ''' Takes the URL's last segment as the file name. For ".../Foo.zip" the file goes to the temp
    ''' folder as "Foo.zip" and is extracted into Plugins/Foo. The temp file is deleted whatever the
    ''' outcome.
    ''' </summary>
    Private Function DownloadPlugin(urlPath As String) As Boolean
        Dim unzipResult = True
        Dim fName = Path.GetFileName(urlPath)
        Dim dirName = Path.GetFileNameWithoutExtension(urlPath)
        ' GetTempPath ends with a separator, so plain concatenation gives a valid path.
        Dim sPath = Path.GetTempPath() & fName

        Try
            unzipResult = DownloadWebFile(urlPath, sPath)

            If unzipResult Then
                unzipResult = Unzip(sPath, _pluginPath, dirName)
            End If
        Catch ex As System.Exception
            unzipResult = False
        End Try

        If File.Exists(sPath) Then
            File.Delete(sPath)
        End If

        Return unzipResult
    End Function

    ''' <summary>
    ''' An existing destination file is removed first so the download replaces it. Any exception,
    ''' from the delete or the download, returns False.
    ''' </summary>
    Private Function DownloadWebFile(urlPath As String, destinationPath As String) As Boolean
        Try
            Dim MyWebClient As New WebClient()
            If File.Exists(destinationPath) Then
                File.Delete(destinationPath)
            End If
            MyWebClient.DownloadFile(urlPath, destinationPath)
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Only the top-level files of an existing target folder are deleted before extraction; its
    ''' subfolders remain.
    ''' </summary>
    Private Function Unzip(sourceFilePath As String, destDir As String, destSubDir As String) As Boolean
        Dim zipPath As String = sourceFilePath
        Dim outputPath As String = Path.Combine(destDir, destSubDir)

        If Not File.Exists(sourceFilePath) Then
            Return False
        End If

        If Not Directory.Exists(outputPath) Then
            Directory.CreateDirectory(outputPath)
        Else
            For Each existingFile In Directory.GetFiles(outputPath)
                File.Delete(existingFile)
            Next
        End If

        ' The trailing separator keeps the prefix test below from accepting sibling folders: with
        ' root "...\Foo\", an entry resolving to "...\Foo2\x.dll" does not match.
        Dim outputRoot As String = Path.GetFullPath(outputPath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar

        Using zipStream As ZipInputStream = New ZipInputStream(File.OpenRead(zipPath))
        Dim zipFile As ZipEntry
        Dim sourcebytes(2047) As Byte
        Dim size As Integer

        Do
            zipFile = zipStream.GetNextEntry()
            If zipFile Is Nothing Then
                Exit Do
            End If
            Dim entryPath As String = Path.GetFullPath(Path.Combine(outputPath, zipFile.Name))
            ' Entries that resolve outside the target folder, such as "../x.dll", are skipped
            ' without an error. The comparison ignores case.
            If Not entryPath.StartsWith(outputRoot, StringComparison.OrdinalIgnoreCase) Then
                Continue Do
            End If
            If zipFile.IsDirectory Then
                Directory.CreateDirectory(entryPath)
                Continue Do
            End If
            ' Parent folders are created here because an archive may list files without separate
            ' directory entries.
            Directory.CreateDirectory(Path.GetDirectoryName(entryPath))
            Using streamwriter = File.Create(entryPath, 2048)
            Do
                ' Copies in 2048-byte chunks until Read returns 0 at the end of the current entry.
                size = zipStream.Read(sourcebytes, 0, 2048)
                If size = 0 Then
                    Exit Do
                End If
                streamwriter.Write(sourcebytes, 0, size)
            Loop
            End Using
        Loop
        End Using

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Returns False for an empty GUID, a missing registry key or a registry error. It does not
    ''' remove the plugin from the live maps; the flag takes effect when Initialize next reads
    ''' "Active".
    ''' </summary>
    Public Function Deactivate(pluginGUID As String) As Boolean
        Try
            If (String.IsNullOrEmpty(pluginGUID) OrElse Not PluginRegistryKeyExists(pluginGUID)) Then Return False

            WritePluginRegistryValue(pluginGUID, "Active", Boolean.FalseString)
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Turns any exception from Execute into a Fail response carrying ex.ToString(). The error is
    ''' also logged when GetGUID finds the plugin's class among the active plugins.
    ''' </summary>
    Public Function ExecutePlugin(plugin As IPlugin, pluginRequest As PluginRequest) As PluginResponse
        Try
            Return plugin.Execute(pluginRequest)
        Catch ex As System.Exception
            Dim pr As PluginResponse = New PluginResponse()
            pr.Message = ex.ToString()
            pr.ResponseType = PluginResponseType.Fail

            If Not IsNothing(plugin) AndAlso Not String.IsNullOrEmpty(GetGUID(plugin)) Then
                LogError(GetGUID(plugin), "PLUGIN_Err_Execute", pr.Message)
            End If

            Return pr
        End Try
    End Function

    ''' <summary>
    ''' Ok and Info give True. Info also shows a modal message box titled with the plugin's display
    ''' name. Nothing, Fail and every other type give False.
    ''' </summary>
    Public Function VerifyPluginResponse(plugin As IPlugin, pluginResponse As PluginResponse) As Boolean
        Dim result As Boolean = False

        If IsNothing(pluginResponse) Then
            Return False
        End If

        Select Case pluginResponse.ResponseType
            Case PluginResponseType.Ok
                result = True
            Case PluginResponseType.Info
                MsgBox(pluginResponse.Message, vbOKOnly, plugin.DisplayName)
                result = True
            Case PluginResponseType.Fail
                result = False
            Case PluginResponseType.Fail
                result = False
            Case Else
                result = False
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Makes sure the plugin's registry key exists and writes the resource key under "Error". It
    ''' then formats the resource text with the parameters, falling back to the fixed text "Fehlende
    ''' Resource" when the key is missing. If the text has more placeholders than parameters,
    ''' String.Format throws and False is returned after the registry write has already happened.
    ''' </summary>
    Public Function LogError(pluginGUID As String, resourceKey As String, ParamArray parameters() As String) As Boolean
        Dim message As String = String.Empty
        Dim retVal As Boolean = True

        Try
            If Not PluginRegistryKeyExists(pluginGUID) Then
                TryCreatePluginRegistryKey(pluginGUID)
            End If

            WritePluginRegistryValue(pluginGUID, "Error", resourceKey)
            Dim value As String = My.Resources.Resources.ResourceManager.GetString(resourceKey)

            If IsNothing(value) Then
                message = "Fehlende Resource"
            Else
                message = String.Format(value, parameters)
            End If

            retVal = _db.LogError(pluginGUID, message)
            Log.Warn(pluginGUID & " " & message)
        Catch ex As System.Exception
            Return False
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Returns a new empty list before Initialize or when nothing is active, and a fresh copy of
    ''' all plugins for AllOrUnknown. For any other type it returns the internal per-type list
    ''' itself, so changes a caller makes to it affect later lookups.
    ''' </summary>
    Public Function GetPluginsByType(PluginType As PluginType) As List(Of IPlugin)
        Dim treffer As List(Of IPlugin) = New List(Of IPlugin)()

        If IsNothing(_guidsPlugins) OrElse _guidsPlugins.Count = 0 Then
            Return treffer
        End If

        If PluginType = PluginType.AllOrUnknown Then
            Return Plugins
        End If

        _typesPluginList.TryGetValue(PluginType, treffer)

        Return treffer
    End Function

    ''' <summary>
    '''	Mit einer erneuten Instanzierung eines Interface-Objektes wird geprüft, ob alle.NET-Funktionen richtig ausgeführt werden können. Falls nicht kann der IpClient nicht verwendet werden.
    ''' </summary>
    Public Function ValidateInterface() As Boolean
        Try
            CreateInterfaceObject()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' A linear search that returns the first plugin whose display name matches exactly under a
    ''' case-sensitive String.Compare, or Nothing if none does.
    ''' </summary>
    Public Function GetPluginByTypeAndDisplayname(PluginType As PluginType, DisplayName As String) As IPlugin
        Dim lp As List(Of IPlugin) = GetPluginsByType(PluginType)
        Dim Found As IPlugin = Nothing

        For Each p In lp
            If String.Compare(p.DisplayName, DisplayName) = 0 Then
                Found = p
                Exit For
            End If
        Next

        Return Found
    End Function

    ''' <summary>
    ''' Returns the live dictionary rather than a copy; it is Nothing before Initialize.
    ''' </summary>
    Public Function GetGuidsPlugins() As Dictionary(Of String, IPlugin)
        Return _guidsPlugins
    End Function

#End Region

#Region " Config "

    ' ReSharper disable once SuggestBaseTypeForParameter
    Private Sub InitializePlugin(pItem As PluginManagementItem, plugin As IPlugin)
        ' The same configuration builder is used for Initialize and Install, so both see identical
        ' paths and user data.
        Dim config As PluginConfiguration = CreateConfiguration(pItem)
        plugin.Initialize(config)
    End Sub

    ''' <summary>
    ''' Language keeps the first two characters, lower-cased: "de-DE" becomes "de", and a shorter
    ''' value makes Substring throw. The "AbsenceManager" extension is added only if the Manager
    ''' property was set before this call.
    ''' </summary>
    Private Function CreateConfiguration(pItem As PluginManagementItem) As PluginConfiguration
        Dim config As PluginConfiguration = New PluginConfiguration()
        config.ConfigData = _db.GetPluginUserConfig(pItem.AssemblyGuid)

        config.Language = Program.UM4.Language.Substring(0, 2).ToLower()

        config.ApplicationPath = Application.StartupPath
        config.ReportPath = _reportPath
        config.TemplatePath = _templatePath
        config.PluginPath = pItem.PluginDirPath
        ' The logged user is cast to User to read its ID; another user type throws here, inside
        ' the caller's Try.
        config.UserID = CType(AbsenceManager.Instance.LoggedUser, EvroLor.UserManagement.User).ID

        If Not IsNothing(_db.Manager) Then
            config.Extensions.Add("AbsenceManager", _db.Manager)
        End If

        Return config
    End Function

#End Region

#Region " Install/Deinstall "

    ''' <summary>
    ''' Calls plugin.Install first, then creates the registry key, writes the item's local config
    ''' values into it, and finally creates or updates the database row. If the key cannot be
    ''' created, Nothing is returned even though Install has already run.
    ''' </summary>
    Private Function InstallPlugin(pItem As PluginManagementItem, plugin As IPlugin) As PluginData
        Log.Debug("CreateConfiguration + ")

        Dim config As PluginConfiguration = CreateConfiguration(pItem)
        Log.Debug("CreateConfiguration - ")

        plugin.Install(config)

        Log.Debug("plugin.Install(config) -")
        If Not TryCreatePluginRegistryKey(pItem.AssemblyGuid) Then
            Log.Debug("Cannot access registry Key: " & pItem.AssemblyGuid)
            Return Nothing
        End If

        Log.Debug("Access registry Key alowwed: " & pItem.AssemblyGuid)

        For Each item In pItem.GetLocalConfigKeysValues()
            Log.Debug("WritePluginRegistryValue: " & pItem.AssemblyGuid & " " & item.Key & " " & item.Value)
            WritePluginRegistryValue(pItem.AssemblyGuid, item.Key, item.Value)
            Log.Debug("fertig: " & pItem.AssemblyGuid & " " & item.Key & " " & item.Value)
        Next

        Log.Debug("GetPlugin +: " & pItem.DisplayName & " " & pItem.Version.ToString())
        Dim regdata As PluginData = _db.GetPlugin(pItem.AssemblyGuid, pItem.Version.ToString())
        Log.Debug("GetPlugin -: " & pItem.DisplayName & " " & pItem.Version.ToString())

        If regdata Is Nothing Then
            'Create DB entry for newly installed plugin, if entry doesn't exist...
            Log.Debug("create DB entry for newly installed plugin, if entry doesn't exist: " & pItem.DisplayName)
            ' The value SetPlugin returns becomes the new row's PluginID, which Initialize copies
            ' to PluginDbId.
            regdata = New PluginData(pItem.AssemblyGuid, plugin.DisplayName, plugin.Version, CInt(plugin.PluginType), 1, plugin.AutoInstall, plugin.AutoUpdate, plugin.Description, plugin.UpdatePath)

            regdata.PluginID = _db.SetPlugin(regdata)

            Log.Debug("created DB entry")
        Else
            Log.Debug("DB entry allready in DB ... install ...")

            ' A row that already exists for this GUID and version only has its install counter
            ' raised before it is saved.
            regdata.InstallCount += 1

            _db.SetPlugin(regdata)

            Log.Debug("DB entry allready in DB ... installed")
        End If

        Log.Debug("installed !!!")
        Return regdata
    End Function

#End Region

#Region " PluginInfo "

    ''' <summary>
    ''' Scans all *.dll files below the folder recursively and loads each one by its AssemblyName;
    ''' files that cannot be loaded are logged and skipped. Every concrete type implementing IPlugin
    ''' becomes one item. A missing folder gives an empty list.
    ''' </summary>
    Private Function ReadPluginDirectory(pluginPath As String) As List(Of PluginManagementItem)
        Dim pluginList As List(Of String) = New List(Of String)()
        Dim result As List(Of PluginManagementItem) = New List(Of PluginManagementItem)()

        If Directory.Exists(pluginPath) Then
            Log.Debug("Plugin-Ordner '" & pluginPath & "' lesen ...")

            Try
                ' If enumeration throws, pluginList stays empty and the method returns no items.
                pluginList = Directory.GetFiles(pluginPath, "*.dll", SearchOption.AllDirectories).ToList()

                Log.Debug(pluginList.Count & " Plugins gefunden")
            Catch ex As Exception
                Log.Error(ex.Message)
            End Try

            Log.Debug(Environment.CurrentDirectory & " ... lesen ...")
        Else
            Log.Warn("Plugin-Ordner fehlt")

            Return result
        End If

        Log.Debug(" Get assemblies ...")
        Dim assembliesList As List(Of Assembly) = New List(Of Assembly)()

        Log.Debug(" Assemblies getted ...")

        Log.Debug("Plugin_Liste:")

        For Each pItem In pluginList
            Log.Debug(" add plugin '" & pItem & "'")
            Try
                Dim n As AssemblyName = System.Reflection.AssemblyName.GetAssemblyName(pItem)
                Dim a = Assembly.Load(n)
                assembliesList.Add(a)
                Log.Debug("- " & n.ToString())
            Catch ex As System.Exception
                Log.Error(pItem & " " & ex.Message)
            End Try
        Next

        Dim t As Type = GetType(IPlugin)
        Dim tm As List(Of Type) = New List(Of Type)()
        For Each ass In assembliesList
            If ass IsNot Nothing Then
                Try
                    ' GetTypes throws when a type cannot be loaded, for example through a missing
                    ' dependency. The whole assembly is then deactivated and logged under its
                    ' GUID, and none of its types are returned.
                    For Each type In ass.GetTypes()
                        If Not type.IsInterface And Not type.IsAbstract Then
                            If type.GetInterface(t.FullName) <> Nothing Then
                                ' If two files share one assembly identity, Assembly.Load can
                                ' return the same assembly twice; tm keeps its types from being
                                ' listed twice.
                                If Not tm.Contains(type) Then
                                    Dim pmi As PluginManagementItem = New PluginManagementItem()
                                    pmi.AssemblyGuid = GetAssemblyGUID(ass)
                                    pmi.Type = type
                                    ' The folder of the loaded assembly is later passed to the
                                    ' plugin as PluginPath.
                                    pmi.PluginDirPath = Path.GetDirectoryName(ass.Location)
                                    tm.Add(type)
                                    result.Add(pmi)

                                End If
                            End If
                        End If
                    Next
                Catch ex As System.Exception
                    Dim pGuid = GetAssemblyGUID(ass)
                    Log.Error(pGuid & " " & ex.ToString())

                    Deactivate(pGuid)
                    LogError(pGuid, "PLUGIN_Err_Load", ex.ToString())
                End Try
            End If
        Next

        Return result
    End Function


    ''' <summary>
    '''	Liefert die GUID einer Assembly.
    ''' </summary>
    ''' <param name="assembly">Zu prüfende Assembly</param>
    ''' <returns>GUID der Assembly</returns>
    ''' <remarks>Gibt es für die Assembly keine GUID, wird ein leerer String zurückgegeben.</remarks>
    Private Function GetAssemblyGUID(assembly As Assembly) As String
        If Not IsNothing(assembly) Then
            Dim attrs = assembly.GetCustomAttributes(GetType(GuidAttribute), True)
            If attrs.Length = 0 Then Return String.Empty
            Return CType(attrs(0), GuidAttribute).Value
        Else
            Return String.Empty
        End If
    End Function

    Public Function GetGUID(plugin As IPlugin) As String
        If IsNothing(plugin) Then
            Return String.Empty
        End If

        ' Matches by runtime type, not by reference, so any instance of a registered class maps to
        ' its GUID. No match yields a default pair whose Key is Nothing, handled below. Throws
        ' before Initialize.
        Dim retval As String = _guidsPlugins.FirstOrDefault(Function(x) x.Value.GetType() Is plugin.GetType()).Key

        If IsNothing(retval) Then Return String.Empty

        Return retval
    End Function

#End Region

#Region " Registry Plugin Entries  - PluginGuid "

    ''' <summary>
    ''' Ensures the application key and the Plugins subkey exist and reports whether the subkey is
    ''' there; errors give False. Initialize ignores the result.
    ''' </summary>
    Private Function InitializeRegistry(pluginSubKey As String) As Boolean
        Try
            Um4RegConfig.CheckAndCreateKey()
            Um4RegConfig.TryCreateSubKey(pluginSubKey)
            Return Um4RegConfig.SubKeyExists(pluginSubKey)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The subkey names under Plugins are the GUIDs of every plugin that ever received a registry
    ''' key.
    ''' </summary>
    Private Function GetRegistryPluginGUIDs() As List(Of String)
        Return Um4RegConfig.GetSubKeys(_registryPluginBaseKey, False)
    End Function

    Private Function PluginRegistryKeyExists(pluginGUID As String) As Boolean
        Return Um4RegConfig.SubKeyExists(GetPluginRegistryKey(pluginGUID))
    End Function
    Private Function ReadPluginRegistryValue(pluginGUID As String, par As String) As String
        Return Um4RegConfig.ReadSubKey(GetPluginRegistryKey(pluginGUID), par)
    End Function
    Private Function WritePluginRegistryValue(pluginGUID As String, par As String, value As String) As Boolean
        Return Um4RegConfig.WriteSubKey(GetPluginRegistryKey(pluginGUID), par, value)
    End Function
    Private Function TryCreatePluginRegistryKey(pluginGUID As String) As Boolean
        Return Um4RegConfig.TryCreateSubKey(GetPluginRegistryKey(pluginGUID))
    End Function
    ''' <summary>
    ''' A GUID value "X" gives the path "Plugins\X"; all per-plugin registry helpers go through
    ''' this.
    ''' </summary>
    Private Function GetPluginRegistryKey(pluginGUID As String) As String
        Return _registryPluginBaseKey & "\" & pluginGUID
    End Function

#End Region

    ''' <summary>
    ''' Casts every Report-type plugin to IReportPlugin, so one that does not implement it throws
    ''' InvalidCastException. The first plugin whose RdlcName matches exactly is returned, otherwise
    ''' Nothing.
    ''' </summary>
    Public Function GetReportPluginByRdlcName(rdclName As String) As IReportPlugin
        Dim rplugin As IReportPlugin = Nothing

        For Each r In Instance.GetPluginsByType(PluginType.Report).Select(Function(x) CType(x, IReportPlugin)).ToList()
            If String.Compare(r.RdlcName, rdclName) = 0 Then
                rplugin = r

                Exit For
            End If
        Next

        Return rplugin
    End Function

#Region " Properties "

    ''' <summary>
    ''' The single shared instance, created during type initialization.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As PluginManager
        Get
            Return _pluginManager
        End Get
    End Property

    Public ReadOnly Property ValidInterface() As Boolean
        Get
            Return _validInterface
        End Get
    End Property

    ''' <summary>
    ''' Returns a snapshot copy, so callers may change the list without affecting the registered
    ''' plugins.
    ''' </summary>
    Public ReadOnly Property Plugins() As List(Of IPlugin)
        Get
            If IsNothing(_guidsPlugins) OrElse _guidsPlugins.Count = 0 Then
                Return New List(Of IPlugin)()
            End If

            Return New List(Of IPlugin)(_guidsPlugins.Values)
        End Get
    End Property

    ''' <summary>
    ''' Forwards to the shared PluginModel. CreateConfiguration reads it at call time, so only
    ''' plugins configured after it was set receive the "AbsenceManager" extension.
    ''' </summary>
    Public WriteOnly Property Manager() As AbsenceManager
        Set(value As AbsenceManager)
            If Not IsNothing(_db) Then
                _db.Manager = value
            End If
        End Set
    End Property

#End Region

End Class
