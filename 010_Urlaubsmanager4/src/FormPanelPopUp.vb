Public Class FormPanelPopUp
    ''' <summary>
    ''' Ensures, that the panel contained in the Form, close ths form.
    ''' </summary>
    Private Sub FormPanelPopUp_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Controls.Count <> 0 Then
            ' Control 0 must implement IPopUpAblePanel; otherwise the cast throws.
            CType(Me.Controls.Item(0), IPopUpAblePanel).CloseThis()

            ' Detached so disposing this form leaves the panel alive.
            Me.Controls.RemoveAt(0)
        End If
    End Sub


  
End Class
