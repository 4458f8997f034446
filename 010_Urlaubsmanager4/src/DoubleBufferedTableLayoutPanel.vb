''' <summary>
''' A TableLayoutPanel that paints through a back buffer, so that it does not flicker when resized.
''' The designers create it inside their forms' component containers.
''' </summary>
Public Class DoubleBufferedTableLayoutPanel
    Inherits TableLayoutPanel

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        Me.DoubleBuffered = True
        container.Add(Me)
    End Sub
End Class
