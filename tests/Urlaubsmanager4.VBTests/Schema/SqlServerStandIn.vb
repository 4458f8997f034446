' Test helper: runs the SQL Server stand-in (stubs/SqlServer, built by tests/run.sh) on a free port
' with a temporary data folder; Dispose stops it and removes the folder.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class SqlServerStandIn
    Implements IDisposable

    Public Const Password As String = "StandIn#1"
    Private ReadOnly _server As Process
    Private ReadOnly _dataDir As String

    Public ReadOnly Property Port As Integer

    Public ReadOnly Property ConnectionString As String
        Get
            Return "Data Source=127.0.0.1," & Port & ";User Id=sa;Password=" & Password
        End Get
    End Property

    Public Sub New()
        ' Port 0 lets the system choose a free port. The listener stops at once so the server
        ' process can bind that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test output folder until it finds the folder holding the solution
        ' file.
        While Not File.Exists(Path.Combine(root.FullName, "Urlaubsmanager4.sln"))
            root = root.Parent
        End While
        ' A unique folder for each instance keeps separate fixtures from sharing data files.
        _dataDir = Path.Combine(Path.GetTempPath(), "sqlserver-vbtests-" & Guid.NewGuid().ToString("N"))
        Dim dll As String = Path.Combine(root.FullName, "stubs", "SqlServer", "bin", "Debug", "SqlServer.dll")
        _server = Process.Start(New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --password ""{3}""", dll, Port, _dataDir, Password)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim ready As New ManualResetEventSlim()
        ' The server counts as ready once its standard output prints a line containing
        ' "listening".
        AddHandler _server.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.Contains("listening") Then ready.Set()
        ' Both redirected streams are read asynchronously. Output events need this to fire, and
        ' reading stderr keeps its pipe drained.
        _server.BeginOutputReadLine()
        _server.BeginErrorReadLine()
        ' On timeout, Dispose stops the process and removes the folder before the exception is
        ' thrown.
        If Not ready.Wait(TimeSpan.FromSeconds(60)) Then
            Dispose()
            Throw New InvalidOperationException("The SQL Server stand-in did not start: " & dll)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Pooled client connections are cleared before the server process is stopped.
        SqlConnection.ClearAllPools()
        Try
            If Not _server.HasExited Then _server.Kill()
            _server.WaitForExit(10000)
        Catch ex As InvalidOperationException
        End Try
        Try
            ' An IOException is ignored, including a data folder that was never created.
            Directory.Delete(_dataDir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
