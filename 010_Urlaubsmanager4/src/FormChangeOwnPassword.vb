Imports EvroLor
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Public Class FormChangeOwnPassword

    ''' <summary>
    ''' Set in Load before any click. When False, the current-password field is neither required nor
    ''' compared.
    ''' </summary>
    Private _haspassword As Boolean

    Private Sub ChangePassword()
        Dim Usr As AbsenceUser = UM4.LoggedUser
        ' Clears red marks from an earlier attempt, so only the fields failing this attempt stay
        ' highlighted.
        hlChangePassword.SetHighlightColor(txtCurrentPwd, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        hlChangePassword.SetHighlightColor(txtNewPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        hlChangePassword.SetHighlightColor(txtRepeatPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        ' Collects every failure instead of stopping at the first one. For example, an empty new
        ' password with a repeat of "abc" marks the field red and also shows the mismatch message.
        Dim MFGReff As Boolean = False
        If _HasPassword = True Then
            If txtCurrentPwd.Text = String.Empty Then
                hlChangePassword.SetHighlightColor(txtCurrentPwd, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                MFGReff = True
            End If
        End If
        If txtNewPassword.Text = String.Empty Then
            hlChangePassword.SetHighlightColor(txtNewPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            MFGReff = True
        End If
        If txtRepeatPassword.Text = String.Empty Then
            hlChangePassword.SetHighlightColor(txtRepeatPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            MFGReff = True
        End If
        ' Two empty fields count as equal, so this message appears only when the texts actually
        ' differ.
        If txtNewPassword.Text <> txtRepeatPassword.Text Then
            MsgBox(My.Resources.MSG_NewPasswordMissmatch, MsgBoxStyle.Critical, "UrlaubsManager 4")
            MFGReff = True
        End If
        If MFGReff = False Then
            'Altes Passwort auslesen und abgleichen.
            If _HasPassword = True Then
                If UM4.GetUserPassword(Usr) <> txtCurrentPwd.Text Then
                    MsgBox(My.Resources.MSG_CurrentPwdWrong, MsgBoxStyle.Critical, "UrlaubsManager 4")
                    hlChangePassword.SetHighlightColor(txtCurrentPwd, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                    ' Leaves the form open so the user can retry. The password is not saved.
                    Exit Sub
                End If
            End If

            With Usr
                ' The NTSID is refreshed before SetUser, so the saved user carries the value just
                ' read for them.
                .NTSID = UM4.GetUserNTSID(Usr)
                UM4.SetUser(Usr, txtNewPassword.Text)

            End With
            ' Reached only after a successful save. Any validation failure keeps the form open.
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        ChangePassword()
        Application.DoEvents()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormChangeOwnPassword_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If UM4.UserHasPasswordLogin(UM4.LoggedUser.ID) = True Then
            _HasPassword = True
        Else
            _HasPassword = False
            txtCurrentPwd.Visible = False
            lblCurrentPassword.Visible = False
        End If
    End Sub
End Class
