''' <summary>
''' The program's main module object (modUrlaubsmanager.mainModule); it holds no state of its own.
''' </summary>
Public Class Urlaubsmanager4_Main
End Class
