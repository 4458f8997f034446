Option Explicit On
Option Strict On
Option Infer On
''' <summary>
''' Label that draws a one-pixel solid border in a configurable colour.
''' </summary>
Public Class NomLabel
    Inherits Label

    Private _color As System.Drawing.Color = Drawing.Color.Transparent

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The border is drawn before the base paint, so the label's text and image are painted
        ' over it.
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, _color, ButtonBorderStyle.Solid)
        MyBase.OnPaint(e)
    End Sub

    Public Property CustomBorderColor() As System.Drawing.Color
        Get
            Return _color
        End Get
        Set(ByVal value As System.Drawing.Color)
            _color = value
            ' Invalidate forces a repaint so the new border colour appears immediately.
            Me.Invalidate()
        End Set
    End Property
End Class
