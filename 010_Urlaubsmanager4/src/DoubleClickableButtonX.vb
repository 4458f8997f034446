''' <summary>
''' A ButtonX that raises DoubleClick, which a button otherwise swallows as a second Click.
''' </summary>
Public Class DoubleClickableButtonX
    Inherits DevComponents.DotNetBar.ButtonX

    Public Sub New()
        SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
    End Sub
End Class
