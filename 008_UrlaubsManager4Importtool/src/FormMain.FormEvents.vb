' Event handlers and helpers for the main form, covering SQL Server connection setup, a conversion
' of hour strings to minutes, temp-file cleanup and import status. DisplayData fills the server
' list. A click on the database box lists that server's user databases and sets loadDBSchalter, so
' the list is queried only once. Selecting or typing a server clears the flag so the next click
' queries again. The connection test opens a connection with the entered data and only on success
' stores the string in _cnn and enables btnPruefen.
#Region "Imports"

Imports System.IO
Imports System.Runtime.InteropServices
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Deployment.Application
Imports System.Reflection
Imports DevComponents.DotNetBar

Imports UrlaubsManager4_Importtool.Manager
Imports Evrolor.Tools.ErrorManagement.ErrorHandling
Imports DevComponents.DotNetBar.Validator

#End Region

Partial Public Class FormMain

#Region "Private Methods"

    ''' <summary>
    ''' Converts a decimal hour string with "." as separator into whole minutes, reading the digits
    ''' itself once a point is present. For "7.5": point=1, i starts at 0, so 7·10^0 + 5·10^-1 =
    ''' 7.5, then 7.5·60 = 450. At most three digits after the point are read, because the loop
    ''' stops at index point+3.
    ''' </summary>
    Private Function CalculateMinutes(hours As String) As Integer
        Dim mins As Decimal = 0

        ' A negative value starts at index 1 to skip the sign, and its exponent is point-2 because
        ' the sign occupies one place before the point. For "-1.25": 1 + 0.2 + 0.05 = 1.25, then
        ' ·60·-1 = -75.
        If hours.StartsWith("-") Then
            Dim h As String = hours
            If Not h.Contains(".") Then
                ' Without a point the value is parsed directly, and negatives are rounded rather
                ' than floored.
                mins = CDbl(h) * 60
                Return Convert.ToInt32(Math.Round(mins))
            End If

            Dim point = h.LastIndexOf(".")
            Dim i = point - 2
            Dim counter As Integer = Math.Min(point + 3, h.Length - 1)
            For j As Integer = 1 To counter
                If Not h(j) = "." Then
                    mins += (10 ^ i) * (AscW(h(j)) - 48)
                    i -= 1
                End If
            Next

            mins = mins * 60 * -1
            ' Decimal Math.Round uses banker's rounding, so an exact .5 minute goes to the even
            ' neighbour, while positive values below are floored.
            mins = Math.Round(mins)
        Else
            Dim h As String = hours
            If Not h.Contains(".") Then
                mins = CDbl(h) * 60
                Return Convert.ToInt32(Math.Floor(mins))
            End If

            Dim point = h.LastIndexOf(".")
            Dim i = point - 1
            Dim counter As Integer = Math.Min(point + 3, h.Length - 1)
            For j As Integer = 0 To counter
                If Not h(j) = "." Then
                    mins += (10 ^ i) * (AscW(h(j)) - 48)
                    i -= 1
                End If
            Next

            mins = mins * 60
            mins = Math.Floor(mins)
        End If
        
        Return Convert.ToInt32(mins)
    End Function

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        ' Close raises FormClosing, whose handler ends the application.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The End statement stops the whole process as soon as the form begins closing, whichever way
    ''' that happens.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As System.Object, e As FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub
    ''' <summary>
    ''' Füllt die ComboBox mit der Liste der verfügbaren SQL-Server
    ''' </summary>
    ''' <param name="table">Tabelle, die die Server- und Instanznamen enthält</param>

    Private Sub DisplayData(ByVal table As Data.DataTable)
        ' Each row is read as column 0 = server name and column 1 = instance name. An empty
        ' instance gives just the server; otherwise the entry is "server\instance", used as both
        ' text and tag.
        Me.cboMSSQLServer.Items.Clear()
        Dim bi As ComboBoxItem
        For Each r In table.Rows
            bi = New ComboBoxItem()
            If r.item(1).ToString = String.Empty Then
                bi.Text = r.item(0)
                bi.Tag = r.item(0)
            Else
                bi.Text = r.item(0) & "\" & r.item(1)
                bi.Tag = r.item(0) & "\" & r.item(1)
            End If

            Me.cboMSSQLServer.Items.Add(bi)
            ' The flag is set inside the loop, so an empty table leaves it unchanged while the
            ' list is still cleared.
            Me.loadSRVSchalter = True
        Next
        Me.lblLoad.Text = String.Empty
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub chkUseNT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseNT.CheckedChanged
        ' Windows authentication needs no user name or password, so the credential group is
        ' disabled and any red marks on those fields are removed.
        If Me.chkUseNT.Checked = True Then
            Me.grpAuthData.Enabled = False
            Me.HighlighterDBCon.SetHighlightColor(Me.txtUserName, eHighlightColor.None)
            Me.HighlighterDBCon.SetHighlightColor(Me.txtPassword, eHighlightColor.None)
        Else
            Me.grpAuthData.Enabled = True
        End If
    End Sub

    Private Sub cboDatabase_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboDatabase.MouseClick
        Dim connString As String
        Dim commandString As SqlClient.SqlCommand

        ' Only queries when the flag is cleared, meaning the server was changed by selection or
        ' typing since the last successful load.
        If Me.loadDBSchalter = False Then
            'Connection String basteln
            If Me.chkUseNT.Checked = True Then
                ' No database is set in the string, because only the server's database list is
                ' requested here.
                connString = "Data Source=" + Me.cboMSSQLServer.Text + ";Integrated Security=True"
                Me.HighlighterDBCon.SetHighlightColor(Me.txtUserName, eHighlightColor.None)
                Me.HighlighterDBCon.SetHighlightColor(Me.txtPassword, eHighlightColor.None)
            Else
                ' With SQL authentication both user name and password must be filled in. The first
                ' empty field is marked red and focused, and nothing is queried.
                If Me.txtUserName.Text = String.Empty Then
                    Me.HighlighterDBCon.SetHighlightColor(Me.txtUserName, eHighlightColor.Red)
                    Me.txtUserName.Focus()
                    Exit Sub
                Else
                    Me.HighlighterDBCon.SetHighlightColor(Me.txtUserName, eHighlightColor.None)
                End If
                If Me.txtPassword.Text = String.Empty Then
                    Me.HighlighterDBCon.SetHighlightColor(Me.txtPassword, eHighlightColor.Red)
                    Me.txtPassword.Focus()
                    Exit Sub
                Else
                    Me.HighlighterDBCon.SetHighlightColor(Me.txtPassword, eHighlightColor.None)
                End If
                connString = New SqlClient.SqlConnectionStringBuilder With {.DataSource = Me.cboMSSQLServer.Text, .UserID = Me.txtUserName.Text, .Password = Me.txtPassword.Text}.ConnectionString
            End If

            Try
                Me.Cursor = Cursors.WaitCursor
                'Datenbank-Objekte instanzieren
                Using conn As New SqlClient.SqlConnection(connString)
                conn.Open()                         'Open the connection (need to do this in order to send commands to the database backend)
                'Datenbank-Liste abfragen
                commandString = New SqlClient.SqlCommand("sp_databases", conn)
                commandString.CommandType = CommandType.StoredProcedure
                'Daten einlesen
                Dim drDatabase As SqlClient.SqlDataReader

                drDatabase = commandString.ExecuteReader()

                Me.cboDatabase.Items.Clear()
                If drDatabase.HasRows = True Then
                    While drDatabase.Read
                        'Systemdatenbanken werden nicht angezeigt!!
                        If ((Not (drDatabase("Database_Name") = "master")) AndAlso (Not (drDatabase("Database_Name") = "model")) AndAlso (Not (drDatabase("Database_Name") = "msdb")) AndAlso (Not (drDatabase("Database_Name") = "tempdb"))) Then
                            Me.cboDatabase.Items.Add(drDatabase("Database_Name"))
                        End If
                    End While
                End If
                Me.Cursor = Cursors.Default
                ' The flag is only set after a successful read. On an exception it stays False, so
                ' the next click tries again.
                Me.loadDBSchalter = True
                conn.Close()
                conn.Dispose()
                End Using
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Testet die Datenbankverbindung mit den eingegebenen Daten
    ''' </summary>
    ''' <param name="sender">Button btnConnectionTest</param>
    ''' <param name="e">EventArgs</param>

    Private Sub btnConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionTest.Click
        Dim connString As String

        ' Checks run in order: server, then credentials unless Windows authentication is used,
        ' then database. The first empty field is marked and stops the test.
        If Me.cboMSSQLServer.Text = String.Empty Then
            Me.HighlighterDBCon.SetHighlightColor(Me.cboMSSQLServer, eHighlightColor.Red)
            Exit Sub
        Else
            Me.HighlighterDBCon.SetHighlightColor(Me.cboMSSQLServer, eHighlightColor.None)
        End If
        'Verbindungsstring zusammenbauen
        If Me.chkUseNT.Checked = False Then
            If Me.txtUserName.Text = String.Empty Then
                Me.HighlighterDBCon.SetHighlightColor(Me.txtUserName, eHighlightColor.Red)
                Me.txtUserName.Focus()
                Exit Sub
            Else
                Me.HighlighterDBCon.SetHighlightColor(Me.txtUserName, eHighlightColor.None)
            End If
            If Me.txtPassword.Text = String.Empty Then
                Me.HighlighterDBCon.SetHighlightColor(Me.txtPassword, eHighlightColor.Red)
                Me.txtPassword.Focus()
                Exit Sub
            Else
                Me.HighlighterDBCon.SetHighlightColor(Me.txtPassword, eHighlightColor.None)
            End If
        End If
        If Me.cboDatabase.Text = String.Empty Then
            Me.HighlighterDBCon.SetHighlightColor(Me.cboDatabase, eHighlightColor.Red)
            Exit Sub
        Else
            Me.HighlighterDBCon.SetHighlightColor(Me.cboDatabase, eHighlightColor.None)
        End If

        If Me.chkUseNT.Checked = True Then

            ' The catalog comes from the selected list entry, and ConnectTimeout is given in
            ' seconds (300).
            connString = New SqlClient.SqlConnectionStringBuilder With {.DataSource = Me.cboMSSQLServer.Text, .InitialCatalog = Convert.ToString(Me.cboDatabase.SelectedItem), .IntegratedSecurity = True, .ConnectTimeout = 300}.ConnectionString
        Else
            connString = New SqlClient.SqlConnectionStringBuilder With {.DataSource = Me.cboMSSQLServer.Text, .InitialCatalog = Convert.ToString(Me.cboDatabase.SelectedItem), .UserID = Me.txtUserName.Text, .Password = Me.txtPassword.Text, .ConnectTimeout = 300}.ConnectionString
        End If

        Try
            'DB-Objekte instanzieren
            Dim conn As New SqlClient.SqlConnection(connString)

            conn.Open()
            conn.Close()
            conn.Dispose()
            ' The connection string is stored for later use only after Open succeeded, since a
            ' failing Open jumps to the Catch.
            _cnn = connString

            If Not _cnn = String.Empty Then
                Me.btnPruefen.Enabled = True
            Else
                Me.btnPruefen.Enabled = False
            End If

            MessageBox.Show(My.Resources.Resources.MSG_DbConSuccessful, My.Resources.Resources.WORD_DbConnection, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Indikator für die Übernahme des ausgewählten Servers in die ComboBox, ermöglicht die Validation am Buttonhandler
    ''' </summary>
    ''' <param name="sender">ComboBox cboMSSQLServer</param>
    ''' <param name="e">EventArgs</param>

    Private Sub cboMSSQLServer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.SelectedIndexChanged
        ' Clears the red mark once a list entry is chosen, and resets loadDBSchalter so the
        ' database list is read again for the new server.
        If Me.cboMSSQLServer.SelectedIndex > -1 Then
            Me.HighlighterDBCon.SetHighlightColor(Me.cboMSSQLServer, eHighlightColor.None)
        End If
        loadDBSchalter = False
    End Sub
    ''' <summary>
    ''' Liste der Dateien löschen, die während der Verarbeitung in den Temp-Directories angelegt wurden
    ''' </summary>

    Private Sub DeleteTemp()

        Try

            'Import Directory löschen

            Dim fsoImport = CreateObject("Scripting.FileSystemObject").GetFolder(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\Import\")


            For Each f In fsoImport.Files
                f.Delete()
            Next

            ' The output label is only cleared if every deletion succeeded. Any error, including a
            ' missing folder, is silently swallowed.
            Me.lblOutput.Text = String.Empty

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Zeigt den erfolgreichen Abschluss des Imports an und beendet die Fortschrittsanzeige
    ''' </summary>

    Private Sub EndImport()
        Me.lblProgress.Text = My.Resources.Resources.MSG_ImportSuccessful
        ' DoEvents lets the label repaint with the success message before the progress indicator
        ' stops.
        Application.DoEvents()
        Me.cpProgress.IsRunning = False
    End Sub
    ''' <summary>
    ''' Indikator für die manuelle Eingabe . erlaubt die Validierung des Textes in der ComboBox zur Verarbeitungszeit
    ''' </summary>
    ''' <param name="sender">ComboBox cboMSSQLServer</param>
    ''' <param name="e">EventArgs</param>

    Private Sub cboMSSQLServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMSSQLServer.TextChanged
        ' A typed server name also invalidates the loaded database list, just like a new
        ' selection.
        Me.loadDBSchalter = False
    End Sub
    ''' <summary>
    ''' Importtoolversion bestimmen und als globalen Parameter speichern
    ''' </summary>

    Private Sub SetImportVersion()
        ' The executing assembly's version (major.minor.build.revision) is stored under
        ' IMPORTTOOL_VERSION as a global parameter through the manager.
        Dim v As Version = Assembly.GetExecutingAssembly().GetName().Version
        _manager.SetGlobalParameter("IMPORTTOOL_VERSION", v.ToString())
        Return
    End Sub

#End Region

End Class
