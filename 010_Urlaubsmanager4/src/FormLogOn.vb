' Runs a sign-in dialog with three choices: Windows account, administrator, or network employee.
' Picking the employee option opens a user selection dialog in password-check mode, and its Saved
' event fills the name field through AddUserToLogon. If no user comes back, the employee choice is
' reverted. OK closes the form only when the administrator or employee option has both fields
' filled; otherwise it marks those fields red.
Imports DevComponents.DotNetBar
<System.Obsolete()>
Public Class FormLogOn

    Private Sub FormLogOn_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ident As String = String.Empty
        ' Puts the name of the account this process runs under into the Windows option caption.
        ident = System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString
        rbtnWindows.Text = "Windows authentication (" & ident & ")"

    End Sub
    Private Sub btnOK_Click_1(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The Windows option needs no input. For the administrator or employee option, an empty
        ' name or password keeps the dialog open, for example name "Administrator" with an empty
        ' password.
        If (rbtnAnministrator.Checked Or rbtnEmployee.Checked) AndAlso ((txtLoginName.Text = "") Or (txtLoginPassword.Text = "")) Then
            LogOnAlert.SetHighlightColor(txtLoginName, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            LogOnAlert.SetHighlightColor(txtLoginPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
        Else
            ' Also reached for the Windows option, with no field check.
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()

    End Sub
    Private Sub SelectEmployee()
        'Opens the user selection form
        Dim selectuser As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.checkPassword)
        ' The handler is attached only around the modal ShowDialog, so AddUserToLogon runs while
        ' the selection dialog is open.
        AddHandler selectuser.Saved, AddressOf AddUserToLogon
        selectuser.ShowDialog()
        RemoveHandler selectuser.Saved, AddressOf AddUserToLogon
        selectuser.Dispose()

    End Sub
    
    Private Sub rbtnEmployee_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtnEmployee.CheckedChanged
        ' Clears red marks left by a rejected OK on every toggle.
        LogOnAlert.SetHighlightColor(txtLoginName, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        LogOnAlert.SetHighlightColor(txtLoginPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)

        If rbtnEmployee.Checked = True Then
            ' Blocks until the selection dialog closes; txtLoginName is set only if Saved
            ' delivered a user.
            SelectEmployee()
            lblLoginName.Visible = True
            lblLoginPassword.Visible = True
            txtLoginName.Visible = True
            txtLoginPassword.Visible = True


            If txtLoginName.Text = String.Empty Then
                ' Unchecking raises this handler again through the Else branch, which also hides
                ' the fields and clears the name.
                rbtnEmployee.Checked = False
                lblLoginName.Visible = False
                lblLoginPassword.Visible = False
                txtLoginName.Visible = False
                txtLoginPassword.Visible = False

            End If
        Else
            lblLoginName.Visible = False
            lblLoginPassword.Visible = False
            txtLoginName.Visible = False
            txtLoginPassword.Visible = False
            ' Restores the caption that AddUserToLogon replaced.
            rbtnEmployee.Text = "Employee (network)"
            txtLoginName.Text = String.Empty
        End If
    End Sub

    Private Sub rbtnAnministrator_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnAnministrator.CheckedChanged
        LogOnAlert.SetHighlightColor(txtLoginName, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        LogOnAlert.SetHighlightColor(txtLoginPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        If rbtnAnministrator.Checked = True Then
            lblLoginName.Visible = True
            lblLoginPassword.Visible = True
            txtLoginName.Visible = True
            txtLoginName.Text = String.Empty
            txtLoginPassword.Visible = True
            ' Unchecking employee runs its Else branch, which clears txtLoginName, so the
            ' administrator name must be set after this line.
            rbtnEmployee.Checked = False
            rbtnEmployee.Text = "Employee (network)"
            txtLoginName.Text = "Administrator"

        Else
            lblLoginName.Visible = False
            lblLoginPassword.Visible = False
            txtLoginName.Text = String.Empty
            txtLoginName.Visible = False
            txtLoginPassword.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Uses only the first user, which must cast to User; FirstName "A", SurName "B" and unit "C"
    ''' give the caption "A B (C)" and the name "A B".
    ''' </summary>
    Private Sub AddUserToLogon(users As List(Of EvroLor.Utils.AbsenceUser))
        'Loads the user selection form
        Dim selectuser As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.checkPassword)
        If users IsNot Nothing Then
            ' An empty or missing list leaves the name empty, so the employee choice is undone.
            If users.Count > 0 Then
                rbtnEmployee.Text = CType(users(0), EvroLor.UserManagement.User).FirstName + " " + CType(users(0), EvroLor.UserManagement.User).SurName + " (" + CType(users(0), EvroLor.UserManagement.User).OrgUnit.Name + ")"
                txtLoginName.Text = CType(users(0), EvroLor.UserManagement.User).FirstName + " " + CType(users(0), EvroLor.UserManagement.User).SurName

            End If
        End If


    End Sub

End Class
