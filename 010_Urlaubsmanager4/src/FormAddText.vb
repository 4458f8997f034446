''' <summary>
''' Collects a line of text and hands it to subscribers through onSave, from the Save button or the
''' Enter key; empty text is ignored and leaves the form open, and Cancel closes without raising it.
''' </summary>
Public Class FormAddText
    Public Event onSave(ByVal txt As String)

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If txtText.Text <> String.Empty Then
            ' Raised before Close, so handlers run while the form is still open.
            RaiseEvent onSave(txtText.Text)
            Me.Close()
        End If

    End Sub

    Private Sub txtText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown

        If e.KeyCode = Keys.Enter Then
            If txtText.Text <> String.Empty Then
                RaiseEvent onSave(txtText.Text)
                Me.Close()
            End If
        End If

    End Sub


End Class
