' Declares a form class that adds no members of its own.
Imports DevComponents.DotNetBar
Imports EvroLor.Utils

Public Class FormOrgviewPopUp

End Class
