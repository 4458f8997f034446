''' <summary>
''' Lets the user replace the admin password after checking the current one. OK runs ChangePassword,
''' which clears the red highlights on all three boxes, then tests the rules in order and stops at
''' the first failure by marking a field or showing a message. Only when every rule passes does it
''' store the new password through Program.UM4 and close. Cancel closes without changing anything.
''' </summary>
Public Class FormAdminPassword

    Private Sub ChangePassword()

        'Reset
        Me.hlChangePassword.SetHighlightColor(Me.txtCurrentPwd, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        Me.hlChangePassword.SetHighlightColor(Me.txtNewPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        Me.hlChangePassword.SetHighlightColor(Me.txtRepeatPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)

        ' Only the first empty field turns red on each attempt, and password matching is checked
        ' only once all three are filled.
        If Me.txtCurrentPwd.Text = String.Empty Then
            'controll erroneous, don't close form

            Me.hlChangePassword.SetHighlightColor(Me.txtCurrentPwd, DevComponents.DotNetBar.Validator.eHighlightColor.Red)

        ElseIf Me.txtNewPassword.Text = String.Empty Then
            'controll erroneous, don't close form

            Me.hlChangePassword.SetHighlightColor(Me.txtNewPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)

        ElseIf Me.txtRepeatPassword.Text = String.Empty Then
            'controll erroneous, don't close form

            Me.hlChangePassword.SetHighlightColor(Me.txtRepeatPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)

        ElseIf Not Me.txtNewPassword.Text = Me.txtRepeatPassword.Text Then
            'new passwords don't match

            MsgBox(My.Resources.MSG_NewPasswordMissmatch, MsgBoxStyle.Critical, "UrlaubsManager 4")

        ElseIf Not Program.UM4.GetAdminPassword() = Me.txtCurrentPwd.Text Then
            'wrong current password

            MsgBox(My.Resources.MSG_CurrentPwdWrong, MsgBoxStyle.Critical, "UrlaubsManager 4")

            Me.hlChangePassword.SetHighlightColor(Me.txtCurrentPwd, DevComponents.DotNetBar.Validator.eHighlightColor.Red)

        Else
            'change admin password

            Program.UM4.SetAdminPassword(Me.txtNewPassword.Text)

            ' The form stays open after any failure so the user can correct the input and press OK
            ' again.
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ChangePassword()

    End Sub

End Class
