' Declares on the form class the delegate type SavedEventHandler, whose handlers take one
' AbsenceOrganisationalUnit argument.
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports DevComponents.DotNetBar
Imports System.DirectoryServices
Partial Public Class FormSetOrganisationalUnit
    Inherits OfficeForm

    Public Delegate Sub SavedEventHandler(ByVal orgUnit As AbsenceOrganisationalUnit)
End Class
