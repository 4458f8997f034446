Imports System.IO
Imports System.Windows.Forms
Imports PluginInterface

' 010's PluginManager loads the plug-ins of its plug-in folder (009's contract) as
' the start does; tests/SamplePlugin is a report plug-in built on 009's PluginBase.
Public Class PluginTests
    Inherits ReportJob
    Implements IDisposable

    Private Const SampleGuid As String = "6f1c2a34-8d2e-4b7a-9c51-0e2d3f4a5b6c"
    Private ReadOnly _pluginPath As Object = Member(GetType(Urlaubsmanager4.PluginManager), "_pluginPath")
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "plugins-" & Guid.NewGuid().ToString("N"))

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
        Directory.CreateDirectory(Path.Combine(_folder, "AbsenceCount"))
        File.Copy(Path.Combine(RepositoryRoot(), "tests", "SamplePlugin", "bin", "Debug", "SamplePlugin.dll"), Path.Combine(_folder, "AbsenceCount", "SamplePlugin.dll"))
        SetMember(GetType(Urlaubsmanager4.PluginManager), "_pluginPath", _folder & "/")
        Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Urlaubsmanager4.Um4RegConfig.RegistryBasePath & "\Plugins", True)?.DeleteSubKeyTree(SampleGuid, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetMember(GetType(Urlaubsmanager4.PluginManager), "_pluginPath", _pluginPath)
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>
    ''' The start's plug-in manager finds the plug-in in its folder, installs it (a row in the
    ''' database) and offers it as the report plug-in of its report; run from Reports it shows its
    ''' answer, run without a report's request it fails and the failure is recorded for the user; what it keeps
    ''' in its configuration is stored at release and handed to it at the next start.
    ''' </summary>
    <Fact>
    Public Sub PluginManager_FindsAndRunsAPluginBuiltOnPluginBase()
        Dim manager = Urlaubsmanager4.PluginManager.Instance
        manager.Manager = UM4
        Assert.Equal(1, manager.Initialize())
        Dim plugin = Assert.Single(manager.GetPluginsByType(PluginType.Report))
        Assert.Same(plugin, manager.GetReportPluginByRdlcName("AbsenceCount.rdlc"))
        Assert.Equal("Absence count", Assert.Single(UM4.GetPlugins(SampleGuid, "1.0.0.0")).Name)

        Using options As New Urlaubsmanager4.FormReportOptions(),
              answerer As New DialogAnswerer(DialogResult.OK, Function(f) True, GetType(Urlaubsmanager4.FormReportViewer))
            options.Show()
            Dim list = CType(Member(options, "lstReportList"), ListView)
            list.Items.Cast(Of ListViewItem)().Single(Function(i) CStr(i.Tag) = "AbsenceCount.rdlc").Selected = True
            Invoke(options, "lstReportList_DoubleClick", list, EventArgs.Empty)
            Invoke(options, "SetUserEmployeeList", {Demo(2), Demo(3)}.ToList())
            Invoke(options, "btnPrint_Click", options, EventArgs.Empty)
            Assert.Equal({"2 employees in " & Date.Today.Year}, answerer.Messages)
        End Using

        Dim response = manager.ExecutePlugin(plugin, New PluginRequest With {.Parameters = New Dictionary(Of String, Object)})
        Assert.False(manager.VerifyPluginResponse(plugin, response))
        Assert.Contains("The report names no employees or no year.", UM4.GetPluginUserConfig(0UL, SampleGuid)(SampleGuid)("_PluginError"))

        manager.Release()
        Assert.Equal(1, manager.Initialize())
        Assert.Equal("1", Assert.Single(manager.Plugins).GetConfiguration(False).ConfigData("Runs"))
        Assert.Equal(1, Assert.Single(UM4.GetPlugins(SampleGuid, Nothing)).InstallCount)
    End Sub
End Class
