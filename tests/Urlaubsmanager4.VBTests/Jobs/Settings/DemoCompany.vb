Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement

Namespace Jobs.Settings

    ''' <summary>
    ''' Test helper: the demo company in a new database of the SQL Server stand-in, with 010's facade
    ''' pointed at it, the administrator logged on and his theme loaded, as the start and the main
    ''' window leave it; and the controls and handlers of 010's forms, which are not public.
    ''' </summary>
    Public Module DemoCompany
        Private Const Members As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

        Public ReadOnly Property UM4 As AbsenceManager
            Get
                Return Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.UM4Manager
            End Get
        End Property

        ''' <summary>Creates the database and logs the administrator on; answers its connection string.</summary>
        Public Function Open(sql As SqlServerStandIn) As String
            Dim db As String = "Settings" & Guid.NewGuid().ToString("N")
            Using cn As New SqlConnection(sql.ConnectionString)
                cn.Open()
                Call New SqlCommand("CREATE DATABASE [" & db & "]", cn).ExecuteNonQuery()
            End Using
            Dim cs As String = sql.ConnectionString & ";Initial Catalog=" & db
            Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(root.FullName, "Urlaubsmanager4.sln"))
                root = root.Parent
            End While
            For Each script As String In {"UM4_CREATE_DB.sql", "UM4_CREATE_DB_DemoData.sql"}
                Using cn As New SqlConnection(cs)
                    cn.Open()
                    For Each batch As String In Regex.Split(File.ReadAllText(Path.Combine(root.FullName, "007_UM4DatabaseConfigurator", "src", script)), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                        If batch.Trim().Length > 0 Then Call New SqlCommand(batch, cn).ExecuteNonQuery()
                    Next
                End Using
            Next
            Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.ConnectionString = cs
            UM4.AuthenticateUser(0, "admin", "")
            ThemeManager.Instance.SetCurrentUM4Theme(UM4.GetUserSettings(0, "UM4_UM4Theme"))
            Return cs
        End Function

        ''' <summary>The rows that a query with the parameters @p0, @p1 ... gives, one text per row.</summary>
        Public Function Rows(cs As String, sql As String, ParamArray args As Object()) As List(Of String)
            Dim result As New List(Of String)
            Using cn As New SqlConnection(cs), cmd As New SqlCommand(sql, cn)
                For i As Integer = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, args(i))
                Next
                cn.Open()
                Using reader As SqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        result.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(c) Convert.ToString(reader(c)))))
                    End While
                End Using
            End Using
            Return result
        End Function

        ''' <summary>A control (or field) of a form or panel by its name.</summary>
        Public Function Ctl(Of T)(owner As Object, name As String) As T
            Dim p As PropertyInfo = owner.GetType().GetProperty(name, Members)
            Return CType(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, Members).GetValue(owner)), T)
        End Function

        ''' <summary>Calls a handler as its control does: with the owner and empty event data unless given.</summary>
        Public Sub Raise(owner As Object, handler As String, ParamArray args As Object())
            owner.GetType().GetMethod(handler, Members).Invoke(owner, If(args.Length = 0, New Object() {owner, EventArgs.Empty}, args))
        End Sub

        ''' <summary>Shows a panel on a form of its own, so that it loads as in the main window.</summary>
        Public Function Hosted(panel As Control) As Form
            Dim host As New Form With {.Size = New Drawing.Size(1400, 1000)}
            host.Controls.Add(panel)
            panel.Dock = DockStyle.Fill
            host.Show()
            Return host
        End Function

        ''' <summary>
        ''' Whether the area scrolls the control fully into view, as a user reaches it where the main
        ''' window is smaller than the panel (Mono with no window manager keeps it at its designed size).
        ''' </summary>
        Public Function ScrollsIntoView(area As ScrollableControl, target As Control) As Boolean
            Dim place As Func(Of Drawing.Rectangle) = Function() area.RectangleToClient(target.RectangleToScreen(target.ClientRectangle))
            area.AutoScrollPosition = New Drawing.Point(0, place().Bottom - area.ClientSize.Height)
            Return area.ClientRectangle.Contains(place())
        End Function

        ''' <summary>Lets the forms handle their messages until the condition holds (at most 20 s).</summary>
        Public Sub Pump(condition As Func(Of Boolean))
            Dim until As Date = Date.Now.AddSeconds(20)
            Do
                Application.DoEvents()
                Thread.Sleep(20)
            Loop Until condition() OrElse Date.Now > until
        End Sub
    End Module

    ''' <summary>
    ''' Test helper: a web proxy on 127.0.0.1 that answers each GET with the file of the address's
    ''' last part from Files (404 when there is none); while it lives, WebRequest.DefaultWebProxy
    ''' points at it, so that the program's downloads reach this machine.
    ''' </summary>
    Public Class LocalWebProxy
        Implements IDisposable

        Public ReadOnly Files As New Dictionary(Of String, String)
        Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly _previous As IWebProxy = WebRequest.DefaultWebProxy

        Public Sub New()
            _listener.Start()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(_listener.LocalEndpoint, IPEndPoint).Port)
            Call New Thread(AddressOf Serve) With {.IsBackground = True}.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    Using client As TcpClient = _listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                        Dim reader As New StreamReader(stream)
                        Dim target As String = reader.ReadLine().Split(" "c)(1)
                        While Not String.IsNullOrEmpty(reader.ReadLine())
                        End While
                        Dim body As String = Nothing
                        Dim found As Boolean = Files.TryGetValue(target.Substring(target.LastIndexOf("/"c) + 1), body)
                        Dim data As Byte() = Text.Encoding.UTF8.GetBytes(If(body, String.Empty))
                        Dim head As Byte() = Text.Encoding.ASCII.GetBytes(If(found, "HTTP/1.1 200 OK", "HTTP/1.1 404 Not Found") & vbCrLf &
                                                                          "Content-Length: " & data.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                        stream.Write(head, 0, head.Length)
                        stream.Write(data, 0, data.Length)
                    End Using
                Loop
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            WebRequest.DefaultWebProxy = _previous
            _listener.Stop()
        End Sub
    End Class
End Namespace
