Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' What the tests of the report, print and availability jobs share: the demo database on the SQL
''' Server stand-in, the administrator logged on as Program.Main leaves him, reflection on the
''' forms' members and an answerer for the dialogs that the code under test opens.
''' </summary>
Public MustInherit Class ReportJob
    Implements IClassFixture(Of SqlServerStandIn)

    Protected ReadOnly Sql As SqlServerStandIn
    Private Shared ReadOnly Created As New HashSet(Of Integer)

    Protected Sub New(sql As SqlServerStandIn)
        Me.Sql = sql
        If Created.Add(sql.Port) Then
            Query("master", "CREATE DATABASE [UM4]")
            For Each script In {"UM4_CREATE_DB.sql", "UM4_CREATE_DB_DemoData.sql"}
                Using cn As New SqlConnection(Um4Connection)
                    cn.Open()
                    For Each batch In Text.RegularExpressions.Regex.Split(File.ReadAllText(Path.Combine(RepositoryRoot(), "007_UM4DatabaseConfigurator", "src", script)), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                        If batch.Trim().Length > 0 Then Call New SqlCommand(batch, cn).ExecuteNonQuery()
                    Next
                End Using
            Next
        End If
        Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.ConnectionString = Um4Connection
        ' The program's own manager is the first one made in its process; here each test class has
        ' its own database, so the facade's current manager takes that place.
        GetType(EvroLor.AbsenceManagement.AbsenceManager).GetProperty("Instance").GetSetMethod(True).Invoke(Nothing, {UM4})
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-GB")
        UM4.Language = "en"
        Dim warning As String = String.Empty
        Assert.True(UM4.AuthenticateUser(0UL, "admin", warning))
    End Sub

    Protected ReadOnly Property Um4Connection As String
        Get
            Return Sql.ConnectionString & ";Initial Catalog=UM4"
        End Get
    End Property

    Protected Shared Function RepositoryRoot() As String
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(root.FullName, "Urlaubsmanager4.sln"))
            root = root.Parent
        End While
        Return root.FullName
    End Function

    Protected Function Query(database As String, sqlText As String, ParamArray values As Object()) As Object
        Using cn As New SqlConnection(Sql.ConnectionString & ";Initial Catalog=" & database)
            cn.Open()
            Dim command As New SqlCommand(sqlText, cn)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    Protected Shared ReadOnly Property UM4 As EvroLor.AbsenceManagement.AbsenceManager
        Get
            Return Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.UM4Manager
        End Get
    End Property

    Protected Shared Function Demo(id As ULong) As EvroLor.Utils.AbsenceUser
        Return UM4.GetUserList(1).First(Function(u) u.ID = id)
    End Function

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Protected Shared Function Member(target As Object, name As String) As Object
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim p = t.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(target)
            Dim f = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        End While
        Throw New MissingMemberException(target.GetType().Name, name)
    End Function

    Protected Shared Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Function

    ''' <summary>
    ''' While it lives, answers the message boxes (keeping their texts) and, while none is open, hands
    ''' each shown form of the given types to the handler, which closes it or presses its buttons,
    ''' until the handler returns True for it.
    ''' </summary>
    Protected Class DialogAnswerer
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Private ReadOnly _timer As New Timer With {.Interval = 200}
        Private ReadOnly _handled As New HashSet(Of Form)

        Public Sub New(answer As DialogResult, handler As Func(Of Form, Boolean), ParamArray forms As Type())
            AddHandler _timer.Tick, Sub()
                                        Dim open = Application.OpenForms.Cast(Of Form)().ToList()
                                        Dim boxes = open.Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        For Each f In boxes
                                            Messages.Add(CStr(Member(f, "msgbox_text")))
                                            f.DialogResult = answer
                                        Next
                                        If boxes.Count > 0 Then Return
                                        For Each f In open.Where(Function(o) forms.Contains(o.GetType()) AndAlso o.Visible AndAlso Not _handled.Contains(o))
                                            If handler(f) Then _handled.Add(f)
                                        Next
                                    End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class
End Class
