' Shows the logon dialog, which offers automatic login (Windows account or Exchange mailbox),
' manual login (a network user picked from a list plus a password), administrator login and
' standalone login. On load it checks whether the current Windows SID and the current Exchange
' mailbox address each map to a known user, and global parameters hide or disable the buttons. The
' mode buttons only set `_currentLoginMode` and arrange the input boxes; `btnOK_Click` then
' dispatches on that mode, while a double-click on the automatic button logs in at once. A
' successful login either stores the chosen mode (and, for network users, the ID and encrypted
' password) in `My.Settings` or resets it to "NONE", then sets `DialogResult.OK`. Cancelling exits
' the whole application unless `SwitchMode` is set.
Imports DevComponents.DotNetBar
Imports EvroLor.DataManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.ErrorManagement


Public Class FormLogonButtons

    ''' <summary>
    ''' These mode strings are stored in `_currentLoginMode` and saved to `UM4_LoginMode`. Values
    ''' read from `DEFAULT_AUTOMATIC_LOGIN_TYPE` are compared against them, so that parameter must
    ''' use the same spelling.
    ''' </summary>
    Private Const LOGIN_STANDALONE As String = "STANDALONE"
    Private Const LOGIN_WINAUTH As String = "WINAUTH"
    Private Const LOGIN_EXCHANGE As String = "EXCHANGE"
    Private Const LOGIN_NETWORK As String = "NETWORK"
    Private Const LOGIN_ADMIN As String = "ADMIN"


    ''' <summary>
    ''' Stays empty until a mode button is clicked. With an empty mode, `btnOK_Click` takes `Case
    ''' Else` and returns without doing anything.
    ''' </summary>
    Private _currentLoginMode As String = String.Empty

    Private _switchMode As Boolean = False

    ''' <summary>
    ''' Both flags start True and are overwritten in Load. The Shown handler and both
    ''' automatic-login handlers read them to decide on warnings and fallbacks, so they are only
    ''' meaningful after Load has run.
    ''' </summary>
    Dim winAuthPossible As Boolean = True
    Dim exAuthPossible As Boolean = True

    Private Sub FormLogonButtons_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sid As String = String.Empty

        ' A remembered mode other than empty or "NONE" pre-checks the save box. The next
        ' successful login therefore keeps the login saved unless the user unchecks it.
        If My.Settings.UM4_LoginMode <> String.Empty AndAlso My.Settings.UM4_LoginMode <> "NONE" Then
            chkSaveLogin.Checked = True
        End If


        ' prüfen, ob sich Winauth und Exchange auth anbieten
        ' winauth 
        Try
            ' A lookup result with ID 0 means no user matched the SID. Any exception during lookup
            ' also counts as Windows login not being possible.
            sid = System.Security.Principal.WindowsIdentity.GetCurrent().User.Value.ToString
            winAuthPossible = Not Program.UM4.GetUserByNTSID(sid).ID = 0
        Catch ex As Exception
            winAuthPossible = False
        End Try

        ' välidier ob user exchange hat
        Dim appExchSes As Redemption.RDOSession
        appExchSes = Nothing
        Try
            ' The session is opened only to read the mailbox address. The `Finally` block releases
            ' it whether logon succeeded, failed or was never reached.
            appExchSes = RedemptionLoader.new_RDOSession()
            appExchSes.Logon()
            exAuthPossible = Not Program.UM4.GetUserByExchangeID(appExchSes.CurrentUser.Address).ID = 0
        Catch ex As Exception
            exAuthPossible = False
        Finally
            ReleaseExchangeSession(appExchSes)
        End Try


        ' Only an exact "0" hides the automatic button and its label. Any other value leaves the
        ' button visible, though it is disabled when neither probe found a matching user.
        If Program.UM4.GetGlobalParameter("ALLOW_AUTOMATIC_LOGIN") = "0" Then
            btnAutomaticLogin.Visible = False
            lblAutomatic.Visible = False
        ElseIf Not winAuthPossible AndAlso Not exAuthPossible Then
            btnAutomaticLogin.Enabled = False
        End If


        ' Only the manual button is governed by this parameter; the administrator button stays
        ' visible regardless.
        If Program.UM4.GetGlobalParameter("ALLOW_MANUAL_LOGIN") = "0" Then
            btnManualLogin.Visible = False
            lblManual.Visible = False
        End If

        ' The designer text of `lblUM4` acts as a format string, and its `{0}` placeholder
        ' receives the application version.
        lblUM4.Text = String.Format(lblUM4.Text, My.Application.Info.Version.ToString)


        If Not Program.UM4.GetGlobalParameter("HIDE_LOGIN_INFO") = "1" Then
        End If

    End Sub

    Private Sub FormLogonButtons_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The warning appears only when automatic login is explicitly allowed ("1") and both
        ' probes failed. Shown fires after Load, so both flags are already set here.
        If Program.UM4.GetGlobalParameter("ALLOW_AUTOMATIC_LOGIN") = "1" AndAlso Not winAuthPossible AndAlso Not exAuthPossible _
        Then
            MessageBox.Show(My.Resources.MSG_NoAutomaticLoginSet)
        End If
    End Sub

    ''' <summary>
    ''' Each successful branch sets DialogResult and falls through; each failure keeps the dialog
    ''' open for another try, and a failed administrator or manual login falls through as well.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The encrypter is used only by the network branch, to store the password for a remembered
        ' login.
        Dim encrypter As New EvroLor.Common.Cryptor
        Select Case _currentLoginMode
            Case LOGIN_ADMIN
                Dim msg As String = ""
                ' The administrator is authenticated as user ID 0. The text in the name box is not
                ' passed.
                If Program.UM4.AuthenticateUser(0, txtLoginPassword.Text, msg) Then
                    CloseOK()
                Else
                    MessageBox.Show(msg)
                End If

            Case LOGIN_EXCHANGE
                Dim appExchSes As Redemption.RDOSession
                appExchSes = Nothing
                Try
                    ' If the session cannot log on, the handler returns without a message and the
                    ' dialog stays open.
                    appExchSes = RedemptionLoader.new_RDOSession()
                    appExchSes.Logon()
                Catch ex As Exception
                    ReleaseExchangeSession(appExchSes)
                    Return
                End Try
                If Not appExchSes Is Nothing Then
                    Dim msg As String = ""
                    ' The address is read before the session is released, because the release logs
                    ' the session off and frees the COM object.
                    Dim authenticated As Boolean = Program.UM4.AuthenticateUserByExchangeID(appExchSes.CurrentUser.Address, msg)
                    ReleaseExchangeSession(appExchSes)
                    If authenticated Then
                        ' Exchange, Windows and standalone logins save no ID or password, since no
                        ' typed credentials are involved in those modes.
                        If chkSaveLogin.Checked Then
                            ' Save login
                            My.Settings.UM4_LoginMode = _currentLoginMode
                            My.Settings.UM4_LoginID = String.Empty
                            My.Settings.UM4_LoginPassword = String.Empty
                            My.Settings.Save()
                        Else
                            My.Settings.UM4_LoginMode = "NONE"
                            My.Settings.UM4_LoginID = String.Empty
                            My.Settings.UM4_LoginPassword = String.Empty
                            My.Settings.Save()
                        End If
                        CloseOK()
                    Else
                        MessageBox.Show(msg)
                        Return
                    End If
                End If

            Case LOGIN_NETWORK
                ' `Tag` holds the user set by `AddUserToLogon` during `SelectEmployee`. `Nothing`
                ' means no user has been chosen yet.
                If btnManualLogin.Tag Is Nothing Then
                    lblMessage.Text = My.Resources.MSG_PleaseSelectNetworkUser
                    ' `DoEvents` lets the label repaint before `Sleep` blocks the UI thread for 3
                    ' seconds. After that, the normal prompt is put back.
                    Application.DoEvents()
                    Threading.Thread.Sleep(3000)
                    lblMessage.Text = My.Resources.MSG_PleasePressButtonToLogin
                    Return
                End If
                Dim msg As String = ""
                If Program.UM4.AuthenticateUser(CType(btnManualLogin.Tag, EvroLor.UserManagement.User).ID, txtLoginPassword.Text, msg) Then
                    If chkSaveLogin.Checked Then
                        ' Save login
                        My.Settings.UM4_LoginMode = _currentLoginMode
                        My.Settings.UM4_LoginID = CType(btnManualLogin.Tag, EvroLor.UserManagement.User).ID.ToString
                        ' The network branch is the only one that stores a user ID and an
                        ' encrypted password.
                        My.Settings.UM4_LoginPassword = encrypter.Encrypt(txtLoginPassword.Text)
                        My.Settings.Save()
                    Else
                        My.Settings.UM4_LoginMode = "NONE"
                        My.Settings.UM4_LoginID = String.Empty
                        My.Settings.UM4_LoginPassword = String.Empty
                        My.Settings.Save()
                    End If
                    CloseOK()
                Else
                    MessageBox.Show(msg)
                End If

            Case LOGIN_WINAUTH
                Dim msg As String = ""
                ' This overload receives only the message variable; no user ID or password is
                ' passed.
                If Program.UM4.AuthenticateUser(msg) Then
                    If chkSaveLogin.Checked Then
                        ' Save login
                        My.Settings.UM4_LoginMode = _currentLoginMode
                        My.Settings.UM4_LoginID = String.Empty
                        My.Settings.UM4_LoginPassword = String.Empty
                        My.Settings.Save()
                    Else
                        My.Settings.UM4_LoginMode = "NONE"
                        My.Settings.UM4_LoginID = String.Empty
                        My.Settings.UM4_LoginPassword = String.Empty
                        My.Settings.Save()
                    End If
                    CloseOK()
                Else
                    MessageBox.Show(msg)
                    Return
                End If

            Case LOGIN_STANDALONE
                Dim msg As String = String.Empty
                ' After this call the choice is stored and the dialog closes with OK; no result is
                ' checked.
                Program.UM4.AuthenticateStandalone(msg)
                If chkSaveLogin.Checked Then
                    ' Save login
                    My.Settings.UM4_LoginMode = _currentLoginMode
                    My.Settings.UM4_LoginID = String.Empty
                    My.Settings.UM4_LoginPassword = String.Empty
                    My.Settings.Save()
                Else
                    My.Settings.UM4_LoginMode = "NONE"
                    My.Settings.UM4_LoginID = String.Empty
                    My.Settings.UM4_LoginPassword = String.Empty
                    My.Settings.Save()
                End If
                CloseOK()

            ' Reached when no mode button has been clicked, or when the automatic handler picked a
            ' value not listed above.
            Case Else
                Return
        End Select

        ' Ersten Fehler markieren
        If (btnAdministrator.Checked OrElse btnManualLogin.Checked) AndAlso (txtLoginName.Text = "" OrElse txtLoginPassword.Text = "") Then
            LogOnAlertButtons.SetHighlightColor(txtLoginName, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            LogOnAlertButtons.SetHighlightColor(txtLoginPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
        End If

    End Sub

    Private Sub CloseOK()
        ' For a form shown with `ShowDialog`, setting `DialogResult` closes it and hands the value
        ' back to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Accepts `Nothing`, so callers can pass a session whose creation failed. Exceptions from
    ''' `Logoff` are swallowed so the COM release still runs. `IsComObject` is checked because
    ''' `ReleaseComObject` throws for objects that are not COM objects.
    ''' </summary>
    Private Sub ReleaseExchangeSession(ByVal session As Redemption.RDOSession)
        If session Is Nothing Then Return
        Try
            If session.LoggedOn Then session.Logoff()
        Catch ex As Exception
        End Try
        If System.Runtime.InteropServices.Marshal.IsComObject(session) Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(session)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
        ' When `SwitchMode` is False the whole application exits. Otherwise only the dialog
        ' closes, with Cancel returned to its caller.
        If Not SwitchMode Then

            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Builds its own `AbsenceManager` from the connection string in the executable's configuration
    ''' file, separate from `Program.UM4`, and hands it to the user-selection form.
    ''' </summary>
    Private Sub SelectEmployee()

        ' Formular mit Liste aller Mitarbeiter oeffnen
        Dim connectionstring As String = String.Empty
        Dim encrypter As New EvroLor.Common.Cryptor
        Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)
        Dim myapp_settings As System.Configuration.ConnectionStringsSection = _
          CType((config.GetSection("connectionStrings")), System.Configuration.ConnectionStringsSection)

        If Not myapp_settings.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") Is Nothing Then
            connectionstring = myapp_settings.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString
        End If
        ' A plain connection string starts with "Data Source". Anything else is treated as
        ' encrypted and decrypted first.
        If Not connectionstring.StartsWith("Data Source") Then
            connectionstring = encrypter.Decrypt(connectionstring)
        End If

        ' With `HandlingOption.LogOnly`, errors raised by this manager are logged and not shown.
        Dim mng As New AbsenceManager(DbEngine.SqlServer, connectionstring, New ErrorManager(HandlingOption.LogOnly))
        Dim frmUserSelection As New EvroLor.Controls.FormEvrolorUserSelection(mng, EvroLor.Controls.FormEvrolorUserSelection.modes.checkPassword)
        ' The handler is attached before the modal dialog opens, so a selection calls
        ' `AddUserToLogon` while the dialog is still open. Afterwards the handler is detached and
        ' the form is disposed.
        AddHandler frmUserSelection.Saved, New EvroLor.Controls.FormEvrolorUserSelection.SavedEventHandler(AddressOf AddUserToLogon)
        frmUserSelection.ShowCheckBoxes = False
        frmUserSelection.HidePassives = True
        frmUserSelection.ShowDialog()
        RemoveHandler frmUserSelection.Saved, New EvroLor.Controls.FormEvrolorUserSelection.SavedEventHandler(AddressOf AddUserToLogon)
        frmUserSelection.Dispose()
    End Sub

    ''' <summary>
    ''' The `Focused` check separates a click that should open the user list from other activations,
    ''' which only hide the password box and reset the name and button text.
    ''' </summary>
    Private Sub btnEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualLogin.Click
        _currentLoginMode = LOGIN_NETWORK
        ' Fehlermarkierung löschen
        LogOnAlertButtons.SetHighlightColor(txtLoginName, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        LogOnAlertButtons.SetHighlightColor(txtLoginPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        ' ist manual noch aufgrund eines fehlenden benutzers gedrückt
        If btnManualLogin.Focused Then
            SelectEmployee()
            Me.lblLoginPassword.Visible = True
            Me.txtLoginPassword.Visible = True
            btnAdministrator.Checked = False
            btnManualLogin.Checked = True
            btnAutomaticLogin.Checked = False
            txtLoginPassword.Focus()
            ' `Tag` is only ever set by `AddUserToLogon` and never cleared here. A user picked on
            ' an earlier click therefore still counts when the list is cancelled later.
            If btnManualLogin.Tag Is Nothing Then
                ' Benutzer wurde nicht ausgewählt, formular wurde geschlossen
                btnManualLogin.Checked = False
                Me.lblLoginPassword.Visible = False
                Me.txtLoginPassword.Visible = False
                btnManualLogin.Focus()
                btnManualLogin.Checked = True
            End If
        Else
            Me.lblLoginPassword.Visible = False
            Me.txtLoginPassword.Visible = False
            btnManualLogin.Text = My.Resources.WORD_ManualLogin
            Me.txtLoginName.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' The button has the same focus split as the manual button. When focused, the name box shows
    ''' "Administrator" only for display, because `btnOK_Click` always authenticates ID 0.
    ''' </summary>
    Private Sub btnAdministrator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdministrator.Click
        _currentLoginMode = LOGIN_ADMIN
        ' Fehlermarkierung löschen
        LogOnAlertButtons.SetHighlightColor(txtLoginName, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        LogOnAlertButtons.SetHighlightColor(txtLoginPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        If btnAdministrator.Focused Then
            Me.lblLoginPassword.Visible = True
            Me.txtLoginName.Text = String.Empty
            Me.txtLoginPassword.Visible = True
            btnManualLogin.Checked = False
            btnManualLogin.Text = My.Resources.WORD_ManualLogin
            Me.txtLoginName.Text = "Administrator"
            btnAdministrator.Checked = True
            btnManualLogin.Checked = False
            btnAutomaticLogin.Checked = False
            Me.txtLoginPassword.Focus()
        Else
            Me.lblLoginPassword.Visible = False
            Me.txtLoginPassword.Visible = False
            btnAdministrator.Checked = False
            Me.txtLoginName.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Picks the automatic mode from a global parameter, with blank meaning WINAUTH, then falls
    ''' back when a probe failed. For example, "STANDALONE" with `winAuthPossible` True stays
    ''' STANDALONE, but with it False becomes EXCHANGE. Whether the fallback mode is itself possible
    ''' is not rechecked.
    ''' </summary>
    Private Sub btnAutomaticLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutomaticLogin.Click
        _currentLoginMode = Program.UM4.GetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE")
        If String.IsNullOrWhiteSpace(_currentLoginMode) Then
            _currentLoginMode = LOGIN_WINAUTH
        End If
        ' entscheiden welches login klappen kann
        If _currentLoginMode = LOGIN_EXCHANGE Then
            ' user-login  is exchange basiert
            If exAuthPossible = False Then
                ' exchange login nicht möglich versuche WINAUTH
                _currentLoginMode = LOGIN_WINAUTH
            End If
        Else
            ' default winauth 
            If winAuthPossible = False Then
                ' winauth  geht nicht versuche exchange
                _currentLoginMode = LOGIN_EXCHANGE
            End If
        End If
        ' All credential inputs are hidden and cleared, so values typed for another mode cannot
        ' carry over into this one.
        lblLoginName.Visible = False
        lblLoginPassword.Visible = False
        txtLoginName.Visible = False
        txtLoginName.Text = String.Empty
        txtLoginPassword.Visible = False
        txtLoginPassword.Text = String.Empty
        btnManualLogin.Text = My.Resources.WORD_ManualLogin
        btnAdministrator.Checked = False
        btnManualLogin.Checked = False
        btnAutomaticLogin.Checked = True
    End Sub

    ''' <summary>
    ''' Repeats the click handler's mode choice and reset, then authenticates at once instead of
    ''' waiting for OK. Unlike `btnOK_Click`, only EXCHANGE is handled separately; every other mode,
    ''' STANDALONE included, takes the Windows path.
    ''' </summary>
    Private Sub btnAutomaticLogin_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutomaticLogin.DoubleClick
        _currentLoginMode = Program.UM4.GetGlobalParameter("DEFAULT_AUTOMATIC_LOGIN_TYPE")
        If String.IsNullOrWhiteSpace(_currentLoginMode) Then
            _currentLoginMode = LOGIN_WINAUTH
        End If

        ' entscheiden welches login klappen kann
        If _currentLoginMode = LOGIN_EXCHANGE Then
            ' user-login  is exchange basiert
            If exAuthPossible = False Then
                ' exchange login nicht möglich versuche WINAUTH
                _currentLoginMode = LOGIN_WINAUTH
            End If
        Else
            ' default winauth 
            If winAuthPossible = False Then
                ' winauth  geht nicht versuche exchange
                _currentLoginMode = LOGIN_EXCHANGE
            End If
        End If

        lblLoginName.Visible = False
        lblLoginPassword.Visible = False
        txtLoginName.Visible = False
        txtLoginName.Text = String.Empty
        txtLoginPassword.Visible = False
        txtLoginPassword.Text = String.Empty
        btnManualLogin.Text = My.Resources.WORD_ManualLogin
        btnAdministrator.Checked = False
        btnManualLogin.Checked = False
        btnAutomaticLogin.Checked = True

        If _currentLoginMode = LOGIN_EXCHANGE Then
            ' user-login  is exchange basiert
            Dim appExchSes As Redemption.RDOSession
            appExchSes = Nothing
            Try
                appExchSes = RedemptionLoader.new_RDOSession()
                appExchSes.Logon()
            Catch ex As Exception
                ' A failed mailbox logon returns silently, leaving the dialog open with the
                ' automatic button checked.
                ReleaseExchangeSession(appExchSes)
                Return
            End Try
            If Not appExchSes Is Nothing Then
                Dim msg As String = ""
                Dim authenticated As Boolean = Program.UM4.AuthenticateUserByExchangeID(appExchSes.CurrentUser.Address, msg)
                ReleaseExchangeSession(appExchSes)
                If authenticated Then
                    If chkSaveLogin.Checked Then
                        ' Save login
                        My.Settings.UM4_LoginMode = _currentLoginMode
                        My.Settings.UM4_LoginID = String.Empty
                        My.Settings.UM4_LoginPassword = String.Empty
                        My.Settings.Save()
                    Else
                        My.Settings.UM4_LoginMode = "NONE"
                        My.Settings.UM4_LoginID = String.Empty
                        My.Settings.UM4_LoginPassword = String.Empty
                        My.Settings.Save()
                    End If
                    CloseOK()
                    ' The form is disposed right after `DialogResult` is set, on both successful
                    ' paths.
                    Me.Dispose()
                Else
                    MessageBox.Show(msg)
                    Return
                End If
            End If
        Else
            ' default winauth user login
            Dim msg As String = ""
            If Program.UM4.AuthenticateUser(msg) Then
                If chkSaveLogin.Checked Then
                    ' Save login
                    My.Settings.UM4_LoginMode = _currentLoginMode
                    My.Settings.UM4_LoginID = String.Empty
                    My.Settings.UM4_LoginPassword = String.Empty
                    My.Settings.Save()
                Else
                    My.Settings.UM4_LoginMode = "NONE"
                    My.Settings.UM4_LoginID = String.Empty
                    My.Settings.UM4_LoginPassword = String.Empty
                    My.Settings.Save()
                End If
                CloseOK()
                Me.Dispose()
            Else
                MessageBox.Show(msg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the first user is used, and it must be an EvroLor.UserManagement.User or the cast
    ''' throws. Example: the button reads "&lt;FirstName&gt; &lt;SurName&gt; (&lt;OrgUnit&gt;)" and
    ''' the name box reads "&lt;FirstName&gt; &lt;SurName&gt;".
    ''' </summary>
    Private Sub AddUserToLogon(ByVal users As List(Of EvroLor.Utils.AbsenceUser))
        ' A null or empty list changes nothing, so any earlier selection and its `Tag` remain in
        ' place.
        If Not users Is Nothing AndAlso users.Count > 0 Then
            btnManualLogin.Text = CType(users(0), EvroLor.UserManagement.User).FirstName & " " & CType(users(0), EvroLor.UserManagement.User).SurName & " (" & CType(users(0), EvroLor.UserManagement.User).OrgUnit.Name & ")"
            ' `btnOK_Click` reads the ID from this object both to authenticate and to store a
            ' remembered login.
            btnManualLogin.Tag = users(0)
            txtLoginName.Text = CType(users(0), EvroLor.UserManagement.User).FirstName & " " & CType(users(0), EvroLor.UserManagement.User).SurName
        End If
    End Sub

    ''' <summary>
    ''' Read only by `btnClose_Click`. A caller sets it before showing the dialog to stop Cancel
    ''' from exiting the application.
    ''' </summary>
    Public Property SwitchMode As Boolean
        Get
            Return _switchMode
        End Get
        Set(ByVal value As Boolean)
            _switchMode = value
        End Set
    End Property

    Private Sub btnDBConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDBConnection.Click
        Dim frm As New FormDBConnection()
        frm.showRestartInfo = False
        ' Confirming new connection settings restarts the application, so everything reloads with
        ' them, including the probes run in Load.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Application.Restart()
        End If
        frm.Dispose()

    End Sub
End Class
