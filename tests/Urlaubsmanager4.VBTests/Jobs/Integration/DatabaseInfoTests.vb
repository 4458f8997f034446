Imports System.IO
Imports System.Windows.Forms

' Database information and options, about, the update check and the outdated clients.
Public Class DatabaseInfoTests
    Inherits IntegrationJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    Private Shared Function Shown(form As Form, label As String) As String
        Return CType(Member(form, label), Control).Text
    End Function

    ''' <summary>
    ''' The database information names the server and database the program works on, the about box
    ''' the program, and the backup of the database options writes the database into the backup
    ''' folder of its server.
    ''' </summary>
    <Fact>
    Public Sub DatabaseInfoAndBackup_OfTheProgramsDatabase()
        Using info As New Urlaubsmanager4.FormDatabaseInfo(), about As New Urlaubsmanager4.FormAbout()
            info.Show()
            about.Show()
            Assert.Equal("127.0.0.1," & Sql.Port, Shown(info, "lblServerInfo"))
            Assert.Equal("UM4", Shown(info, "lblDatabaseInfo"))
            Assert.Equal("UrlaubsManager 4", Shown(about, "lblProduktInfo"))
            Assert.Equal("4.0.158.0", Shown(about, "lblVersionInfo"))
        End Using

        Using answerer As New Answerer(DialogResult.Yes), options As New Urlaubsmanager4.FormDatabaseOptions()
            options.Show()
            Press(options, "btnBackup_Click")
            Assert.Equal(2, answerer.Messages.Count)
        End Using
        Assert.True(New FileInfo(Assert.Single(Directory.GetFiles(Path.Combine(CStr(Member(Sql, "_dataDir")), "Backup"), "UM4-*.bak"))).Length > 0)
    End Sub

    ''' <summary>
    ''' The update check, with its address on this machine where nothing answers, ends in its
    ''' failure message; the administrator releases the setup of the network path's version after
    ''' the licence agreement; at the start the administrator is shown the
    ''' employees whose program is older than the newest one that logged on.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckFailure_NetworkRelease_AndOutdatedClients()
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim port As Integer = CType(closed.LocalEndpoint, Net.IPEndPoint).Port
        closed.Stop()
        Using update As New Urlaubsmanager4.FormUpdateControlNew()
            SetMember(update, "updatePath", "http://127.0.0.1:" & port)
            update.Show()
            Assert.Equal("The search for an update failed.", Shown(update, "lblStatus"))
        End Using

        Dim network As String = Path.Combine(Path.GetTempPath(), "network-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(network)
        File.Copy(GetType(Urlaubsmanager4.FormNetworkUpdate).Assembly.Location, Path.Combine(network, "UM4Setup.exe"))
        UM4.SetGlobalParameter("UM_NETWORK_UPDATE_PATH", network)
        Using answerer As New Answerer(DialogResult.OK, GetType(Urlaubsmanager4.FormNetworkUpdate)) With {.Inspect = Sub(f) Press(f, "btnRelease_Click")},
              settings As New Urlaubsmanager4.PanelGlobalSettings(), host As New Form()
            host.Controls.Add(settings)
            host.Show()
            CType(Member(settings, "sbtnVersionReleased"), DevComponents.DotNetBar.Controls.SwitchButton).Value = True
        End Using
        Directory.Delete(network, True)
        Assert.Equal("4.0.158.0.0", UM4.GetGlobalParameter("UM_NETWORK_UPDATE_VERSION"))

        UM4.SetUserSettings(2UL, "UM4_ClientVersion", "4.0.100.0")
        UM4.SetUserSettings(2UL, "UM4_HostName", "sales-pc")
        Dim outdated As New List(Of String)
        Using answerer As New Answerer(DialogResult.OK, GetType(Urlaubsmanager4.FormOutdatedClients)) With {
                .Inspect = Sub(f) outdated.AddRange(CType(Member(f, "lvOutdatedClients"), ListView).Items.Cast(Of ListViewItem)().
                               Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(4).Select(Function(s) s.Text))))},
              main As New Urlaubsmanager4.FormUrlaubsmanager(False)
        End Using
        Assert.Equal({"Thomas Schmidt|4.0.100.0||sales-pc"}, outdated)
    End Sub
End Class
