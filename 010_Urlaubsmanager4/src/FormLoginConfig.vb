''' <summary>
''' Edits the global login parameters: loading reads each flag from Program.UM4 into switches and
''' radio buttons, and saving writes them back as "0"/"1" or a login-type string. Standalone mode
''' governs the other controls. While it is on, the manual and automatic switches are forced off and
''' disabled, along with the default-type panel and the admin-password button. LoadSettings applies
''' that rule again after all values are set. Save writes the parameters, raises Saved with the
''' standalone value and closes, while Cancel closes without writing.
''' </summary>
Public Class FormLoginConfig

    Private Sub FormLoginConfig_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        LoadSettings()

    End Sub

    Private Sub LoadSettings()
        'Global Settings

        '1. Standalone-Betrieb
        Dim standaloneActive As Boolean = True
        ' Only the exact string "0" turns standalone off, and any other returned value leaves it
        ' on.
        If Program.UM4.GetGlobalParameter("LOGIN_STANDALONE") = "0" Then
            standaloneActive = False
        End If
        Me.sbtnAllowStandalone.Value = standaloneActive

        '2. Manuelle Anmeldung zulässig
        If Program.UM4.GetGlobalParameter("ALLOW_MANUAL_LOGIN") = "0" Then
            Me.sbtnAllowManualLogin.Value = False
        Else
            Me.sbtnAllowManualLogin.Value = True
        End If

        '3. Automatische Anmeldung zulässig
        If Program.UM4.GetGlobalParameter("ALLOW_AUTOMATIC_LOGIN") = "0" Then
            Me.sbtnAllowAutomaticLogin.Value = False
            Me.flpDefaultLoginType.Enabled = False
        Else
            Me.sbtnAllowAutomaticLogin.Value = True
            Me.flpDefaultLoginType.Enabled = True
        End If

        '4. Standard-Login-Typ (Radio-Buttons) bei aktivierter automatischer Anmeldung
        Dim defaultLoginType As String = Program.UM4.GetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE")
        ' Unknown type strings fall back to Windows, so one of the two radio buttons is checked
        ' after every load.
        Select Case defaultLoginType
            Case "WINAUTH"
                Me.rbtnDefaultLoginWindows.Checked = True
            Case "EXCHANGE"
                Me.rbtnDefaultLoginExchange.Checked = True
            Case Else
                Me.rbtnDefaultLoginWindows.Checked = True
        End Select

        ' Apply the standalone state again after the login switches have been loaded.
        sbtnAllowStandalone_ValueChanged(Me.sbtnAllowStandalone, System.EventArgs.Empty)

    End Sub

    Private Sub SaveSettings()
        'Global Settings

        'Standalone-Betrieb
        Dim standaloneActive As Integer = 1
        If Me.sbtnAllowStandalone.Value = False Then
            standaloneActive = 0
        End If
        Program.UM4.SetGlobalParameter("LOGIN_STANDALONE", standaloneActive.ToString())

        'Manuelle Anmeldung gestattet
        If Me.sbtnAllowManualLogin.Value = True Then
            ' With standalone on, both login switches were forced off, so both flags are saved as
            ' "0" in that case.
            Program.UM4.SetGlobalParameter("ALLOW_MANUAL_LOGIN", 1.ToString())
        Else
            Program.UM4.SetGlobalParameter("ALLOW_MANUAL_LOGIN", 0.ToString())
        End If

        'Automatische Anmeldung gestattet
        If Me.sbtnAllowAutomaticLogin.Value = True Then
            Program.UM4.SetGlobalParameter("ALLOW_AUTOMATIC_LOGIN", 1.ToString())
        Else
            Program.UM4.SetGlobalParameter("ALLOW_AUTOMATIC_LOGIN", 0.ToString())
        End If

        'Standard-Login-Typ speichern
        If Me.rbtnDefaultLoginExchange.Checked = True Then
            Program.UM4.SetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE", "EXCHANGE")
        ElseIf Me.rbtnDefaultLoginWindows.Checked Then
            Program.UM4.SetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE", "WINAUTH")
        End If

    End Sub

#Region "EventHandler"

    ''' <summary>
    ''' Turning standalone off re-enables the switches but leaves them off. The default-type panel
    ''' stays disabled until the automatic switch is turned back on.
    ''' </summary>
    Private Sub sbtnAllowStandalone_ValueChanged(sender As Object, e As System.EventArgs) Handles sbtnAllowStandalone.ValueChanged
        If sbtnAllowStandalone.Value = True Then
            Me.lblAllowAutomaticLogin.Enabled = False
            Me.sbtnAllowAutomaticLogin.Value = False
            Me.sbtnAllowAutomaticLogin.Enabled = False
            Me.lblAllowManualLogin.Enabled = False
            Me.sbtnAllowManualLogin.Value = False
            Me.sbtnAllowManualLogin.Enabled = False
            Me.flpDefaultLoginType.Enabled = False
            Me.btnChangeAdminPassword.Enabled = False
        Else
            Me.lblAllowAutomaticLogin.Enabled = True
            Me.sbtnAllowAutomaticLogin.Enabled = True
            Me.lblAllowManualLogin.Enabled = True
            Me.sbtnAllowManualLogin.Enabled = True
            Me.btnChangeAdminPassword.Enabled = True
        End If
    End Sub

    Private Sub sbtnAllowAutomaticLogin_ValueChanged(sender As Object, e As System.EventArgs) Handles sbtnAllowAutomaticLogin.ValueChanged
        ' Panel and label follow the automatic switch together, so the default type is only
        ' editable while automatic login is allowed.
        Me.flpDefaultLoginType.Enabled = sbtnAllowAutomaticLogin.Value
        Me.lblDefaultLoginType.Enabled = sbtnAllowAutomaticLogin.Value
    End Sub

    Private Sub btnChangeAdminPassword_Click(sender As System.Object, e As System.EventArgs) Handles btnChangeAdminPassword.Click
        ' The Using block disposes the dialog once it closes, and its dialog result is not
        ' checked.
        Using adminPasswordForm As New FormAdminPassword
            adminPasswordForm.ShowDialog()
        End Using
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        SaveSettings()
        ' Subscribers are notified after all parameters were written, so they see the new values.
        RaiseEvent Saved(sbtnAllowStandalone.Value)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Raised only from btnSave_Click, never on cancel.
    ''' </summary>
    Public Event Saved(standaloneEnabled As Boolean)

#End Region

End Class
