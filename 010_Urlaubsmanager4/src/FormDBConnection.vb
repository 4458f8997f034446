' Lets the user pick a SQL Server, an authentication mode and a database, then test that
' connection, store it encrypted in the application's config file, or export it as a named XML
' connection file. On load the form fills its controls from the stored connection string or from
' PredefinedConnectionString. The controls are the only working copy of the connection: every
' action rebuilds a connection string from the server text, the database selection, chkUseNT and
' the credential boxes. The database list can only be filled once a server and, without Windows
' login, a user name and password are entered.
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Configuration
Imports EvroLor.Common

''' <summary>
''' Keeps the code-analysis rule about string literals from flagging the German message texts
''' written directly in this form.
''' </summary>
<CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303:Zeichenfolgenliterale auf eine lokalisierte Ressource bereitstellen")>
Public Class FormDBConnection

    ''' <summary>
    ''' Encrypts the connection string before it is written to the config file and decrypts it again
    ''' in the Load handler.
    ''' </summary>
    Private crypt As New Cryptor
    ''' <summary>
    ''' Must be set through PredefinedConnectionString before the form loads, because only the Load
    ''' handler reads it.
    ''' </summary>
    Private _preDefinedConnectionString As String = String.Empty
    ''' <summary>
    ''' Set to True after the database list has been read and reset to False whenever the server
    ''' selection or text changes.
    ''' </summary>
    Private loadDBSchalter As Boolean = False

    ''' <summary>
    ''' Public so callers can turn off the restart notice shown after a successful save, for example
    ''' when the form is opened from setup.
    ''' </summary>
    Public showRestartInfo As Boolean = True

    ''' <summary>
    ''' Set while the save-to-file code selects the new entry itself, so the selection handler does
    ''' not reload the fields from it.
    ''' </summary>
    Private blockFileLoad As Boolean = False

    Private Sub FormDBConnection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.cboFileSelect.Items.Clear()
        ' Saved connection files are offered in cboFileSelect; choosing one fills the form through
        ' cboFileSelect_SelectedIndexChanged.
        Dim connections() = CrossApplicationSettings.SavedConnections.Connections.ToArray()
        Me.cboFileSelect.Items.AddRange(connections)
        Dim connection As String = String.Empty
        'Daten vorbelegen
        Dim connectionStringSection As ConnectionStringsSection = CType(ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).GetSection("connectionStrings"), ConnectionStringsSection)

        ' Reads the stored connection string by its settings key; if the key is missing,
        ' connection stays empty and nothing is prefilled.
        If Not connectionStringSection.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") Is Nothing Then
            connection = connectionStringSection.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString
        End If

        ' A predefined string replaces the stored one only when it is plain text starting with
        ' "Data Source", so an encrypted value passed in is ignored.
        If _preDefinedConnectionString.StartsWith("Data Source") Then
            connection = _preDefinedConnectionString
        End If

        If connection <> String.Empty Then
            ' Values that do not start with "Data Source" are treated as encrypted and decrypted
            ' first; plain strings are split as they are.
            If Not connection.StartsWith("Data Source") And connection <> String.Empty Then
                connection = crypt.Decrypt(connection)
            End If
            ' Splitting on ";" gives key=value parts; the part count then decides whether SQL
            ' login data is expected.
            Dim connstrs() As String = connection.Split(CChar(";"))

            'To support old PCS
            If connstrs.Length = 4 Then

                ' Four parts are read as server, catalog, user and password. Example: "Data
                ' Source=SRV;Initial Catalog=UM4;User Id=u;Password=p" has four parts; a trailing
                ' ";" adds an empty fifth part and sends the string to the other branch.
                For Each connstr As String In connstrs

                    If connstr.StartsWith("Data Source=") Then
                        Dim combBoxItem As New SimpleComboboxItem
                        ' "Data Source=" is 12 characters, so Substring(12) of "Data
                        ' Source=SRV\SQLEXPRESS" yields "SRV\SQLEXPRESS". Tag and Text hold the
                        ' same name.
                        Dim serverName As String = connstr.Substring(12)
                        combBoxItem.Tag = serverName
                        combBoxItem.Text = serverName
                        cboMSSQLServer.Items.Add(combBoxItem)
                        cboMSSQLServer.SelectedIndex = 0
                    End If

                    ' Only this key is compared ignoring case, so "USER ID=u" is accepted while
                    ' the other keys must match exactly. Substring(8) skips "User Id=".
                    If connstr.StartsWith("User Id=", StringComparison.OrdinalIgnoreCase) Then
                        Dim user As String = connstr.Substring(8)
                        txtUsername.Text = user
                    End If
                    If connstr.StartsWith("Password=") Then
                        ' Substring(9) skips "Password=", so "Password=p" gives "p".
                        Dim passwort As String = connstr.Substring(9)
                        txtPassword.Text = passwort
                    End If
                    If connstr.StartsWith("Initial Catalog=") Then
                        ' Substring(16) skips "Initial Catalog=". The catalog becomes the only
                        ' list item and is selected, so it can be used without loading the
                        ' database list.
                        Dim db As String = connstr.Substring(16)
                        cboDatabase.Items.Add(db)
                        cboDatabase.SelectedIndex = 0
                    End If
                Next

            Else
                ' Any other part count is treated as Windows authentication: only server and
                ' catalog are read, and chkUseNT is ticked below, which also disables the
                ' credential group.
                For Each connstr As String In connstrs

                    If connstr.StartsWith("Data Source=") Then
                        Dim combBoxItem As New SimpleComboboxItem
                        Dim serverName As String = connstr.Substring(12)
                        combBoxItem.Tag = serverName
                        combBoxItem.Text = serverName
                        cboMSSQLServer.Items.Add(combBoxItem)
                        cboMSSQLServer.SelectedIndex = 0
                    End If
                    If connstr.StartsWith("Initial Catalog=") Then
                        Dim db As String = connstr.Substring(16)
                        cboDatabase.Items.Add(db)
                        cboDatabase.SelectedIndex = 0
                    End If

                Next
                chkUseNT.Checked = True
                chkUseNT.Enabled = True
            End If
        End If



    End Sub

    ''' <summary>
    ''' Fills the server list from a table whose first column is the server name and second the
    ''' instance name; an empty instance gives "SRV", otherwise "SRV\INST". An empty table leaves
    ''' the list empty and shows an install hint.
    ''' </summary>
    Private Sub DisplayData(ByVal table As DataTable)
        Me.cboMSSQLServer.Items.Clear()
        For Each row In table.Rows
            Dim combBoxItem As New SimpleComboboxItem
            ' The row is late bound, so row.item(1) must exist; a DBNull instance gives an empty
            ' string from ToString and is treated like a default instance.
            If row.item(1).ToString = String.Empty Then
                combBoxItem.Text = row.item(0)
                combBoxItem.Tag = row.item(0)
            Else
                combBoxItem.Text = row.item(0) & "\" & row.item(1)
                combBoxItem.Tag = row.item(0) & "\" & row.item(1)
            End If
            Me.cboMSSQLServer.Items.Add(combBoxItem)
        Next
        If table.Rows.Count <= 0 Then
            MessageBox.Show("Kein MS-SQL Server gefunden." & vbNewLine & vbNewLine & "Bitte installieren Sie einen MS-SQL Server unter:" & vbNewLine & "Start -> Alle Programme - > EvroLor -> UrlaubsManager 4 -> Tools ->" & vbNewLine & "Microsoft SQL SERVER Installation.", "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Setting DialogResult closes a dialog and returns Cancel to the caller; if that
            ' throws, the form is closed directly instead.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' With Windows login the user name and password group is disabled and a warning label is
    ''' shown; unticking reverses both.
    ''' </summary>
    Private Sub chkUseNT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseNT.CheckedChanged
        If chkUseNT.Checked Then
            Me.grpAuthData.Enabled = False
            Me.LblAchtungWinAnmeldung.Visible = True
        Else
            Me.grpAuthData.Enabled = True
            Me.LblAchtungWinAnmeldung.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clicking the database box lists the databases of the entered server. The connection string
    ''' has no Initial Catalog, so the server's default database is used just for the query.
    ''' </summary>
    Private Sub cboDatabase_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboDatabase.MouseClick
        Try
            Dim connectionString As String
            If chkUseNT.Checked Then
                connectionString = "Data Source=" & cboMSSQLServer.Text & ";Integrated Security=True"
                ' Windows login needs no credentials, so any red highlight left by an earlier
                ' check is cleared.
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.None)
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
            Else
                ' An empty user name or password stops the lookup, marks the field red and focuses
                ' it; the existing database list is kept.
                If txtUsername.Text = String.Empty Then
                    HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                    txtUsername.Focus()
                    Return
                Else
                    HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.None)
                End If
                If txtPassword.Text = String.Empty Then
                    HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                    txtPassword.Focus()
                    Return
                Else
                    HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)
                End If
                connectionString = "Data Source=" & cboMSSQLServer.Text & ";User Id=" & txtUsername.Text & ";Password=" & txtPassword.Text
            End If
            'Loading Databases
            Using connection As New SqlConnection(connectionString)
            ' Opening the connection throws for an unreachable server or a failed login; the Catch
            ' below shows that message.
            connection.Open()
            'SQL Statement
            Using command As New SqlClient.SqlCommand("sp_databases", connection)
            'Set the CommandType
            command.CommandType = CommandType.StoredProcedure
            'Execute the command and pass the results to this SqlDataReader object
            Using dr As SqlDataReader = command.ExecuteReader
            ' The list is cleared only after the connection is open, so a failed connection keeps
            ' the previous entries.
            Me.cboDatabase.Items.Clear()
            If dr.HasRows Then
                While dr.Read
                    ' The system databases master, model, msdb and tempdb are left out, so only
                    ' user databases can be chosen.
                    If Not dr("Database_Name") = "master" AndAlso Not dr("Database_Name") = "model" AndAlso Not dr("Database_Name") = "msdb" AndAlso Not dr("Database_Name") = "tempdb" Then

                        Me.cboDatabase.Items.Add(dr("Database_Name"))
                    End If
                End While
            End If
            End Using
            End Using
            'Set Property to prevent multiple load excecutions
            loadDBSchalter = True
            'Close DB Connection
            connection.Close()
            End Using
            'If item count = 0 then there are no rights to load databases
            If cboDatabase.Items.Count = 0 Then
                ' An empty list here means sp_databases returned no user database the login may
                ' see, so a missing-rights message is shown.
                MessageBox.Show(My.Resources.WORD_DBCON_NoRights, My.Resources.WORD_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.WORD_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the same inputs as saving, then opens and closes a connection that includes the
    ''' selected catalog to prove that the login reaches that database.
    ''' </summary>
    Private Sub btnConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionTest.Click

        If chkUseNT.Checked = False Then
            If txtUsername.Text = String.Empty Then
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                txtUsername.Focus()
                Return
            Else
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            End If
            If txtPassword.Text = String.Empty Then
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                txtPassword.Focus()
                Return
            Else
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            End If

        End If

        ' A database must be selected before testing; otherwise the box is marked red and nothing
        ' is tried.
        If cboDatabase.SelectedItem = Nothing Then
            HighlighterDBCon.SetHighlightColor(cboDatabase, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            Return
        Else
            HighlighterDBCon.SetHighlightColor(cboDatabase, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        End If

        Dim connectionString As String
        If chkUseNT.Checked Then
            ' The catalog is the selected item, not the typed text, so a database name typed by
            ' hand is not used.
            connectionString = "Data Source=" & cboMSSQLServer.Text & ";Initial Catalog=" & Me.cboDatabase.SelectedItem & ";" & "Integrated Security=True"
        Else
            connectionString = "Data Source=" & cboMSSQLServer.Text & ";Initial Catalog=" & Me.cboDatabase.SelectedItem & ";" & "User Id=" & txtUsername.Text & ";" & "Password=" & txtPassword.Text
        End If
        Try
            Dim connection As New SqlConnection(connectionString)
            connection.Open()
            connection.Close()
            MessageBox.Show(My.Resources.WORD_DBCON_Successful, My.Resources.WORD_DBCON, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.WORD_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current settings as the application's connection string, encrypted, in the config
    ''' file of Urlaubsmanager4.exe in the startup folder.
    ''' </summary>
    Private Sub btnSaveConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveConnection.Click
        If chkUseNT.Checked = False Then
            If txtUsername.Text = String.Empty Then
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                txtUsername.Focus()
                Return
            Else
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            End If
            If txtPassword.Text = String.Empty Then
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                txtPassword.Focus()
                Return
            Else
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            End If
        End If


        Dim connectionString As String
        If chkUseNT.Checked Then
            connectionString = "Data Source=" & cboMSSQLServer.Text & ";Initial Catalog=" & Me.cboDatabase.SelectedItem & ";" & "Integrated Security=True"
        Else
            connectionString = "Data Source=" & cboMSSQLServer.Text & ";Initial Catalog=" & Me.cboDatabase.SelectedItem & ";" & "User Id=" & txtUsername.Text & ";" & "Password=" & txtPassword.Text
        End If

        ' The exe path is opened explicitly so the entry lands in Urlaubsmanager4.exe's config
        ' even if this form runs inside another process.
        Dim configuration As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(Application.StartupPath & "\Urlaubsmanager4.exe")
        Dim connectionStringSection As ConnectionStringsSection = CType(configuration.GetSection("connectionStrings"), ConnectionStringsSection)
        Try
            If Not connectionStringSection.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") Is Nothing Then
                ' An existing entry is overwritten and only changes are saved; a missing entry is
                ' added and the whole configuration is written with Full.
                connectionStringSection.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString = crypt.Encrypt(connectionString)
                configuration.Save(ConfigurationSaveMode.Modified)
            Else
                connectionStringSection.ConnectionStrings.Add(New ConnectionStringSettings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString", crypt.Encrypt(connectionString)))
                configuration.Save(ConfigurationSaveMode.Full)
            End If
            'Reload
            ConfigurationManager.RefreshSection("connectionStrings")
        Catch ex As Exception
            ' Writing the config file can fail when the user lacks write access to the program
            ' folder; the message asks for an administrator login and the form stays open.
            MessageBox.Show(My.Resources.WORD_Access_Refuses & ", " & My.Resources.WORD_Please_Admin_Login, My.Resources.WORD_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        If showRestartInfo = True Then
            MessageBox.Show("Bitte starten Sie den UrlaubsManager 4 neu, " & vbNewLine & "nach Änderung der Datenbank-Konfiguration", "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'For Closing from Setup
        Try
            ' Returns OK to a caller that opened the form as a dialog; if setting DialogResult
            ' throws, the form is closed instead.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Any change of server makes the loaded database list stale, so the flag is cleared on
    ''' selection and on typing.
    ''' </summary>
    Private Sub cboMSSQLServer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.SelectedIndexChanged
        'Reload Property
        loadDBSchalter = False
    End Sub



    Private Sub cboMSSQLServer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.TextChanged
        'Reload Property
        loadDBSchalter = False
    End Sub

    ''' <summary>
    ''' Looks up an application-scoped setting by name in Urlaubsmanager4.exe's config XML and
    ''' returns its value text, or an empty string when it is not found or the file cannot be read.
    ''' </summary>
    Private Function ReadMyAppScopedSetting(ByVal appSetting As String) As String
        Dim configuration As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(Application.StartupPath & "\Urlaubsmanager4.exe")
        Dim xmlDoc As XmlDocument = New XmlDocument()
        Dim i, j, k, l As Integer
        Try
            ' No resolver is set, so external DTDs or entities are not fetched while loading;
            ' whitespace is kept so a save writes back the same layout.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.PreserveWhitespace = True
            xmlDoc.Load(configuration.FilePath.Trim())

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try

            ' Walks applicationSettings, then each settings-group child, then their children,
            ' looking for "setting" elements. Whitespace nodes kept above are children too but
            ' never match the names checked.
            For i = 0 To xmlDoc.GetElementsByTagName("applicationSettings").Count - 1
                For j = 0 To xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Count - 1
                    For k = 0 To xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Item(j).ChildNodes.Count - 1
                        If xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Item(j).ChildNodes.Item(k).Name = "setting" Then
                            'See if this is the element we want. We know it is because of what is in the attributes list.
                            If xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Item(j).ChildNodes.Item(k).Attributes.Item(0).Value = appSetting Then
                                For l = 0 To xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Item(j).ChildNodes.Item(k).ChildNodes.Count - 1
                                    'Check to see if this is the node that contains the value
                                    If xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Item(j).ChildNodes.Item(k).ChildNodes.Item(l).Name = "value" Then
                                        Return xmlDoc.GetElementsByTagName("applicationSettings").Item(i).ChildNodes.Item(j).ChildNodes.Item(k).ChildNodes.Item(l).InnerText
                                    End If

                                Next
                            End If
                        End If
                    Next
                Next
            Next


            ' Reached only when no matching value was found; the loaded document is written back
            ' to the same path.
            xmlDoc.Save(configuration.FilePath.Trim())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Plain text starting with "Data Source" is used by the Load handler to prefill the form;
    ''' other values are ignored there.
    ''' </summary>
    Public Property PredefinedConnectionString() As String
        Get
            Return _preDefinedConnectionString
        End Get
        Set(ByVal value As String)
            _preDefinedConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Opening the server list enumerates servers and replaces the entries; if the enumeration
    ''' returns Nothing, the current entries stay. The wait cursor covers the search time.
    ''' </summary>
    Private Sub cboMSSQLServer_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.DropDown
        Me.Cursor = Cursors.WaitCursor

        Dim servers() As String = SqlServerList.Servers()

        If Not IsNothing(servers) Then
            'Clear dropdownlist
            Me.cboMSSQLServer.Items.Clear()

            Me.cboMSSQLServer.Items.AddRange(servers)

        End If

        ' Restore cursor
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills every field from the chosen saved connection by parsing its string with
    ''' SqlConnectionStringBuilder, so key order and spelling do not matter here.
    ''' </summary>
    Private Sub cboFileSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFileSelect.SelectedIndexChanged
        If Not blockFileLoad Then
            If Me.cboFileSelect.SelectedItem IsNot Nothing Then
                Dim connectionBuilder As New SqlClient.SqlConnectionStringBuilder(DirectCast(Me.cboFileSelect.SelectedItem, EvroLor.Common.Core.DBConnection).ConnectionString)
                ' Setting the text also fires cboMSSQLServer_TextChanged, and setting Checked
                ' updates the credential group through chkUseNT_CheckedChanged.
                Me.cboMSSQLServer.Text = connectionBuilder.DataSource
                Me.chkUseNT.Checked = connectionBuilder.IntegratedSecurity
                Me.txtUsername.Text = connectionBuilder.UserID
                Me.txtPassword.Text = connectionBuilder.Password
                Me.cboDatabase.Items.Clear()
                ' Only the saved catalog is offered; clicking the database box later reloads the
                ' full list from the server.
                Me.cboDatabase.Items.Add(connectionBuilder.InitialCatalog)
                Me.cboDatabase.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same connection string as saving and writes it, with a name, to an XML connection
    ''' file the user picks.
    ''' </summary>
    Private Sub btnCreateConnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateConnFile.Click

        If chkUseNT.Checked = False Then
            If txtUsername.Text = String.Empty Then
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                txtUsername.Focus()
                Return
            Else
                HighlighterDBCon.SetHighlightColor(txtUsername, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            End If
            If txtPassword.Text = String.Empty Then
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
                txtPassword.Focus()
                Return
            Else
                HighlighterDBCon.SetHighlightColor(txtPassword, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            End If
        End If


        Dim connectionString As String
        If chkUseNT.Checked Then
            connectionString = "Data Source=" & cboMSSQLServer.Text & ";Initial Catalog=" & Me.cboDatabase.SelectedItem & ";" & "Integrated Security=True"
        Else
            connectionString = "Data Source=" & cboMSSQLServer.Text & ";Initial Catalog=" & Me.cboDatabase.SelectedItem & ";" & "User Id=" & txtUsername.Text & ";" & "Password=" & txtPassword.Text
        End If

        ' The copy is what goes into the saved DBConnection object.
        Dim connectionStringCopy As String = connectionString

        Dim saveDialog As New SaveFileDialog
        saveDialog.Filter = "XML|*.xml"
        ' The dialog starts in the folder of the saved connections, so a new file is normally
        ' listed in cboFileSelect the next time the form loads.
        saveDialog.InitialDirectory = CrossApplicationSettings.SavedConnections.ConnectionStringLocation.FullName
        saveDialog.FileName = "EvroLor SQL-Connection.xml"
        If saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The connection's display name is the file name without extension, for example
            ' "EvroLor SQL-Connection" from "EvroLor SQL-Connection.xml".
            Dim connection As EvroLor.Common.Core.DBConnection = New EvroLor.Common.Core.DBConnection With {.Name = IO.Path.GetFileNameWithoutExtension(saveDialog.FileName),
                                                                          .ConnectionString = connectionStringCopy}
            EvroLor.Common.CrossApplicationSettings.SavedConnections.SaveConnection(connection, saveDialog.FileName)
            Me.cboFileSelect.Items.Add(connection)
            ' The new entry is selected with blockFileLoad set, so selecting it does not reparse
            ' the string and overwrite the fields just used to create it.
            blockFileLoad = True
            Me.cboFileSelect.SelectedItem = connection
            blockFileLoad = False
        End If



    End Sub
End Class
