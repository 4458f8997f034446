Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' Test helper: the demo company in the SQL Server stand-in, 010's manager (Program.UM4) pointed at
' it with the administrator logged on, and the reflection and dialog helpers that the employee and
' unit tests drive the screens with.
Public Class DemoCompany
    Implements IDisposable

    Public ReadOnly Sql As New SqlServerStandIn()

    Public Sub New()
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(root.FullName, "Urlaubsmanager4.sln"))
            root = root.Parent
        End While
        Using cn As New SqlConnection(Sql.ConnectionString)
            cn.Open()
            Call New SqlCommand("CREATE DATABASE [UM4]", cn).ExecuteNonQuery()
        End Using
        For Each script In {"UM4_CREATE_DB.sql", "UM4_CREATE_DB_DemoData.sql"}
            Using cn As New SqlConnection(ConnectionString)
                cn.Open()
                For Each batch In Text.RegularExpressions.Regex.Split(File.ReadAllText(Path.Combine(root.FullName, "007_UM4DatabaseConfigurator", "src", script)), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If batch.Trim().Length > 0 Then Call New SqlCommand(batch, cn).ExecuteNonQuery()
                Next
            End Using
        Next
        LogOn(ConnectionString)
    End Sub

    Public ReadOnly Property ConnectionString As String
        Get
            Return Sql.ConnectionString & ";Initial Catalog=UM4"
        End Get
    End Property

    ''' <summary>Points the program's manager at the database and logs the administrator on.</summary>
    Public Shared Sub LogOn(connection As String)
        Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.ConnectionString = connection
        Assert.True(UM4.AuthenticateUser(0UL, "admin", ""))
    End Sub

    Public Shared ReadOnly Property UM4 As EvroLor.AbsenceManagement.AbsenceManager
        Get
            Return Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.UM4Manager
        End Get
    End Property

    Public Function Query(sql As String) As Object
        Using cn As New SqlConnection(ConnectionString)
            cn.Open()
            Return New SqlCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    Public Shared Function Member(target As Object, name As String) As Object
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = target.GetType().GetProperty(name, flags)
        Return If(p IsNot Nothing, p.GetValue(target), target.GetType().GetField(name, flags).GetValue(target))
    End Function

    Public Shared Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).
            First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(target, args)
    End Function

    ''' <summary>Runs a button's Click handler as a press does (sender, EventArgs.Empty).</summary>
    Public Shared Sub Press(form As Object, handler As String)
        Invoke(form, handler, form, EventArgs.Empty)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql.Dispose()
    End Sub

    ''' <summary>
    ''' Answers the program's message boxes with the answer, and hands each dialog that the code
    ''' under test opens (modally) once to act, which fills it in and closes it; the message texts
    ''' are kept.
    ''' </summary>
    Public Class Answerer
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Private ReadOnly _timer As New Timer With {.Interval = 200}
        Private ReadOnly _handled As New HashSet(Of Form)

        Public Sub New(answer As DialogResult, Optional act As Action(Of Form) = Nothing)
            AddHandler _timer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If f.GetType().Name = "MessageBoxForm" Then
                                                Messages.Add(CStr(Member(f, "msgbox_text")))
                                                f.DialogResult = answer
                                            ElseIf act IsNot Nothing AndAlso f.Modal AndAlso f.Visible AndAlso _handled.Add(f) Then
                                                ' posted, so that a dialog it opens gets its turn too; a dialog
                                                ' still filling itself (DoEvents in its Load) is tried again
                                                f.BeginInvoke(New Action(Sub()
                                                                             Try
                                                                                 act(f)
                                                                             Catch ex As InvalidOperationException
                                                                                 _handled.Remove(f)
                                                                             End Try
                                                                         End Sub))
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
