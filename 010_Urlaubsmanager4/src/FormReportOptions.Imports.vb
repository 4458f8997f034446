Imports System.Security
Imports EvroLor.Utils
Imports Urlaubsmanager4.EvroLor
Imports Urlaubsmanager4.EvroLor.UserManagement
Imports System.DirectoryServices

Partial Public Class FormReportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
