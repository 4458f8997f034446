' Drives a database settings form whose buttons are enabled on load according to the logged-in
' user's authorisations, after which each click handler works on its own. The configure button
' opens the connection dialog in-process for Windows administrators; for anyone else it restarts
' the program elevated with the /CONFIG argument. The backup button takes the database name from
' the active connection string, builds an SMO server over a new SqlConnection and passes server
' and database to BackupDataBase, which asks for confirmation and writes a full backup file. The
' recalculation button asks for a range and recalculates every matching calendar entry from the
' chosen start date.
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo

Public Class FormDatabaseOptions

    ''' <summary>
    ''' Backup needs UM_DATA_EXPORT and recalculation needs UM_ADM_GLOBALSETTINGS, while
    ''' configuration stays enabled for everyone because elevation is handled on click.
    ''' </summary>
    Private Sub FormDatabaseOptions_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        With UM4.LoggedUser

            If Not .HasAuthorisation("UM_DATA_EXPORT") Then
                btnBackup.Enabled = False
            Else
                btnBackup.Enabled = True
            End If
            btnConfigureDatabase.Enabled = True
            If .HasAuthorisation("UM_ADM_GLOBALSETTINGS") Then
                Me.btnReviewHolidayCalculation.Enabled = True
            Else
                Me.btnReviewHolidayCalculation.Enabled = False
            End If
        End With
    End Sub

    Private Sub btnConfigureDatabase_Click(sender As System.Object, e As System.EventArgs) Handles btnConfigureDatabase.Click
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            Dim dlg As New FormDBConnection
            dlg.ShowDialog()
            dlg.Dispose()
            Me.Activate()
        Else
            ' The "runas" verb with UseShellExecute makes Windows prompt for elevation, and any
            ' exception from Process.Start, such as the user declining that prompt, is swallowed
            ' so the form stays open.
            Dim info As New ProcessStartInfo(Application.ExecutablePath, "/CONFIG")
            info.Verb = "runas"
            info.WindowStyle = ProcessWindowStyle.Normal
            info.UseShellExecute = True

            Try
                Process.Start(info)
            Catch
            End Try

        End If
    End Sub

    Private Sub btnBackup_Click(sender As System.Object, e As System.EventArgs) Handles btnBackup.Click
        ' Splits into key=value parts and takes the first one containing "Catalog", so "Initial
        ' Catalog = UM4" yields "UM4"; if no part matches, the name stays empty.
        Dim values() As String = Split(UM4.Connection.ConnectionString, ";")
        Dim connection = New SqlConnection(UM4.Connection.ConnectionString)
        Dim servConnection = New ServerConnection(connection)
        Dim server = New Server(servConnection)
        Dim databaseName As String = String.Empty

        For Each val As String In values
            If val.Contains("Catalog") Then
                databaseName = val.Split("="c)(1).Trim
                Exit For
            End If
        Next

        ' Finally disconnects SMO and disposes the SqlConnection even when the backup throws.
        Try
            Dim db As New Database
            db = server.Databases(databaseName)

            BackupDataBase(server, db)
        Finally
            If servConnection.IsOpen Then servConnection.Disconnect()
            connection.Dispose()
        End Try
    End Sub

    Private Sub BackupDataBase(ByVal srv As Server, ByVal db As Database)

        If MessageBox.Show("Möchten Sie eine Sicherung Ihrer Datenbank erstellen?", "Datenbank sichern...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Dim rm As RecoveryModel = db.DatabaseOptions.RecoveryModel
            Dim bak As New Backup
            bak.Action = BackupActionType.Database
            bak.BackupSetDescription = "Full backup of " & db.Name
            bak.BackupSetName = db.Name
            bak.Database = db.Name
            ' The relative file name lets the server place the file in its default backup
            ' directory, as the success message says, and the timestamp down to seconds keeps
            ' separate runs in separate files.
            Dim bdi As BackupDeviceItem = New BackupDeviceItem(db.Name & "-" & System.DateTime.Now.ToString("yyyy-MM-dd_HH-mm-ss") & ".bak", DeviceType.File)
            bak.Devices.Add(bdi)
            bak.Incremental = False
            ' Initialize overwrites any backup sets already in the file, and RetainDays 0 lets the
            ' file be overwritten at once.
            bak.Initialize = True
            bak.RetainDays = 0
            bak.LogTruncation = BackupTruncateLogType.TruncateOnly
            bak.SqlBackup(srv)

            MessageBox.Show("Ihre Datenbank wurde erfolgreich gesichert, " & vbNewLine & "die Sicherungsdatei (.bak) befindet sich im Backupverzeichnis Ihres MSSQL Servers." & vbNewLine & vbNewLine & "Z. Bsp. C:\Program Files (x86)\Microsoft SQL Server\MSSQL10_50.MSSQLSERVER\MSSQL\Backup", "Sicherung erfolgreich...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If


    End Sub

    Private Sub btnReviewHolidayCalculation_Click(sender As System.Object, e As System.EventArgs) Handles btnReviewHolidayCalculation.Click
        Dim dlg = New FormRewriteEntryCalculation
        dlg.ShowDialog()
        dlg.Dispose()
        ' The chosen entries get their days counted anew.
        Dim fromDate As Date
        ' All starts at a fixed early date, Future at today and FromDate at the chosen date; any
        ' other result returns without changing anything.
        Select Case dlg.Result.Value
            Case FormRewriteEntryCalculation.RewriteSelection.All
                fromDate = New Date(1900, 1, 1)
            Case FormRewriteEntryCalculation.RewriteSelection.Future
                fromDate = Date.Today
            Case FormRewriteEntryCalculation.RewriteSelection.FromDate
                fromDate = dlg.Result.FromDate
            Case Else
                Return
        End Select
        Me.Cursor = Cursors.WaitCursor
        ' Fetches entries from fromDate up to a fixed far-future end and recalculates each one in
        ' turn under a wait cursor.
        For Each ce As CalendarEntry In UM4.GetCalendarEntriesOfUsers(UM4.GetUserList(2), fromDate, New Date(2200, 12, 31), False, True, True, False)
            UM4.RecalculateCalendarEntry(ce)
        Next
        Me.Cursor = Cursors.Default
        MessageBox.Show(My.Resources.MSG_RECALCULATIONDONE)

    End Sub

End Class
