Imports System.Windows.Forms

''' <summary>
''' What the tests of the report, print and availability jobs add to IntegrationJob: the demo
''' company's manager as the AbsenceManager's instance, the demo employees and an answerer for the
''' dialogs that the code under test opens.
''' </summary>
Public MustInherit Class ReportJob
    Inherits IntegrationJob

    Protected Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
        ' The program's own manager is the first one made in its process; here each test class has
        ' its own database, so the facade's current manager takes that place.
        GetType(EvroLor.AbsenceManagement.AbsenceManager).GetProperty("Instance").GetSetMethod(True).Invoke(Nothing, {UM4})
    End Sub

    Protected Shared Function Demo(id As ULong) As EvroLor.Utils.AbsenceUser
        Return UM4.GetUserList(1).First(Function(u) u.ID = id)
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
