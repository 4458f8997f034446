' Edits and tests the Exchange Web Services connection settings, which are kept as global
' parameters. Load fills the version combo and copies the stored values into the controls. Save
' writes them back and closes the form. Test builds an ExchangeService from the current, unsaved
' control values and lists the public folder root's top-level folders on the UI thread. It then
' hands the service to a background worker, which walks each folder tree and collects the folders
' whose children cannot be listed. The click handler, the worker and its completion handler share
' inExchangeTest, topLevelFolders and inaccFolders, and the flag lets the same button start or
' stop the test.
Imports Microsoft.Exchange.WebServices
Imports Microsoft.Exchange.WebServices.Data
Imports Microsoft.Exchange.WebServices.Autodiscover
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports EvroLor.Common

Public Class FormExchangeLoginData
    ''' <summary>
    ''' Combined with ewsProtocol and the server text to form the service URL when a server is
    ''' entered.
    ''' </summary>
    Private ewsPath As String = "/ews/Exchange.asmx"
    Private ewsProtocol As String = "https"
    ''' <summary>
    ''' Filled on the worker thread and read by the completion handler only after the worker has
    ''' finished.
    ''' </summary>
    Private inaccFolders As List(Of Folder)
    ''' <summary>
    ''' Set on the UI thread before the worker starts; its count becomes the progress bar maximum.
    ''' </summary>
    Private topLevelFolders As FindFoldersResults
    Private inExchangeTest As Boolean = False

    Private Sub FormExchangeLoginData_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.cboServerVersion.Items.Clear()
        Me.cboServerVersion.Items.Add(My.Resources.TEXT_Exchange2007AndOlder)
        ' The items must exist before LoadData sets the combo text to one of them.
        Me.cboServerVersion.Items.Add(My.Resources.TEXT_Exchange2010AndNewer)

        LoadData()
    End Sub

    Private Sub LoadData()
        Me.txtServer.Text = UM4.GetGlobalParameter("EWS_SERVER")
        Me.chkExtServer.Checked = False
        If UM4.GetGlobalParameter("EWS_EXT_SERVER") = "1" Then
            Me.chkExtServer.Checked = True
        End If
        ' Any stored value containing "2007" selects the older entry; anything else, including an
        ' empty value, selects the newer one.
        If UM4.GetGlobalParameter("EWS_SERVER_VERSION").Contains("2007") Then
            Me.cboServerVersion.Text = My.Resources.TEXT_Exchange2007AndOlder
        Else
            Me.cboServerVersion.Text = My.Resources.TEXT_Exchange2010AndNewer
        End If
        Me.txtUserName.Text = UM4.GetGlobalParameter("EWS_USERNAME")
        Me.txtPassword.Text = UM4.GetGlobalParameter("EWS_PASSWORD")
        Me.txtDomain.Text = UM4.GetGlobalParameter("EWS_DOMAIN")
        Me.txtPrymaryDC.Text = UM4.GetGlobalParameter("EWS_PRIMARY_DC")
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        UM4.SetGlobalParameter("EWS_SERVER", Me.txtServer.Text)

        ' The checkbox is stored as "1" or "0", which matches the "1" test in LoadData.
        Dim extServer As String = "0"
        If Me.chkExtServer.Checked Then
            extServer = "1"
        End If

        ' The combo text is reduced to one of two fixed version names, by the same rule that
        ' GetTestEWSService applies.
        Dim serverVersion As String = Me.cboServerVersion.Text
        If serverVersion.Contains("2007") Then
            serverVersion = "Exchange2007_SP1"
        Else
            serverVersion = "Exchange2010_SP2"
        End If

        UM4.SetGlobalParameter("EWS_EXT_SERVER", extServer)
        UM4.SetGlobalParameter("EWS_SERVER_VERSION", serverVersion)
        UM4.SetGlobalParameter("EWS_USERNAME", Me.txtUserName.Text)
        UM4.SetGlobalParameter("EWS_PASSWORD", Me.txtPassword.Text)
        UM4.SetGlobalParameter("EWS_DOMAIN", Me.txtDomain.Text)
        UM4.SetGlobalParameter("EWS_PRIMARY_DC", Me.txtPrymaryDC.Text)

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnTest_Click(sender As System.Object, e As System.EventArgs) Handles btnTest.Click
        ' While a test runs, the button acts as Stop and only requests cancellation; the
        ' completion handler then restores the cursor, progress bar and flag.
        If Not inExchangeTest Then
            Me.Cursor = Cursors.WaitCursor
            ' Nothing means the service could not be built from the current, unsaved inputs.
            Dim service As ExchangeService = GetTestEWSService()

            If service Is Nothing Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(My.Resources.MSG_ExchangeConfig_LoginFail)
                Exit Sub
            End If
            inaccFolders = New List(Of Folder)
            Try
                ' This first call runs synchronously, so a login or connection failure shows the
                ' login-failure message before any worker starts.
                topLevelFolders = service.FindFolders(WellKnownFolderName.PublicFoldersRoot, New FolderView(Integer.MaxValue))
            Catch ex As System.Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(My.Resources.MSG_ExchangeConfig_LoginFail)
                Exit Sub
            End Try
            Me.pbTesting.Value = 0
            Me.pbTesting.Visible = True
            ' Progress is reported as a folder count, not a percentage; with five top-level
            ' folders the bar reaches 5 after the last one.
            Me.pbTesting.Maximum = topLevelFolders.Count
            Me.inExchangeTest = True
            Me.bwCalendarsTest.RunWorkerAsync(service)
            Me.btnTest.Text = My.Resources.WORD_Stop
        Else
            Me.bwCalendarsTest.CancelAsync()
            Me.btnTest.Text = My.Resources.WORD_Test
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing on any exception, including a failed autodiscover, so the caller shows one
    ''' generic login message.
    ''' </summary>
    Private Function GetTestEWSService() As Microsoft.Exchange.WebServices.Data.ExchangeService
        Try
            Dim serverVersion As String = Me.cboServerVersion.Text
            If serverVersion.Contains("2007") Then
                serverVersion = "Exchange2007_SP1"
            Else
                serverVersion = "Exchange2010_SP2"
            End If

            ' serverVersion can only be one of the two names set above, so only those two cases
            ' are reached here.
            Dim ewsVersion As ExchangeVersion
            Select Case serverVersion
                Case "Exchange2007_SP1"
                    ewsVersion = ExchangeVersion.Exchange2007_SP1
                Case "Exchange2010"
                    ewsVersion = ExchangeVersion.Exchange2010
                Case "Exchange2010_SP1"
                    ewsVersion = ExchangeVersion.Exchange2010_SP1
                Case "Exchange2010_SP2"
                    ewsVersion = ExchangeVersion.Exchange2010_SP2
                Case "Exchange2013"
                    ewsVersion = ExchangeVersion.Exchange2013
                Case "Exchange2013_SP1"
                    ewsVersion = ExchangeVersion.Exchange2013_SP1
            End Select

            Dim retSvc As ExchangeService = New ExchangeService(ewsVersion)
            retSvc.Credentials = New WebCredentials(Me.txtUserName.Text, Me.txtPassword.Text)

            Dim ewsServer As String = Me.txtServer.Text
            ' When no server is entered, the user name is passed to autodiscover as the mailbox
            ' address, and redirects are accepted only through RedirectionUrlValidationCallback.
            If ewsServer = String.Empty Then
                retSvc.AutodiscoverUrl(Me.txtUserName.Text, AddressOf RedirectionUrlValidationCallback)
            Else
                retSvc.Url = New Uri(String.Format("{0}://{1}{2}", Me.ewsProtocol, ewsServer, Me.ewsPath))
            End If

            Return retSvc
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shared because it uses no form state; autodiscover calls it for each redirect it meets.
    ''' </summary>
    Private Shared Function RedirectionUrlValidationCallback(redirectionUrl As String) As Boolean
        ' The default for the validation callback is to reject the URL.
        Dim result As Boolean = False

        Dim redirectionUri As Uri = New Uri(redirectionUrl)

        ' Validate the contents of the redirection URL. In this simple validation
        ' callback, the redirection URL is considered valid if it is using HTTPS
        ' to encrypt the authentication credentials.
        If redirectionUri.Scheme = "https" Then
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Walks the folder tree depth first. When listing the children of pfd throws
    ''' ServiceResponseException, pfd itself is recorded and its subtree is skipped. Other
    ''' exceptions reach the worker and end the test with an error.
    ''' </summary>
    Private Sub GetInaccessibleSubFolders(ByVal svc As ExchangeService, ByVal pfd As Folder)
        Try
            Dim fListFolder As FindFoldersResults = svc.FindFolders(pfd.Id, New FolderView(Integer.MaxValue))
            For Each fd As Folder In fListFolder
                ' Exits the loop at this level only; the outer levels check the flag again, and
                ' DoWork sets e.Cancel.
                If Me.bwCalendarsTest.CancellationPending Then Exit For
                GetInaccessibleSubFolders(svc, fd)
            Next
        Catch sre As ServiceResponseException
            inaccFolders.Add(pfd)
            Exit Sub
        End Try
    End Sub

    Private Sub bwCalendarsTest_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwCalendarsTest.DoWork
        Me.inExchangeTest = True
        Dim svc As ExchangeService = CType(e.Argument, ExchangeService)

        Me.inaccFolders.Clear()

        Dim i As Integer = 0
        For Each fd As Folder In Me.topLevelFolders
            If Me.bwCalendarsTest.CancellationPending Then
                e.Cancel = True
                Exit Sub
            End If
            GetInaccessibleSubFolders(svc, fd)
            i += 1
            ' The worker raises ProgressChanged on the UI thread, so the handler may set the
            ' progress bar directly.
            Me.bwCalendarsTest.ReportProgress(i)
        Next
        ' A cancel during the last folder's walk leaves the loop normally, so it is checked again
        ' here to report it as cancelled.
        If Me.bwCalendarsTest.CancellationPending Then
            e.Cancel = True
        End If
    End Sub

    Private Sub bwCalendarsTest_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bwCalendarsTest.ProgressChanged
        Me.pbTesting.Value = e.ProgressPercentage
    End Sub

    Private Sub bwCalendarsTest_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwCalendarsTest.RunWorkerCompleted
        ' An exception from the walk arrives here, and the UI is reset before the message is
        ' shown.
        If e.Error IsNot Nothing Then
            Me.Cursor = Cursors.Default
            Me.pbTesting.Visible = False
            Me.btnTest.Text = My.Resources.WORD_Test
            Me.inExchangeTest = False
            MessageBox.Show(e.Error.Message)
            Return
        End If
        If e.Cancelled Then
            Me.Cursor = Cursors.Default
            Me.pbTesting.Visible = False
            Me.btnTest.Text = My.Resources.WORD_Test
            Me.inExchangeTest = False
            Return
        End If
        Me.inExchangeTest = False
        If Me.inaccFolders.Count > 0 Then
            Dim ausgabeTxt As String = String.Empty
            ' The dash for the first entry is added only when there are two or more folders, and
            ' String.Join adds one before each later entry. So A and B become "- A", newline, "-
            ' B", while a single folder A is shown as just "A".
            If Me.inaccFolders.Count > 1 Then
                ausgabeTxt += "- "
            End If
            ausgabeTxt += String.Join(vbCrLf & "- ", (From fd As Folder In Me.inaccFolders Select fd.DisplayName))
            Me.Cursor = Cursors.Default
            Me.pbTesting.Visible = False
            Me.btnTest.Text = My.Resources.WORD_Test
            Me.inExchangeTest = False
            MessageBox.Show(My.Resources.MSG_ExchangeConfig_UnopenableFolders & vbCrLf & ausgabeTxt)
        Else
            Me.Cursor = Cursors.Default
            Me.pbTesting.Visible = False
            Me.btnTest.Text = My.Resources.WORD_Test
            Me.inExchangeTest = False
            MessageBox.Show(My.Resources.MSG_ExchangeConfig_TestSuccess)
        End If
    End Sub

End Class
