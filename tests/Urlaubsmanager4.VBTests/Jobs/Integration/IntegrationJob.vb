Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' What the tests of projects, Exchange, licences, database information and plug-ins share: the
''' demo company on the SQL Server stand-in, 010's manager pointed at it with the administrator
''' logged on as Program.Main leaves him, reflection on the program's members and an answerer for
''' the message boxes that the code under test shows.
''' </summary>
Public MustInherit Class IntegrationJob
    Implements IClassFixture(Of SqlServerStandIn)

    Protected ReadOnly Sql As SqlServerStandIn
    Private Shared ReadOnly Created As New HashSet(Of SqlServerStandIn)
    Protected Shared ReadOnly ProgramModule As Type = GetType(Urlaubsmanager4.PluginManager).Assembly.GetType("Urlaubsmanager4.Program")

    Protected Sub New(sql As SqlServerStandIn)
        Me.Sql = sql
        If Created.Add(sql) Then
            Query("CREATE DATABASE [UM4]", "master")
            For Each script In {"UM4_CREATE_DB.sql", "UM4_CREATE_DB_DemoData.sql"}
                For Each batch In Text.RegularExpressions.Regex.Split(File.ReadAllText(Path.Combine(RepositoryRoot(), "007_UM4DatabaseConfigurator", "src", script)), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If batch.Trim().Length > 0 Then Query(batch)
                Next
            Next
        End If
        Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.ConnectionString = Um4Connection
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-GB")
        UM4.Language = "en"
        Assert.True(UM4.AuthenticateUser(0UL, "admin", String.Empty))
    End Sub

    Protected ReadOnly Property Um4Connection As String
        Get
            Return Sql.ConnectionString & ";Initial Catalog=UM4"
        End Get
    End Property

    Protected Shared ReadOnly Property UM4 As EvroLor.AbsenceManagement.AbsenceManager
        Get
            Return Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.UM4Manager
        End Get
    End Property

    Protected Shared Function RepositoryRoot() As String
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(root.FullName, "Urlaubsmanager4.sln"))
            root = root.Parent
        End While
        Return root.FullName
    End Function

    ''' <summary>Runs the SQL (values bound to @p0, @p1 ...) and answers the first value.</summary>
    Protected Function Query(sqlText As String, Optional database As String = "UM4", Optional values As Object() = Nothing) As Object
        Using cn As New SqlConnection(Sql.ConnectionString & ";Initial Catalog=" & database)
            cn.Open()
            Dim command As New SqlCommand(sqlText, cn)
            For i As Integer = 0 To If(values Is Nothing, 0, values.Length) - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' A field or property of an object, or of a type for its shared ones; a private one of a base
    ''' class is found on the class that declares it.
    ''' </summary>
    Protected Shared Function Member(target As Object, name As String) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim instance As Object = If(TypeOf target Is Type, Nothing, target)
        While t IsNot Nothing
            Dim p = t.GetProperty(name, AnyMember Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(instance)
            Dim f = t.GetField(name, AnyMember Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(instance)
            t = t.BaseType
        End While
        Throw New MissingMemberException(target.ToString(), name)
    End Function

    Protected Shared Sub SetMember(target As Object, name As String, value As Object)
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        t.GetField(name, AnyMember).SetValue(If(TypeOf target Is Type, Nothing, target), value)
    End Sub

    Protected Shared Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Return t.GetMethods(AnyMember).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).
            Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    ''' <summary>Runs a button's Click handler as a press does.</summary>
    Protected Shared Sub Press(target As Object, handler As String)
        Invoke(target, handler, target, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Answers the program's message boxes with the answer and keeps their texts; a dialog of one
    ''' of the given types is handed to Inspect, then closed, once it shows.
    ''' </summary>
    Protected Class Answerer
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Public Inspect As Action(Of Form) = Sub(f)
                                             End Sub
        Private ReadOnly _timer As New Timer With {.Interval = 200}

        Public Sub New(answer As DialogResult, ParamArray closeForms As Type())
            AddHandler _timer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If f.GetType().Name = "MessageBoxForm" Then
                                                Messages.Add(CStr(Member(f, "msgbox_text")))
                                                f.DialogResult = answer
                                            ElseIf closeForms.Contains(f.GetType()) AndAlso f.Visible Then
                                                Inspect(f)
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class
End Class
