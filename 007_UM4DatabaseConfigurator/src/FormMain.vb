' Runs a setup wizard that finds a SQL Server instance, tests a login, and creates a database from
' a zipped script embedded in the program, with optional demo data. Control runs through
' WizardMain_NextButtonClick. On the connection page it calls ConnectionTest, which fills the
' database list and, on success, stores a working connection string in _cnn. On the database page
' it extracts the script to a temp folder and may drop an existing database of the same name
' through DeleteDatabase, after an optional backup. It then runs CREATE DATABASE and
' ExecuteSqlScript. _cnn is the shared state that every later step and the launch button read, so
' the connection page must succeed before the database page can work.
Imports DevComponents.DotNetBar
Imports EvroLor.DataManagement
Imports Microsoft.SqlServer.Management.Smo
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.ComponentModel
Imports Microsoft.SqlServer.Management.Common
Imports Procedure_Execution_Demo
Imports DevComponents.DotNetBar.Validator
Imports System.Text.RegularExpressions
Imports System.Security.AccessControl



Public Class FormMain

    Private _DBcon As DatabaseConnection
    ''' <summary>
    ''' Flag: Beim MS SQL Server Laden die ComboBox füllen
    ''' </summary>
    ''' <remarks></remarks>

    Private loadSRVSchalter As Boolean = False

    ''' <summary>
    ''' Globale MSSQL Server Connection
    ''' </summary>
    ''' <remarks></remarks>
    Private _cnn As String = String.Empty
    Dim servr As New Server

    '''<Summary>
    ''' cboMSSQLServer_DropDown
    ''' private Methode: ComboBox füllen mit Items 
    ''' </Summary      >
    ''' <remarks></remarks>
    Private Sub cboMSSQLServer_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.DropDown
        ' The wait cursor covers the server enumeration and is restored after the list is filled.
        Me.Cursor = Cursors.WaitCursor

        ''' Alle Server ermitteln und speichern
        Dim srvrArr As String() = SqlServerList.Servers()

        ' When the lookup returns Nothing, the existing items are kept instead of being cleared.
        If Not IsNothing(srvrArr) Then
            cboMSSQLServer.Items.Clear()
            ' Items einfügen
            cboMSSQLServer.Items.AddRange(srvrArr)
        End If
        Me.Cursor = Cursors.Default

    End Sub


    ''' <Summary>
    ''' Datenbank löschen
    ''' </Summary>
    ''' <remarks></remarks>

    Private Sub DeleteDatabase()
        Try
            ' Acts only when a database is selected. The database to drop is named by the selected
            ' item's Tag, not by txtDatabaseName. NextButtonClick calls this only when the two are
            ' equal.
            If lstDatabases.SelectedIndices.Count > 0 Then
                If MessageBox.Show("Möchten Sie die Datanbank überschreiben?", "Datenbank bereits vorhanden...",
                                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    ''' Connection aufbauen
                    Dim cnnSMO As New ServerConnection(New SqlClient.SqlConnection(_cnn))

                    ' The SMO server is opened on _cnn, so ConnectionTest must already have
                    ' succeeded.
                    Dim smoServer As New Server(cnnSMO)


                    ''' Datenbank löschen, die zuvor zu sichern ist
                    Dim dbase As New Database(smoServer, txtDatabaseName.Text)
                    dbase = New Database()

                    ' Looks up the database by name, using the selected item's Tag, in the
                    ' server's Databases collection.
                    dbase = smoServer.Databases(lstDatabases.SelectedItems(0).Tag)

                    ''' DB -Sicherung erstellen
                    BackupDataBase(smoServer, dbase)

                    ''' Löschen mit DROP 
                    dbase.Drop()

                    ''' List of Databases after deletion
                    Dim cnn As New SqlClient.SqlConnection(_cnn)
                    ' After the drop the list is rebuilt over a plain ADO.NET connection with
                    ' sp_databases, which returns one row per database in its Database_Name
                    ' column.
                    cnn.Open()
                    Dim dtr As SqlClient.SqlDataReader = New SqlClient.SqlCommand("sp_databases", cnn) With {.CommandType = CommandType.StoredProcedure}.ExecuteReader()

                    lstDatabases.Items.Clear()

                    If dtr.HasRows Then

                        While dtr.Read()

                            ' The system databases master, model, msdb and tempdb are filtered
                            ' out, so only user databases can be picked.
                            If Not dtr("Database_Name") = "master" AndAlso Not dtr("Database_Name") = "model" AndAlso Not dtr("Database_Name") = "msdb" AndAlso Not dtr("Database_Name") = "tempdb" Then

                                Dim item As New ListViewItem

                                ' The raw name is kept in Tag. lstDatabases_SelectedIndexChanged
                                ' and BackupDataBase read it back from there.
                                item.Tag = dtr("Database_Name")

                                item.Text = CStr(dtr("Database_Name"))

                                lstDatabases.Items.Add(item)
                            End If

                        End While
                    End If
                    ' The reader is closed before its connection, and the SMO connection is closed
                    ' last.
                    dtr.Close()
                    cnn.Close()
                    cnnSMO.Disconnect()

                    ' An empty list after filtering is reported to the user as missing
                    ' permissions.
                    If lstDatabases.Items.Count = 0 Then
                        MessageBox.Show("Für Sie liegen keine ausreichende Datenbankberechtigungen vor!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If


                End If
            End If

        Catch ex As Exception
            ' Any failure in the backup, drop or relisting shows the message and then ends the
            ' whole application.
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try


    End Sub

    ''' <Summary>
    ''' Datenbank sichern
    ''' </Summary>
    ''' <param name="srv"></param>
    ''' <remarks></remarks>
    Private Sub BackupDataBase(srv As Server, db As Database)

        ' The backup is optional. Answering No goes straight on to the drop in DeleteDatabase.
        If MessageBox.Show("Möchten Sie eine Sicherung Ihrer Datenbank erstellen?", "Datenbank sichern...",
                                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Dim recModel As RecoveryModel = db.DatabaseOptions.RecoveryModel

            Dim bk As New Backup

            'Specify whether you want to back up database or files or log
            bk.Action = BackupActionType.Database

            ' The description, set name and database name all come from the selected item's Tag,
            ' which is the same database that DeleteDatabase passes in.
            bk.BackupSetDescription = "Full backup of " & lstDatabases.SelectedItems(0).Tag

            'Set the backup name of the backup set
            bk.BackupSetName = lstDatabases.SelectedItems(0).Tag

            'Set the Database property to the database to be backed up
            bk.Database = lstDatabases.SelectedItems(0).Tag

            ' Jetzt ein Backup-Gerät für Ihre Sicherung 
            Dim DataBasebakDevice As BackupDeviceItem
            ' A bare file name is used. For a database "Demo" it gives "Demo.bak", which the
            ' server places in its own default backup folder, the place the success message points
            ' to.
            DataBasebakDevice = New BackupDeviceItem(lstDatabases.SelectedItems(0).Tag & ".bak", DeviceType.File)

            'Add the device to the Backup object
            bk.Devices.Add(DataBasebakDevice)

            ' Incremental
            bk.Incremental = False
            ' Haltezeit
            bk.RetainDays = 60
            ' Logsicherung
            bk.LogTruncation = BackupTruncateLogType.Truncate

            'Run the Backup
            bk.SqlBackup(srv)

            ' The path in this message is only an example for the user.
            MessageBox.Show("Ihre Datenbank wurde erfolgreich gesichert, " &
                           vbCrLf & "die Sicherungsdatei (.bak) befindet sich im Backupverzeichnis Ihres MSSQL Servers." &
                           vbCrLf & vbCrLf & _
                           "Z. Bsp.: C:\Program Files (x86)\Microsoft SQL Server\MSSQL10_50.MSSQLSERVER\MSSQL\Backup", 
                           "Sicherung erfolgreich...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <Summary>
    ''' Serverliste anzeigen
    ''' </Summary>
    ''' <param name="table"></param>
    ''' <remarks></remarks>
    Private Sub DisplayData(table As DataTable)
        ' Column 0 of the table is the server name and column 1 the instance name. Row
        ' ("PC1","SQLEXPRESS") gives Tag "PC1\SQLEXPRESS" and Text "PC1 (SQLEXPRESS)". Row
        ' ("PC1","") gives Tag "PC1" and Text "PC1 ()". ConnectionTest reads the Tag when the text
        ' contains "(".
        cboMSSQLServer.Items.Clear()
        For Each row As Object In table.Rows
            Dim comboItem As New ComboBoxItem
            If row.item(1).ToString() = String.Empty Then
                comboItem.Tag = row.item(0)
            Else
                comboItem.Tag = row.item(0) & "\" & row.item(1)
            End If
            comboItem.Text = row.item(0).ToString & " (" & row.item(1).ToString & ")"
            cboMSSQLServer.Items.Add(comboItem)
            ' The flag becomes True as soon as at least one server row has been added.
            loadSRVSchalter = True
        Next

        'Kein Eintrag vorhanden
        If Not table.Rows.Count > 0 Then
            MessageBox.Show("Kein MS-SQL Server gefunden." & vbCrLf & vbCrLf &
                            "Bitte installieren Sie einen MS-SQL Server unter:" & vbCrLf &
                            "Start -> Alle Programme - > EvroLor -> UrlaubsManager 4 -> Tools ->" & vbCrLf & "Microsoft SQL SERVER Installation.", "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The loading label and the cursor are reset whether or not any server was found.
        lblLaden.Text = String.Empty
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub chkUseNT_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkUseNT.CheckedChanged
        ' Windows authentication disables the user and password group and clears their red
        ' highlights, so no old validation marks stay visible.
        If chkUseNT.Checked Then
            grpAuthData.Enabled = False
            HighlighterDBcon.SetHighlightColor(txtUserName, eHighlightColor.None)
            HighlighterDBcon.SetHighlightColor(txtPassword, eHighlightColor.None)
        Else
            grpAuthData.Enabled = True
        End If
    End Sub

    ''' <Summary>
    ''' MSSQL Connetcion TEST!
    ''' </Summary>
    ''' <remarks></remarks>
    Private Sub ConnectionTest()
        ' Builds a connection string from the form, fills lstDatabases from it, and then verifies
        ' it once more before storing it in _cnn. Each early Exit Sub on a validation failure
        ' leaves _cnn unchanged.
        Dim ConStr As String = Nothing

        If chkUseNT.Checked Then
            ''' TEST: Keine ComboBox gefüllt 
            If cboMSSQLServer.Text = String.Empty Then
                HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.Red)
                Exit Sub
            Else
                HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.None)
            End If

            ''' Erstzeinstellung: Item - Text, 
            ''' [Neue] Relase Auswahl ComboItem - Tag, im Text der Servername drin: -> Tag auslesen
            Dim srvName As String = cboMSSQLServer.Text
            '   '' JETZT InitialCatalog für kommende Connection 
            If cboMSSQLServer.Text.Contains("(") AndAlso TypeOf cboMSSQLServer.SelectedItem Is ComboBoxItem Then
                ' When a list item is selected and its text contains "(", the Tag holds the real
                ' data source. For example, "PC1 (SQLEXPRESS)" becomes "PC1\SQLEXPRESS". Text
                ' typed without parentheses is used as it stands.
                srvName = CType(cboMSSQLServer.SelectedItem, ComboBoxItem).Tag.ToString()
            End If

            ' Integrated Security connects as the Windows account running this process.
            ConStr = "Data Source=" & srvName & ";Integrated Security=True"
            ''' UserID und Passwort-NULL Setzen
            HighlighterDBcon.SetHighlightColor(txtUserName, eHighlightColor.None)
            HighlighterDBcon.SetHighlightColor(txtPassword, eHighlightColor.None)
        Else
            ' With a SQL login, the user name, password and server are checked in that order. The
            ' first empty field is highlighted red and the method returns.
            If txtUserName.Text = String.Empty Then
                HighlighterDBcon.SetHighlightColor(txtUserName, eHighlightColor.Red)
                txtUserName.Focus()
                Exit Sub
            Else
                HighlighterDBcon.SetHighlightColor(txtUserName, eHighlightColor.None)
            End If

            If txtPassword.Text = String.Empty Then
                HighlighterDBcon.SetHighlightColor(txtPassword, eHighlightColor.Red)
                txtPassword.Focus()
                Exit Sub
            Else
                HighlighterDBcon.SetHighlightColor(txtPassword, eHighlightColor.None)
            End If

            ''' TEST: Keine ComboBox gefüllt 
            If cboMSSQLServer.Text = String.Empty Then
                HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.Red)
                Exit Sub
            Else
                HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.None)
            End If

            ''' Erstzeinstellung: Item - Text, 
            ''' [Neue] Relase Auswahl ComboItem - Tag, im Text der Servername drin: -> Tag auslesen
            Dim srvName As String = cboMSSQLServer.Text
            ''' JETZT InitialCatalog für kommende Connection 
            If cboMSSQLServer.Text.Contains("(") AndAlso TypeOf cboMSSQLServer.SelectedItem Is ComboBoxItem Then
                srvName = CType(cboMSSQLServer.SelectedItem, ComboBoxItem).Tag.ToString()
            End If

            ' The builder quotes a user name or password that contains ";" or "=", so such values
            ' cannot split the connection string.
            ConStr = New SqlClient.SqlConnectionStringBuilder With {.DataSource = srvName, .UserID = txtUserName.Text, .Password = txtPassword.Text}.ConnectionString
        End If

        Try
            '' JETZT database drin: ermitteln
            ' List of Databases
            Dim cn As New SqlClient.SqlConnection(ConStr)
            cn.Open()
            ' Same sp_databases listing as in DeleteDatabase, but on the connection string that
            ' has just been built.
            Dim dr As SqlClient.SqlDataReader = New SqlClient.SqlCommand("sp_databases", cn) With {.CommandType = CommandType.StoredProcedure}.ExecuteReader()
            ' The list is cleared only when rows come back, so an empty result keeps the previous
            ' entries.
            If dr.HasRows Then

                lstDatabases.Items.Clear()

                While dr.Read()

                    If Not dr("Database_Name") = "master" AndAlso Not dr("Database_Name") = "model" AndAlso Not dr("Database_Name") = "msdb" AndAlso Not dr("Database_Name") = "tempdb" Then

                        Dim item As New ListViewItem

                        item.Tag = dr("Database_Name")

                        item.Text = CStr(dr("Database_Name"))

                        lstDatabases.Items.Add(item)
                    End If

                End While
            End If


            ' Errors while listing are swallowed here. The open test below reports them to the
            ' user.
            cn.Close()
            cn.Dispose()

        Catch ex As Exception
            ''Connection nicht möglich
        End Try

        '' ComboBox gefüllt?
        If cboMSSQLServer.Text = String.Empty Then
            HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.Red)
            Exit Sub
        Else
            HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.None)
        End If


        ''' Local prüfen sonst User ID und Passwort NT 
        If Not chkUseNT.Checked Then
            If txtUserName.Text = String.Empty Then
                HighlighterDBcon.SetHighlightColor(txtUserName, eHighlightColor.Red)
                txtUserName.Focus()
                Exit Sub
            Else
                HighlighterDBcon.SetHighlightColor(txtUserName, eHighlightColor.None)
            End If

            If txtPassword.Text = String.Empty Then
                HighlighterDBcon.SetHighlightColor(txtPassword, eHighlightColor.Red)
                txtPassword.Focus()
                Exit Sub
            Else
                HighlighterDBcon.SetHighlightColor(txtPassword, eHighlightColor.None)
            End If

        End If

        Try
            ''' Connectiontest 
            Dim cn As New SqlClient.SqlConnection(ConStr)
            ' Opening and closing again is the actual test. Only on success is ConStr stored in
            ' _cnn for the later steps.
            cn.Open()
            cn.Close()
            cn.Dispose()

            ''Connection erfolgt - Connection global zwischenspeichern
            _cnn = ConStr
        Catch myEx As Exception
            ''''Connection Resetten
            Dim myInfo As String = myEx.Message
            ' The error text is appended to the label. NextButtonClick clears the label at the
            ' start of each click.
            lblHinweisConnection.Text += myInfo
            lblHinweisConnection.ForeColor = Color.Red
            ' On failure _cnn is cleared, and NextButtonClick checks it to keep the wizard on the
            ' connection page.
            _cnn = String.Empty

        End Try


    End Sub

    Private Sub cboMSSQLServer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.SelectedIndexChanged
        ' A SelectedIndex of -1 means typed text, so the red highlight is removed only when a
        ' listed item is chosen.
        If cboMSSQLServer.SelectedIndex > -1 Then
            HighlighterDBcon.SetHighlightColor(cboMSSQLServer, eHighlightColor.None)
        End If
    End Sub

    ''' <summary>
    ''' Runs before the wizard changes page, and setting e.Cancel keeps the current page. Visible
    ''' pages decide which step runs. The new-server option is checked first and ends the program.
    ''' </summary>
    Private Sub WizardMain_NextButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardMain.NextButtonClick
        lblHinweisConnection.Text = String.Empty

        If rbtnNewSQL.Checked = True Then
            MessageBox.Show("Das Installationsprogramm wird jetzt geschlossen." & vbCrLf &
            "Bitte starten Sie nach der MS SQL Server Installation" & vbCrLf &
                       "die Datenbank-Konfiguration unter" & vbCrLf &
                       "Start -> Erstellen oder unter" & vbCrLf &
                       "Start -> Alle Programme -> EvroLor -> UrlaubsManager 4 ->" & vbCrLf & " Datenbank -> Erstellen.", "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Starts the bundled SQL Server setup from SQLInstallationFiles under the startup
            ' folder. It installs a named instance with SQL authentication enabled, then cancels
            ' navigation and exits.
            System.Diagnostics.Process.Start(Application.StartupPath & "\SQLInstallationFiles\setup.exe", "INSTANCENAME=EVROLORUM4 ADDLOCAL=SQL_Engine,SQL_Data_Files,SQL_Replication " _
            & "SECURITYMODE=SQL SAPWD=demoadmin DISABLENETWORKPROTOCOLS=0")
            e.Cancel = True
            ' Setting InstSQL to False makes the next start preselect the existing-server option
            ' in FormMain_Load.
            My.Settings.InstSQL = False
            My.Settings.Save()
            Me.Close()
            Application.Exit()
        End If

        If WizardPage2.Visible = True Then
            'Connectiondaten testen
            Me.Cursor = Cursors.WaitCursor
                ConnectionTest()
            Me.Cursor = Cursors.Default
            ' An empty _cnn after the test keeps the wizard on this page and shows a hint.
            If _cnn = String.Empty Then
                lblHinweisConnection.Text += "Keine Datenbankverbindung vorhanden" & vbCrLf
                lblHinweisConnection.ForeColor = Color.Red
                e.Cancel = True
            End If
        End If ' WizardPage2.Visible 

        If WizardPage3.Visible = True Then
            Dim unzippedSQLScript As String = String.Empty
            Dim targetEmbeddedResource As String = String.Empty
            'Arbeitsverzeichnis Datenbankscript erstellen
            If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4") Then
                Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4")
            End If
            If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript") Then
                Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript")
            End If

            'Datenbankerstellungsscript temporär schreiben
            Dim memstr As New MemoryStream(My.Resources.UM4_CREATE_DB)
            ' The embedded resource bytes are written to UM4_CREATE_DB.UM4, which Unzip then reads
            ' as a zip archive.
            Dim writestr As FileStream = File.OpenWrite(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript\UM4_CREATE_DB.UM4")
            memstr.WriteTo(writestr)
            writestr.Close()
            unzippedSQLScript = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript\UM4_CREATE_DB.UM4"
            Try
                ' Extracts into the same folder. ExecuteSqlScript below expects UM4_CREATE_DB.sql
                ' there and, for demo data, UM4_CREATE_DB_DemoData.sql as well.
                Unzip(unzippedSQLScript, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript\")
            Catch ex As Exception
                ' Any extraction failure is shown as an access problem and closes the application.
                MessageBox.Show("Zugriff auf das Benutzerverzeichnis verweigert, bitte starten Sie die Datenbankerstellung als Administrator", "UrlaubsManager 4", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Me.Close()
                Me.Dispose()
                Application.Exit()
                Exit Sub
            End Try


            Try
                'Datenbank löschen: SMO
                If lstDatabases.SelectedItems.Count > 0 Then
                    ' An existing database is dropped only when the selected item equals the typed
                    ' name. If the user declines the prompt in DeleteDatabase, CREATE DATABASE
                    ' fails on the name already in use, and the catch below shows the server's
                    ' message.
                    If lstDatabases.SelectedItems(0).Tag = txtDatabaseName.Text Then
                        DeleteDatabase()
                    End If
                End If

                Dim comm As New SqlClient.SqlCommand
                ' Datenbank erstellen: Globale Connection
                Dim cnn As New SqlClient.SqlConnection(_cnn) 'Auto Close-Ein/Ausschalten? Temp-DBs
                comm.Connection = cnn
                comm.CommandType = CommandType.Text
                ' The name is bracket-quoted with "]" doubled, so "My]DB" becomes [My]]DB] and
                ' cannot close the identifier early. An empty name gives [], which fails and is
                ' handled in the catch below.
                comm.CommandText = "CREATE DATABASE [" & txtDatabaseName.Text.Replace("]", "]]") & "]"
                cnn.Open()
                Try
                    comm.ExecuteNonQuery()
                Finally
                    cnn.Close()
                End Try

                '''*********Type Script ausführen, SQL Anweisungen ausführen, Script lesen GO drin, DB erstellen

                'Global connection string
                cnn = New SqlClient.SqlConnection(New SqlClient.SqlConnectionStringBuilder(_cnn) With {.InitialCatalog = txtDatabaseName.Text}.ConnectionString)
                ' The command is reused on a new connection whose InitialCatalog is the new
                ' database, so the script's statements run inside it.
                comm.Connection = cnn

                'Datenbank erstellen
                ExecuteSqlScript(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript\UM4_CREATE_DB.sql", cnn, comm)
                'Demodaten einfügen!
                If ChkDemoData.CheckState = CheckState.Checked Then
                    ' The demo-data script runs only when the box is checked, and always after the
                    ' schema script.
                    ExecuteSqlScript(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript\UM4_CREATE_DB_DemoData.sql", cnn, comm)
                End If
                cnn.Dispose()
                Try
                    ' The desktop shortcut is removed after success. If the delete fails, nothing
                    ' happens.
                    My.Computer.FileSystem.DeleteFile(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "UM4 Datenbank erstellen.lnk"))
                Catch ex As Exception

                End Try


            Catch ex As Exception
                ' Every failure in the drop, create or script steps lands here. An empty name is
                ' reported as missing input, and other errors show the exception text. Both keep
                ' the page and delete the temp files.
                If txtDatabaseName.Text = String.Empty Then
                    lblHinweis.Text = "Bitte geben Sie einen Datenbanknamen ein"
                    txtDatabaseName.Focus()
                    HighlighterDBcon.SetHighlightColor(txtDatabaseName, eHighlightColor.Red)
                    e.Cancel = True
                    DeleteTemp()
                    Exit Sub
                Else
                    HighlighterDBcon.SetHighlightColor(txtDatabaseName, eHighlightColor.None)
                    lblHinweis.Text = ex.Message
                    lblHinweis.ForeColor = Color.Red
                    e.Cancel = True
                    DeleteTemp()
                    Exit Sub
                End If
            End Try
            HighlighterDBcon.SetHighlightColor(txtDatabaseName, eHighlightColor.None)
        End If

        lblHinweis.Text = String.Empty
        ' Reached after every successful Next click, on any page. DeleteFileSafe ignores files
        ' that do not exist.
        DeleteTemp()
    End Sub


    ''' <summary>
    ''' cmd must already be bound to cnn, and cnn must be closed on entry, because this method opens
    ''' it and closes it again in the Finally.
    ''' </summary>
    Private Sub ExecuteSqlScript(sqlFilePath As String, cnn As SqlClient.SqlConnection, ByVal cmd As SqlClient.SqlCommand)

        Dim ReadString As StreamReader = New StreamReader(sqlFilePath)

        Dim n As Integer = 0

        ' The whole script is split on lines that hold only GO, ignoring case and surrounding
        ' whitespace. GO is a client-side batch separator, not SQL. A CRLF is appended so that a
        ' final GO line also matches. "A\r\nGO\r\nB\r\n" yields the batches "A" and "B".
        Dim completeScript As String = ReadString.ReadToEnd()
        ReadString.Close()
        ReadString.Dispose()

        ' split script on GO command
        Dim commandStrings As [String]() = Regex.Split(completeScript &
   vbCr & vbLf,
   "^\s*GO\s*$", RegexOptions.Multiline Or _
                             RegexOptions.IgnoreCase)

        cnn.Open()
        Try
        ' Execute each command 

        For n = 0 To commandStrings.Length - 1
            'Leerzeile
            cmd.CommandText = commandStrings.GetValue(n)
            ' Blank batches, such as two GO lines in a row, are skipped. The first failing batch
            ' throws to the caller, and the batches before it stay applied.
            If Not cmd.CommandText.Trim() = String.Empty Then
                cmd.ExecuteNonQuery()
            End If

        Next
        Finally
            cnn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Only the three known files are removed. The folders are kept.
    ''' </summary>
    Private Sub DeleteTemp()
        Dim dirInfo As DirectoryInfo = New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\DBScript")
        'Datenbank-Vorlage löschen
        DeleteFileSafe(dirInfo.FullName & "\UM4_CREATE_DB.sql")
        DeleteFileSafe(dirInfo.FullName & "\UM4_CREATE_DB_DemoData.sql")
        DeleteFileSafe(dirInfo.FullName & "\UM4_CREATE_DB.UM4")
    End Sub


    ''' <summary>
    ''' Returns True only when a file existed and was deleted. A missing file is not an error.
    ''' </summary>
    Private Function DeleteFileSafe(fileFullName As String) As Boolean
        Dim fi As FileInfo = New FileInfo(fileFullName)
        If fi.Exists Then
            fi.Delete()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' searchFor is a regular expression, not literal text, and replaceWith may refer to groups
    ''' such as $1. Only an IOException returns False. Other exceptions propagate.
    ''' </summary>
    Private Function ReplaceStringInFile(ByVal filePath As String, ByVal searchFor As String, ByVal replaceWith As String) As Boolean

        Try

            ''' Read the file as one string.
            Dim myFile As System.IO.StreamReader = New System.IO.StreamReader(filePath)
            ' The reader is closed before the writer opens the same path, since both hold the file
            ' while open.
            Dim myString As String = myFile.ReadToEnd()

            ''' Replace the target string.
            myString = Regex.Replace(myString, searchFor, replaceWith)

            ''' Close the file.
            myFile.Close()

            ''' Write the entire string back out to the source file, replacing it with the new text.
            Dim newFile As System.IO.StreamWriter = New System.IO.StreamWriter(filePath)
            newFile.Write(myString)

            ''' Close the file again.
            newFile.Close()

            Return True

        Catch ioEx As System.IO.IOException

            Return False

        End Try

    End Function


    ''' <summary>
    ''' dest is joined to each entry name by plain concatenation, so it must end with a backslash.
    ''' Each entry is copied in 2048-byte chunks.
    ''' </summary>
    Private Sub Unzip(source As String, dest As String)

        Dim zipFile As String = source
        Dim unzipFolder As String = dest

        Dim inStream As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(zipFile))
        Dim zipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim outStream As FileStream
        Dim dataBuffer(2047) As Byte
        Dim size As Integer

        Try
        Do
            zipEntry = inStream.GetNextEntry
            If zipEntry Is Nothing Then
                Exit Do
            End If
            outStream = File.Create(unzipFolder + zipEntry.Name, 2048)
            Try
            Do
                ' Read returns 0 at the end of the current entry. GetNextEntry then moves on to
                ' the next entry.
                size = inStream.Read(dataBuffer, 0, 2048)
                If size = 0 Then
                    Exit Do
                End If
                outStream.Write(dataBuffer, 0, size)
            Loop
            Finally
                outStream.Close()
            End Try
        Loop
        Finally
            inStream.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Cancel and Finish both close and dispose the form.
    ''' </summary>
    Private Sub WizardMain_CancelButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardMain.CancelButtonClick
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub WizardMain_FinishButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardMain.FinishButtonClick
        Me.Close()
        Me.Dispose()
    End Sub


    Private Sub lstDatabases_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDatabases.SelectedIndexChanged
        If lstDatabases.SelectedItems.Count > 0 Then
            ' Copies the chosen database's name into the name box. NextButtonClick compares the
            ' two to decide on a drop.
            txtDatabaseName.Text = lstDatabases.SelectedItems(0).Tag
        End If
    End Sub

    Private Sub lblUserPaper_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblUserPaper.LinkClicked
    End Sub

    ''' UM4 mit Params starten 
    Private Sub btnCreateConnection_Click(sender As Object, e As EventArgs) Handles btnCreateConnection.Click
        ' Starts the main program in the startup folder with SETDATABASE set to _cnn plus the
        ' catalog, all in double quotes. For example: SETDATABASE="Data Source=PC1;Integrated
        ' Security=True;Initial Catalog=Demo".
        Process.Start(IO.Path.Combine(Application.StartupPath, "Urlaubsmanager4.exe"), "SETDATABASE=" & Chr(34) & _cnn & ";Initial Catalog=" & txtDatabaseName.Text & Chr(34))
        Me.Close()
        Application.Exit()
    End Sub

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The saved InstSQL setting picks which radio button starts checked.
        If My.Settings.InstSQL = True Then
            rbtnHasSQL.Checked = False
            rbtnNewSQL.Checked = True
        Else
            rbtnNewSQL.Checked = False
            rbtnHasSQL.Checked = True
        End If
    End Sub
End Class
