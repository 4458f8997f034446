' Moves data from the UM3_* tables returned by GetDataTable into the target database: entry
' changes, calculated absence days, entry user-field values, alias user groups and global
' settings. Each method walks its table row by row and turns each relevant row into SQL, either
' from a format string in My.Resources or built inline, and runs it through _DBcon.QueryCommand.
' All but ImportCalculations also append that SQL to script.txt under tempUM4 in the application
' data folder, so the file gathers the statements of every call in the order they run. Rows are
' filtered against availableCalEntries, availableUserIDs and availableAbsences, which are only
' read here and must already hold the target's IDs. The progress spinner and labels are updated on
' each row, and Application.DoEvents keeps the form responsive during the loop.
Imports DevComponents.DotNetBar
Imports EvroLor.DataManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.Common
Imports EvroLor.Utils
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports EvroLor.ErrorManagement
Imports EvroLor.EvrolorBaseException
Imports System.Globalization

Partial Public Class FormMain
    Inherits Office2007Form

#Region "Variables"

#End Region

#Region "Functions"

    ''' Importiert die CalendarEntryChanges aus UM3
    Private Sub ImportCalEntryChanges()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty

        Me.lblProgress.Text = My.Resources.MSG_ImportEntryChanges
        Dim UM3_DATA = GetDataTable("UM3_DATA")

        Dim query As String = String.Empty
        Dim data__du As Integer = 0
        Dim absTimeFrame As Integer = 0
        Dim absState As Integer = 0
        Dim scheduleMode As String = String.Empty
        Dim absOverTime As Double = 0.0
        Dim absScheduleMode As Integer = 0
        Dim absCreatedBy As Integer = 0
        Dim approvedBy As Integer = 0
        Dim lastChange As Date = Nothing
        Dim counter As Integer = 0

        Dim action As String

        ' Each row is shown as its position against the total, e.g. 3 followed by WORD_Of and 120,
        ' before any conversion happens.
        For Each row As DataRow In UM3_DATA.Rows
            counter += 1
            Me.lblCounter.Text = counter & My.Resources.WORD_Of & UM3_DATA.Rows.Count
            Application.DoEvents()

            ' An empty or unconvertible ID becomes 0. Such a row is written only if
            ' availableCalEntries happens to contain 0.
            Try
                If row.Item("ID").ToString <> String.Empty Then
                    data__du = CInt(row.Item("ID"))
                Else
                    data__du = 0
                End If
            Catch ex As Exception
                data__du = 0
            End Try

            ' A local declared inside the loop without an initializer keeps its value across
            ' iterations in VB, so an empty or unconvertible cell leaves the previous row's value
            ' (0 on the first row). The same holds for absBegin, absEnd, absID, absDepend,
            ' absDeputyID, absDeputyState, absSerialID, absModifiedBy and syncDirty.
            Dim absUserID As Integer
            Try
                If row.Item("AbsUserID").ToString <> String.Empty Then
                    absUserID = CInt(row.Item("AbsUserID"))
                End If
            Catch ex As Exception

            End Try

            Dim absBegin As Integer
            Try
                If row.Item("AbsBegin").ToString <> String.Empty Then
                    absBegin = CInt(row.Item("AbsBegin"))
                End If
            Catch ex As Exception

            End Try

            Dim absEnd As Integer
            Try
                If row.Item("AbsEnd").ToString <> String.Empty Then
                    absEnd = CInt(row.Item("AbsEnd"))
                End If
            Catch ex As Exception

            End Try

            Try
                If row.Item("AbsTimeFrame").ToString <> String.Empty Then
                    absTimeFrame = CInt(row.Item("AbsTimeFrame"))
                Else
                    absTimeFrame = 0
                End If
            Catch ex As Exception
                absTimeFrame = 0
            End Try

            Try
                If row.Item("AbsState").ToString <> String.Empty Then
                    absState = CInt(row.Item("AbsState"))
                Else
                    absState = 0
                End If
            Catch ex As Exception
                absState = 0
            End Try

            Dim absID As Integer
            Try
                If row.Item("AbsID").ToString <> String.Empty Then
                    absID = CInt(row.Item("AbsID"))
                End If
            Catch ex As Exception

            End Try

            Try
                row.Item("AbsInfo").ToString()
            Catch ex As Exception
                scheduleMode = String.Empty
            End Try

            ' TryParse uses the current culture, and a parsed value is rounded up, so 2.3 becomes
            ' 3 and -1.5 becomes -1. Empty, unparsable or failing cells give 0.
            Try
                If row.Item("AbsOverTime").ToString <> String.Empty Then
                    If Not Double.TryParse(row.Item("AbsOverTime").ToString, absOverTime) Then
                        absOverTime = 0.0
                    Else
                        absOverTime = Math.Ceiling(absOverTime)
                    End If
                Else
                    absOverTime = 0.0
                End If
            Catch ex As Exception
                absOverTime = 0.0
            End Try

            Dim absDepend As Integer
            Try
                If row.Item("AbsDepend").ToString <> String.Empty Then
                    absDepend = CInt(row.Item("AbsDepend"))
                End If
            Catch ex As Exception

            End Try

            Dim absDeputyID As Integer
            Try
                If row.Item("AbsDeputyID").ToString <> String.Empty Then
                    absDeputyID = CInt(row.Item("AbsDeputyID"))
                End If
            Catch ex As Exception

            End Try

            Dim absDeputyState As Integer
            Try
                If row.Item("AbsDeputyState").ToString <> String.Empty Then
                    absDeputyState = CInt(row.Item("AbsDeputyState"))
                End If
            Catch ex As Exception

            End Try

            Dim absSerialID As Integer
            Try
                If row.Item("AbsSerialID").ToString <> String.Empty Then
                    absSerialID = CInt(row.Item("AbsSerialID"))
                End If
            Catch ex As Exception

            End Try

            Try
                If row.Item("AbsScheduleMode").ToString <> String.Empty Then
                    absScheduleMode = CInt(row.Item("AbsScheduleMode"))
                Else
                    absScheduleMode = 0
                End If
            Catch ex As Exception
                absScheduleMode = 0
            End Try

            ' 1900-01-01 stands in for an empty or unconvertible creation date. CDate reads the
            ' text using the current culture.
            Dim absCreatedDate As Date
            Try
                If row.Item("AbsCreated").ToString <> String.Empty Then
                    absCreatedDate = CDate(row.Item("AbsCreated"))
                Else
                    absCreatedDate = New Date(1900, 1, 1)
                End If
            Catch ex As Exception
                absCreatedDate = New Date(1900, 1, 1)
            End Try

            Try
                If row.Item("AbsCreatedBy").ToString <> String.Empty Then
                    absCreatedBy = CInt(row.Item("AbsCreatedBy"))
                Else
                    absCreatedBy = 0
                End If
            Catch ex As Exception
                absCreatedBy = 0
            End Try

            Try
                If row.Item("AbsApprovedBy").ToString <> String.Empty Then
                    approvedBy = CInt(row.Item("AbsApprovedBy"))
                Else
                    approvedBy = 0
                End If
            Catch ex As Exception
                approvedBy = 0
            End Try

            Dim absModifiedBy As Integer
            Try
                If row.Item("AbsModifiedBy").ToString <> String.Empty Then
                    absModifiedBy = CInt(row.Item("AbsModifiedBy"))
                End If
            Catch ex As Exception

            End Try

            ' lastChange becomes the timestamp of the inserted change. It falls back to
            ' 1900-01-01, which the later AddSeconds turns into 1900-01-01T00:00:01.
            Try
                If row.Item("AbsLastChange").ToString <> String.Empty Then
                    lastChange = CDate(row.Item("AbsLastChange"))
                Else
                    lastChange = New Date(1900, 1, 1)
                End If
            Catch ex As Exception
                lastChange = New Date(1900, 1, 1)
            End Try

            Dim syncDirty As Integer
            Try
                If row.Item("SyncDirty").ToString <> String.Empty Then
                    syncDirty = CInt(row.Item("SyncDirty"))
                End If
            Catch ex As Exception

            End Try

            If absTimeFrame <> 0 Then
            End If

            ' The state decides the action first, and the schedule mode only matters for state 0.
            If absState = 0 AndAlso absScheduleMode = 1 Then
                '' Geplanter Abwesenheitseintrag in UM3
                action = "PLAN"
            ElseIf absState = 0 AndAlso absScheduleMode = 0 Then
                ''Beantragter Abwesenheitseintrag in UM3
                action = "APPLICATION"
            ElseIf absState = 1 Then
                ''Genehmigter Abwesenheitseintrag in UM3
                action = "APPROVAL"
            ElseIf absState = 2 Then
                ''Abgelehnter Abwesenheitseintrag in UM3
                action = "DISAPPROVAL"
            ElseIf absState = 3 Then
                ''Nicht stattgefundener/ Stornierter Abwesenheitseintrag in UM3
                action = "CANCELATION"
            Else
                ' Any combination not matched above ends here, e.g. state 0 with schedule mode 2,
                ' or state 4, so these are written as cancellations too.
                action = "CANCELATION"
            End If

            ' The check uses the row's ID column, not AbsID, as the calendar entry key.
            If availableCalEntries.Contains(data__du) Then
                ''Eintragsmutation nur runterschreiben, wenn die zugehörige Abwesenheit noch nicht gelöscht wurde.

                If availableUserIDs.Contains(absCreatedBy) = False Then
                    ' Creator IDs that are unknown in availableUserIDs are reset to 0.
                    absCreatedBy = 0
                End If

                ' The approver is the user ID passed to the insert, so an approver missing from
                ' availableUserIDs is written as 0.
                If availableUserIDs.Contains(approvedBy) = False Then
                    approvedBy = 0
                End If

                ''Eine Sekunde hinzufügen, da ansonsten die beiden Fake-Einträge (wenn) an erster Stelle in der Mutations-Liste stehen.
                query = String.Format(My.Resources.MSSQL_InsertCalendarEntryChange, approvedBy, data__du, lastChange.AddSeconds(1).ToString("s"), action)
                ' The file is opened in append mode, so earlier runs and the other import methods
                ' add to the same file. The tempUM4 folder must already exist, or the StreamWriter
                ' constructor throws. The statement is logged before it runs, so a statement that
                ' fails is still in the file.
                Dim objWriter As New System.IO.StreamWriter(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
                objWriter.WriteLine(query)
                objWriter.Close()
                ' Each change is executed on its own, one database call per matching row.
                If query <> String.Empty Then _DBcon.QueryCommand(query)

            End If


        Next
        ' The source table is released once every row has been processed.
        UM3_DATA.Dispose()

        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub

    ''' Berechnungen in UM3 importieren
    Private Sub ImportCalculations(calEntryInfoList As List(Of ImportedEntryInfo))
        ' Counts every row read, matched or not, and drives both the progress label and the batch
        ' flushing below.
        Dim counter As Integer = 0

        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_AddCalendarEntryDays

        Dim UM3_CALCULATION = GetDataTable("UM3_CALCULATION")

        Dim nonOvertimeEntries As List(Of ImportedEntryInfo)
        ' Only calendar entries not flagged as overtime take part, so calculation rows of overtime
        ' entries are skipped.
        nonOvertimeEntries = calEntryInfoList.FindAll(Function(ci) ci.IsOvertime = False)

        Dim query As String = String.Empty

        For Each row As DataRow In UM3_CALCULATION.Rows
            Dim dataId As ULong
            Dim userId, absID As Integer
            counter += 1
            Me.lblCounter.Text = counter & My.Resources.WORD_Of & UM3_CALCULATION.Rows.Count
            Application.DoEvents()

            ' These parses have no guard, so an empty or non-numeric DataID, UserID or AbsID
            ' raises an exception out of the method. Statements still held in query are then not
            ' sent.
            dataId = ULong.Parse(row.Item("DataID"))
            userId = Integer.Parse(row.Item("UserID"))
            absID = Integer.Parse(row.Item("AbsID"))

            ' Both the absence type and a matching non-overtime entry are required. Any scans the
            ' list for every row, so the cost grows with rows times entries.
            If availableAbsences.Contains(absID) AndAlso nonOvertimeEntries.Any(Function(en) en.CalendarEntryID = dataId) Then
                Dim day As Object
                Dim subValue As Decimal
                day = row.Item("DayValueD")
                ' The invariant culture makes "0.5" parse the same on any system locale.
                subValue = Decimal.Parse(row.Item("SubValue").ToString, CultureInfo.InvariantCulture)

                ' The entry is loaded by its DataID and its day flags are set before its
                ' calculation row is written.
                Dim entryToSetDay = _manager.GetCalendarEntryByID(dataId)
                _manager.SetCalendarEntryDayFlags(entryToSetDay, True, True)

                ''Falls BDS aufgezeichnet. Passe Tageswert an.

                If entryToSetDay.EntryDayTime.ID.Equals("ALL_DAY", StringComparison.InvariantCultureIgnoreCase) = False AndAlso subValue = 0.5D Then subValue = 1

                ' After the adjustment above, a row with SubValue 0.5 on an entry whose day time
                ' ID is not ALL_DAY is written with 1 in both dayMultiplier and dayMultiplierNeu.
                ' Text values have single quotes doubled, and the numbers use the invariant
                ' culture so the decimal separator is a dot.
                query &= String.Format("INSERT INTO Calculation (calendarEntryID, userID, calendarEntryTypeID, calendarEntryChangeTypeID, dayDate, dayMultiplier, dayMultiplierNeu) VALUES ({0}, {1}, {2}, '{3}', '{4}', {5}, {6}); ", dataId, userId, absID, entryToSetDay.ActualStatus.ToString().Replace("'", "''"), Convert.ToString(day).Replace("'", "''"), subValue.ToString(CultureInfo.InvariantCulture), subValue.ToString(CultureInfo.InvariantCulture))

                ' Flushing depends on the overall row counter and happens only on a matched row.
                ' If row 100 is skipped, the next flush is at row 200 if that row matches, so one
                ' batch can hold more than 100 inserts.
                If counter Mod 100 = 0 Then
                    _DBcon.QueryCommand(query)
                    query = String.Empty
                End If
            End If


        Next
        ' Sends whatever is left after the last full batch, or the whole batch if no flush
        ' occurred.
        If String.IsNullOrEmpty(query) = False Then
            _DBcon.QueryCommand(query)
            query = String.Empty
        End If
    End Sub

    ''' Importiert die UserFieldValues aus UM3
    Private Sub ImportUserFieldValue()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportEntryComments
        Dim UM3_DATAFIELDS = GetDataTable("UM3_DATAFIELDS")

        Dim query As String = String.Empty
        Dim data__du, absID, fieldID As Integer
        Dim aValue As String = String.Empty
        Dim lfdi As Integer = 0
        Dim script As String = String.Empty

        For Each row As DataRow In UM3_DATAFIELDS.Rows
            ' Resetting query on each row keeps a skipped row from running and logging the
            ' previous row's statement again.
            query = String.Empty
            Application.DoEvents()
            lfdi += 1
            Me.lblCounter.Text = lfdi & My.Resources.WORD_Of & UM3_DATAFIELDS.Rows.Count
            Try
                If row.Item("ID").ToString <> String.Empty Then
                    data__du = CInt(row.Item("ID"))
                Else
                    data__du = 0
                End If
            Catch ex As Exception
                data__du = 0
            End Try

            ' Rows whose ID is empty, invalid or 0 produce no statement.
            If data__du > 0 Then

                ' Unlike ID, these conversions are not wrapped in Try, so a non-numeric AbsID or
                ' FieldID raises an exception out of the method.
                If row.Item("AbsID").ToString <> String.Empty Then
                    absID = CInt(row.Item("AbsID"))

                Else
                    absID = 0
                End If

                If row.Item("FieldID").ToString <> String.Empty Then
                    fieldID = CInt(row.Item("FieldID"))
                Else
                    fieldID = 0
                End If

                aValue = row.Item("Value").ToString

                ' In this table the AbsID column is what is checked against availableCalEntries
                ' and passed as the entry key.
                If availableCalEntries.Contains(absID) Then
                    query = String.Format(My.Resources.MSSQL_SetCalendarEntryUserFieldValue, absID, fieldID, aValue.Replace("'", "''"))
                End If

            End If
            ' Statements are collected in memory and written to the file once after the loop,
            ' unlike ImportCalEntryChanges, which writes each statement as it goes. If an
            ' exception leaves the loop, statements already executed are not logged.
            If query <> String.Empty Then script &= query & Environment.NewLine
            If query <> String.Empty Then _DBcon.QueryCommand(query)
        Next
        ' Appends to the same script file as the other import methods. The tempUM4 folder must
        ' exist.
        Dim objWriter As New System.IO.StreamWriter(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
        objWriter.Write(script)
        objWriter.Close()

        UM3_DATAFIELDS.Dispose()

        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub

    ''' Importiert Alias-Usergroups aus UM3
    Private Sub ImportAlias()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportAliases
        Dim UM3_USERS = GetDataTable("UM3_USERS")

        Dim query As String = String.Empty
        Dim oeid, external As Integer
        Dim CIH As Integer = 0

        For Each row As DataRow In UM3_USERS.Rows
            Application.DoEvents()
            CIH += 1
            Me.lblCounter.Text = CIH & My.Resources.WORD_Of & UM3_USERS.Rows.Count

            ' StartsWith here is case-sensitive and uses the current culture, so only names
            ' beginning with exactly "ALIAS" are imported.
            If row.Item("Name").ToString.StartsWith("ALIAS") Then

                If row.Item("OEID").ToString <> String.Empty Then
                    oeid = CInt(row.Item("OEID"))
                Else
                    oeid = 0
                End If

                If row.Item("External").ToString <> String.Empty Then
                    external = CInt(row.Item("External"))
                Else
                    external = 0
                End If

                ' The alias statements are concatenated and run as one batch after the loop. The
                ' third format argument is always 0.
                query &= String.Format(My.Resources.MSSQL_INSERT_UserOrgAlias, external, oeid, 0)
            End If
        Next

        ' WriteLine runs even when no alias was found, so an empty line is still appended to the
        ' file.
        Dim objWriter As New System.IO.StreamWriter(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
        objWriter.WriteLine(query)
        objWriter.Close()

        If query <> String.Empty Then _DBcon.QueryCommand(query)
        UM3_USERS.Dispose()

        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub

    ''' Importiert globale Einstellungen aus UM3
    Private Sub ImportGlobalSettings()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportGlobalSettings

        Dim UM3_GLOBALSETTINGS = GetDataTable("UM3_GLOBALSETTINGS")

        Dim query As String = String.Empty
        Dim objID As Integer
        Dim objValue As String = String.Empty
        Dim propName As String = String.Empty
        Dim cih As Integer = 0

        For Each row As DataRow In UM3_GLOBALSETTINGS.Rows
            Application.DoEvents()
            cih += 1
            Me.lblCounter.Text = cih & My.Resources.WORD_Of & UM3_GLOBALSETTINGS.Rows.Count

            ' A missing or unconvertible SettingID becomes 0, which matches no case below, so that
            ' row is ignored.
            Try
                If row.Item("SettingID").ToString <> String.Empty Then
                    objID = CInt(row.Item("SettingID"))
                Else
                    objID = 0
                End If
            Catch ex As Exception
                objID = 0
            End Try
            ' The flag is reset on every row, so only the listed IDs produce a statement. propName
            ' carries over between rows, but it is read only when a case has just set the flag
            ' together with a new name.
            Dim importSpecialParameter As Boolean = False
            objValue = row.Item("Datavalue").ToString
            ''Abarbeitungsreihenfolge der Parameter kommt nun auf die ParameterID an
            Select Case objID
                Case 5
                    propName = "LEADER_MAY_CHANGE_UNIT_PROPS"
                    importSpecialParameter = True
                Case 6
                    propName = "LEADER_MAY_EDIT_EMP_PROPS"
                    importSpecialParameter = True
                Case 7
                    propName = "LEADER_MAY_EDIT_OWN_PROPS"
                    importSpecialParameter = True
                Case 8
                    propName = "LEADER_MAY_APPROVE_OWN_ENTRIES"
                    importSpecialParameter = True
                Case 12
                    propName = "OVERTIME_MODULE"
                    ' The string is compared numerically against the integer cases, so "1" and "0"
                    ' swap, other numbers stay as they are, and non-numeric text throws an
                    ' InvalidCastException.
                    Select Case objValue
                        Case 1
                            objValue = 0
                        Case 0
                            objValue = 1
                    End Select
                    importSpecialParameter = True
                Case 13
                    propName = "NOTIFY_ALL_ALS"
                    importSpecialParameter = True
                Case 14
                    propName = "PERMISSION_INHERITANCE"
                    Select Case objValue
                        Case 1
                            objValue = 0
                        Case 0
                            objValue = 1
                    End Select
                    importSpecialParameter = True
                Case 15
                    ' The string is converted to a number, XORed with 1 and converted back, so "0"
                    ' becomes "1", "1" becomes "0" and "2" becomes "3".
                    objValue = objValue Xor 1
                    ' One source setting fills two target parameters with the same value. The flag
                    ' stays False so the shared insert below adds no third statement.
                    query &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "SHOW_BIRTHDAYS", objValue.Replace("'", "''"))
                    query &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "SHOW_JUBILEES", objValue.Replace("'", "''"))
                    importSpecialParameter = False
                Case 17
                    ' The same XOR inversion as for ID 15 is applied before the value is written
                    ' under DEPUTY_MUST_APPROVE.
                    objValue = objValue Xor 1
                    propName = "DEPUTY_MUST_APPROVE"
                    importSpecialParameter = True
                Case 20
                    propName = "DEPUTY_PERMISSION_INHERITANCE"
                    importSpecialParameter = True
                Case 27
                    propName = "GLOBAL_SYNCHRONIZATION"
                    importSpecialParameter = True
                Case 28
                    propName = "ALWAYS_ASK_PWD"
                    importSpecialParameter = True
                Case 33
                    propName = "REMAINING_LEAVE_EXCEEDING_ACTION"
                    ' Only a value equal to 1 maps to ERROR, so "0" or any other number becomes
                    ' WARNING.
                    objValue = If(objValue = 1, "ERROR", "WARNING")
                    importSpecialParameter = True
                Case 41
                    propName = "PERMISSION_INHERITANCE_MAIL"
                    ' Swaps 1 and 0 in the same way as IDs 12 and 14, leaving any other value
                    ' unchanged.
                    Select Case objValue
                        Case 1
                            objValue = 0
                        Case 0
                            objValue = 1
                    End Select
                    importSpecialParameter = True
            End Select

            ' Single quotes in the value are doubled before it is placed into the format string.
            If importSpecialParameter = True Then
                query &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, propName, objValue.Replace("'", "''"))
            End If
        Next

        ' This parameter is added after the loop regardless of the source rows, so even an empty
        ' settings table yields one statement.
        query &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "CALCULATE_APPLICATIONS", 0)

        ' The whole settings batch is logged as one line, then run in a single database call.
        Dim objWriter As New System.IO.StreamWriter(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
        objWriter.WriteLine(query)
        objWriter.Close()

        If query <> String.Empty Then _DBcon.QueryCommand(query)

        UM3_GLOBALSETTINGS.Dispose()

        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub

#End Region

End Class
