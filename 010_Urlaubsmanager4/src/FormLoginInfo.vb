''' <summary>
''' Login notice dialog; closing it by any route stores HIDE_LOGIN_INFO = "1" via Program.UM4 when
''' the checkbox is ticked.
''' </summary>
Public Class FormLoginInfo

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub FormLoginInfo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the window's own close button; an unticked box writes
        ' nothing, so any stored value stays.
        If (checkDontShowAgain.Checked = True) Then
            Program.UM4.SetGlobalParameter("HIDE_LOGIN_INFO", "1")
        End If
    End Sub

End Class
