' Example: opens the user selection dialog as 010 does when a logged-on user picks employees
' (month overview, projects, availability ...): the units of a UM4 database (e.g. the demo
' company) with their members; OK or a double-click prints the chosen users.
' usage: UserSelectionExample.exe "<connection string>" [user ID] [password]   (default: 0 admin)
Imports EvroLor.AbsenceManagement
Imports EvroLor.Controls
Imports EvroLor.DataManagement
Imports EvroLor.ErrorManagement

Module Program
    Sub Main(args As String())
        Dim manager As New AbsenceManager(DbEngine.SQLServer, args(0), New ErrorManager(HandlingOption.LogOnly))
        manager.AuthenticateUser(If(args.Length > 1, CULng(args(1)), 0UL), If(args.Length > 2, args(2), "admin"), "")
        Dim form As New FormEvrolorUserSelection(manager)
        AddHandler form.Saved, Sub(users) Console.WriteLine("chosen: " & String.Join(", ", users.Select(Function(u) u.ID & " " & u.UserFullName)))
        form.ShowDialog()
    End Sub
End Module
