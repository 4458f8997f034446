' Copies calendar entries and manual overtime from legacy data tables into the target database by
' building SQL text from resource templates and running it through _DBcon. ImportCalEntries walks
' the "UM3_DATA" rows, parses each column with fallbacks, and inserts only rows whose absence type
' and user are known. It records each inserted ID in availableCalEntries, so it must run before
' ImportManualOvertime, which reads that set to leave out overtime rows tied to an imported
' overtime entry. GetCalEntryCalculation supplies a per-entry total from a lazily loaded
' calculation table. Every executed statement is also appended to script.txt under the user's
' application data folder.
Imports EvroLor
Imports EvroLor.AbsenceManagement
Imports EvroLor.AbsenceManagement.Enums
Imports EvroLor.DataManagement
Imports EvroLor.Extensions
Imports DevComponents.DotNetBar.Controls

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' SQL Script für die Importierung holen
    ''' </summary>
    Private Function ImportCalEntries() As List(Of ImportedEntryInfo)
        ' Returns one ImportedEntryInfo per inserted entry, flagged as containing overtime when
        ' entryOvertimeDict holds a non-zero value for its ID.
        Dim resultList As New List(Of ImportedEntryInfo)

        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty

        lblProgress.Text = My.Resources.MSG_ImportEntries

        Dim dt As DataTable = GetDataTable("UM3_DATA")

        Dim queryString As String = String.Empty
        Dim entryID As Integer = 0
        Dim userID As Integer = 0
        Dim AbsBegin As Integer = 0
        Dim AbsEnd As Integer = 0
        Dim timeFrame As Integer = 0
        Dim calEntryType As Integer = 0
        Dim dayFlag As String = String.Empty
        Dim absState As Integer = 0
        Dim absID As Integer = 0
        Dim absInfo As String = String.Empty
        Dim absOvertime As Double = 0
        Dim absCreated As Date = Nothing
        Dim absDepend As Integer = 0
        Dim absDeputyID As Integer = 0
        Dim absDeputyState As Integer = 0
        Dim absSerialID As Integer = 0
        Dim absScheduleMode As Integer = 0

        Dim currentRow As Integer = 0

        For Each item As DataRow In dt.Rows
            currentRow += 1
            ' The loop runs on the UI thread, so DoEvents lets the "n of total" counter repaint
            ' between rows.
            lblCounter.Text = currentRow & My.Resources.WORD_Of & dt.Rows.Count
            Application.DoEvents()
            'ID
            If Not item.Item("ID").ToString = String.Empty Then
                entryID = CInt(item.Item("ID"))
            Else
                entryID = 0
            End If

            'AbsUserID
            Try
                ' Each column uses the same pattern: a blank value sets the default, and a value
                ' that cannot be converted lands in the Catch, which sets the same default.
                If Not item.Item("AbsUserID").ToString = String.Empty Then
                    userID = CInt(item.Item("AbsUserID"))
                Else
                    userID = 0
                End If
            Catch ex As Exception
                userID = 0
            End Try

            ' tmpBegin and tmpEnd are the dates that go into the insert; the integer AbsBegin and
            ' AbsEnd values are not used in the SQL.
            Dim tmpBegin As Date = Nothing
            Dim tmpEnd As Date = Nothing

            'AbsBegin
            Try
                If Not item.Item("AbsBegin").ToString = String.Empty Then
                    AbsBegin = CInt(item.Item("AbsBegin"))
                    ' The column holds an OLE Automation date number, whose whole part is the day
                    ' and whose fraction is the time of day.
                    tmpBegin = Date.FromOADate(item.Item("AbsBegin").ToString)
                End If
            Catch ex As Exception
            End Try

            'AbsEnd
            Try
                If Not item.Item("AbsEnd").ToString = String.Empty Then
                    AbsEnd = CInt(item.Item("AbsEnd"))
                    tmpEnd = Date.FromOADate(item.Item("AbsEnd").ToString)
                End If
            Catch ex As Exception
            End Try

            Dim oldBegin As Date

            'AbsOverTimeBegin
            oldBegin = tmpBegin
            ' A present AbsOverTimeBegin replaces the begin date, for example 45000 becomes
            ' 45000.375, the same day at 09:00. If parsing fails, the Catch restores the value
            ' saved in oldBegin.
            Try
                If Not item.Item("AbsOverTimeBegin").ToString = String.Empty Then
                    tmpBegin = Date.FromOADate(Double.Parse(item.Item("AbsOverTimeBegin").ToString, System.Globalization.CultureInfo.InvariantCulture))
                End If
            Catch ex As Exception
                tmpBegin = oldBegin
            End Try

            Dim oldEnd As Date

            'AbsOverTimeEnd
            oldEnd = tmpEnd
            Try
                If Not item.Item("AbsOverTimeEnd").ToString = String.Empty Then
                    tmpEnd = Date.FromOADate(Double.Parse(item.Item("AbsOverTimeEnd").ToString, System.Globalization.CultureInfo.InvariantCulture))
                End If
            Catch ex As Exception
                tmpEnd = oldEnd
            End Try

            'AbsTimeFrame
            Try
                If Not item.Item("AbsTimeFrame").ToString = String.Empty Then
                    timeFrame = CInt(item.Item("AbsTimeFrame"))
                Else
                    timeFrame = 0
                End If
            Catch ex As Exception
                timeFrame = 0
            End Try

            Try
                If Not item.Item("AbsState").ToString = String.Empty Then
                    absState = CInt(item.Item("AbsState"))
                End If
            Catch ex As Exception
            End Try

            'AbsID (CalendarEntryType)
            Try
                If Not item.Item("AbsID").ToString = String.Empty Then
                    absID = CInt(item.Item("AbsID"))
                Else
                    absID = 0
                End If
            Catch ex As Exception
                absID = 0
            End Try

            'AbsInfo
            Try
                absInfo = item.Item("AbsInfo").ToString
                ' Single quotes are doubled so the text can sit inside a quoted SQL string literal
                ' in the insert template.
                If Not String.IsNullOrEmpty(absInfo) Then absInfo = absInfo.Replace("'", "''")
            Catch ex As Exception
                absInfo = String.Empty
            End Try

            'AbsOverTime
            Try
                If Not item.Item("AbsOverTime").ToString = String.Empty Then
                    ' Truncates to two decimals, so 3.456 becomes 3.45. Because Floor rounds
                    ' toward negative infinity, -1.234 becomes -1.24.
                    absOvertime = Math.Floor(Double.Parse(item.Item("AbsOverTime").ToString, System.Globalization.CultureInfo.InvariantCulture) * 100) / 100
                End If
            Catch ex As Exception
            End Try

            Try
                If Not item.Item("AbsDepend").ToString = String.Empty Then
                    absDepend = CInt(item.Item("AbsDepend"))
                End If
            Catch ex As Exception
            End Try

            'AbsDeputyID
            Try
                If Not item.Item("AbsDeputyID").ToString = String.Empty Then
                    absDeputyID = CInt(item.Item("AbsDeputyID"))
                Else
                    absDeputyID = 0
                End If
            Catch ex As Exception
                absDeputyID = 0
            End Try

            Try
                If Not item.Item("AbsDeputyState").ToString = String.Empty Then
                    absDeputyState = CInt(item.Item("AbsDeputyState"))
                End If
            Catch ex As Exception
            End Try

            Try
                If Not item.Item("AbsSerialID").ToString = String.Empty Then
                    absSerialID = CInt(item.Item("AbsSerialID"))
                End If
            Catch ex As Exception
            End Try

            Try
                If Not item.Item("AbsScheduleMode").ToString = String.Empty Then
                    absScheduleMode = CInt(item.Item("AbsScheduleMode"))
                End If
            Catch ex As Exception
            End Try

            'AbsCreated
            Try
                If Not item.Item("AbsCreated").ToString = String.Empty Then
                    absCreated = CDate(item.Item("AbsCreated"))
                Else
                    ' A blank or unreadable creation date falls back to a fixed date, so the
                    ' insert always receives a valid value.
                    absCreated = New Date(1980, 1, 1)
                End If
            Catch ex As Exception
                absCreated = New Date(1980, 1, 1)
            End Try

            Try
                If Not item.Item("AbsCreatedBy").ToString = String.Empty Then
                    absSerialID = CInt(item.Item("AbsCreatedBy"))
                End If
            Catch ex As Exception
            End Try

            Try
                If Not item.Item("AbsApprovedBy").ToString = String.Empty Then
                    absSerialID = CInt(item.Item("AbsApprovedBy"))
                End If
            Catch ex As Exception
            End Try

            Try
                If Not item.Item("AbsModifiedBy").ToString = String.Empty Then
                    absSerialID = CInt(item.Item("AbsModifiedBy"))
                End If
            Catch ex As Exception
            End Try

            'AbsLastChange
            Try
                If Not item.Item("AbsLastChange").ToString = String.Empty Then
                    Dim dtAbsLastChange = CDate(item.Item("AbsLastChange"))
                Else
                    Dim dtAbsLastChange = New Date(1980, 1, 1)
                End If
            Catch ex As Exception
                Dim dtAbsLastChange = New Date(1980, 1, 1)
            End Try

            Try
                If Not item.Item("SyncDirty").ToString = String.Empty Then
                    absState = CInt(item.Item("SyncDirty"))
                End If
            Catch ex As Exception
            End Try

            Dim um4flag As Integer = 1 'Eintrag
            ' Maps AbsTimeFrame to the day flag: 0 gives ALL_DAY and 2 gives AFTERNOON. Any other
            ' value, including 1, gives MORNING.
            Select Case timeFrame
                Case 0
                    dayFlag = "ALL_DAY"
                Case 2
                    dayFlag = "AFTERNOON"
                Case Else
                    dayFlag = "MORNING"
            End Select

            ' A row is inserted only when both its absence type and its user are in the sets of
            ' known IDs. Every other row is skipped and leaves no trace in the script file.
            If availableAbsences.Contains(absID) Then
                If availableUserIDs.Contains(userID) Then
                    ' Adding the ID here is what ImportManualOvertime later checks before it looks
                    ' up an entry's type.
                    availableCalEntries.Add(entryID)
                    Dim overtime As Integer = 0
                    ' The overtime value passed to the insert comes from entryOvertimeDict, not
                    ' from the row's AbsOverTime column. An ID missing from the dictionary gets 0.
                    If entryOvertimeDict.ContainsKey(entryID) Then
                        overtime = entryOvertimeDict.Item(entryID)
                    End If
                    ' Turning identity insert on around the insert lets the legacy entryID be
                    ' stored as the CalendarEntry key, which keeps the references in the
                    ' calculation and overtime tables valid.
                    queryString = String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "CalendarEntry", "ON")
                    queryString &= String.Format(My.Resources.MSSQL_InsertCalendarEntry, entryID, userID, tmpBegin.ToString("s"), tmpEnd.ToString("s"), absCreated.ToString("s"), absInfo, absID, um4flag, absDeputyID, dayFlag, overtime, GetCalEntryCalculation(entryID).ToString(System.Globalization.CultureInfo.InvariantCulture))
                    queryString &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "CalendarEntry", "OFF")

                    If Not queryString = String.Empty Then
                        _DBcon.QueryCommand(queryString)
                        If overtime = 0 Then
                            resultList.Add(New ImportedEntryInfo(entryID, False))
                        Else
                            resultList.Add(New ImportedEntryInfo(entryID, True))
                        End If
                    End If

                    ' The script file is opened in append mode, so statements from every row and
                    ' every earlier run accumulate in it.
                    Dim file As IO.StreamWriter = New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
                    file.WriteLine(queryString)
                    file.Close()
                End If
            End If
        Next

        ' This correction script runs once, after all rows have been inserted. It is written to
        ' the script file before it is executed.
        queryString = My.Resources.MSSQL_FixCalendarEntryCalc

        Dim mFile As IO.StreamWriter = New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
        mFile.WriteLine(queryString)
        mFile.Close()

        If Not queryString = String.Empty Then
            _DBcon.QueryCommand(queryString)
        End If

        dt.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty

        Return resultList
    End Function

    ''' <summary>
    ''' Sums the negated SubValue of every calculation row whose DataID matches the entry. For
    ''' example, SubValues 30 and -15 give -30 + 15 = -15. An entry with no rows yields 0.
    ''' </summary>
    Private Function GetCalEntryCalculation(calEntryID As ULong) As Decimal
        ' The table is loaded on the first call and then reused for all later entries.
        If UM3_CALCULATION Is Nothing Then
            UM3_CALCULATION = GetDataTable("UM3_CALCULATION")
        End If

        Dim res As Decimal = 0

        For Each row As DataRow In UM3_CALCULATION.Rows
            ' The comparison is late-bound, so DataID is converted to compare against the ULong
            ' argument.
            If row.Item("DataID") = calEntryID Then
                Dim minutes As Decimal = 0
                minutes = Decimal.Parse(row.Item("SubValue").ToString, System.Globalization.CultureInfo.InvariantCulture) * -1
                res += minutes
            End If
        Next

        Return res
    End Function

    ''' <summary>
    ''' Inserts each legacy manual overtime row as a calendar entry plus an overtime change record.
    ''' Any exception, such as an invalid date, makes the outer Catch skip only that row.
    ''' </summary>
    Private Sub ImportManualOvertime()

        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty

        lblProgress.Text = My.Resources.MSG_ImportManualOvertime

        Dim dt As DataTable = GetDataTable("UM3_USEROVERTIME")

        Dim queryString As String = String.Empty
        Dim entryID As Integer = 0
        Dim userID As Integer = 0
        Dim year As Integer = 0
        Dim hours As Decimal = 0
        Dim comment As String = String.Empty
        Dim creatorID As Integer = 0
        Dim calEntryID As ULong? = 0

        Dim currentRow As Integer = 0
        Dim calEntryTypeID As Integer = 0

        ' Clearing the cache first keeps GetCalendarEntryByID from answering with data cached
        ' before ImportCalEntries wrote entries by raw SQL.
        _manager.ClearCache()

        For Each row As DataRow In dt.Rows
            ' queryString is reset for each row, so a skipped row neither runs nor logs the
            ' previous row's SQL.
            queryString = String.Empty

            currentRow += 1
            lblCounter.Text = currentRow & My.Resources.WORD_Of & dt.Rows.Count
            Application.DoEvents()

            userID = 0
            year = 0
            hours = 0
            comment = String.Empty
            creatorID = 0
            calEntryTypeID = 0

            Try
                Dim tmpAbsID As String = row.Item("AbsID").ToString
                ' An AbsID of blank or 0 counts as having no linked entry.
                Dim empty = String.IsNullOrEmpty(tmpAbsID) OrElse Long.Parse(tmpAbsID) = 0
                Dim tmpAbsIDLong As Long = If(empty, 0, Long.Parse(tmpAbsID))

                ' OrElse short-circuits, so GetCalendarEntryByID is only called for IDs that
                ' ImportCalEntries actually inserted. A row is imported unless it links to an
                ' imported entry whose type is overtime.
                If empty OrElse (Not availableCalEntries.Contains(tmpAbsIDLong)) OrElse (Not _manager.GetCalendarEntryByID(tmpAbsIDLong).Type.IsOvertime) Then
                    If Not row.Item("ID").ToString = String.Empty Then
                        entryID = CInt(row.Item("ID"))
                    Else
                        entryID = 0
                    End If

                    If Not row.Item("UserID").ToString = String.Empty Then
                        userID = CInt(row.Item("UserID"))
                    Else
                        userID = 0
                    End If
                    If Not row.Item("Year").ToString = String.Empty Then
                        year = CInt(row.Item("Year"))
                    Else
                        year = 0
                    End If
                    If Not row.Item("Hours").ToString = String.Empty Then
                        hours = Convert.ToDecimal(row.Item("Hours"), System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        hours = 0
                    End If

                    comment = row.Item("Comment").ToString.Replace("'", "''")
                    Dim entryDate As New Date(year, 1, 1)
                    If Not row.Item("EntryDate").ToString = String.Empty Then
                        ' EntryDate holds an OLE Automation day number. Fix drops the time of
                        ' day, so 45000.75 and 45000.5 both become 45000.
                        entryDate = Date.FromOADate(Fix(CDbl(row.Item("EntryDate"))))
                    End If

                    If Not row.Item("CreatorID").ToString = String.Empty Then
                        creatorID = CInt(row.Item("CreatorID"))
                    Else
                        creatorID = 0
                    End If

                    ' With no BookingDate, the booking date falls back to the first day of the
                    ' row's Year. A Year of 0 throws here, and that row is skipped.
                    Dim bookDate As New Date(year, 1, 1)
                    If Not row.Item("BookingDate").ToString = String.Empty Then

                        Dim tmpDate As Date = Date.FromOADate(Fix(CDbl(row.Item("BookingDate"))))
                        ' Keeps the month and day of BookingDate but forces the row's Year. A 29
                        ' February booking paired with a non-leap Year throws, and that row is
                        ' skipped.
                        bookDate = New Date(year, tmpDate.Month, tmpDate.Day)

                    End If

                    Dim minutes As Integer = 0
                    Dim overtimeType As Integer = 0

                    ' CInt rounds the result: 1.5 hours gives 90 minutes and -0.25 gives -15.
                    minutes = CInt(hours * 60)

                    ' Negative minutes select type 1001 and zero or positive minutes select type
                    ' 1000, so -15 gives 1001 and 90 gives 1000.
                    If minutes < 0 Then
                        overtimeType = 1001
                    Else
                        overtimeType = 1000
                    End If

                    queryString &= String.Format(My.Resources.MSSQL_Insert_ManualOvertime, userID, bookDate.ToString("s"), bookDate.ToString("s"), entryDate.ToString("s"), comment, overtimeType, minutes)
                    queryString &= String.Format(My.Resources.MSSQL_InsertOverTimeChange, creatorID, entryDate.ToString("s"))

                    If Not queryString = String.Empty Then
                        _DBcon.QueryCommand(queryString)

                        ' If the ID cannot be read, GetLastEntryId returns an empty string.
                        ' TryParse then fails and the day flags are left unset.
                        Dim lastEntryId As String = GetLastEntryId("CalendarEntry")
                        If ULong.TryParse(lastEntryId, calEntryID) Then
                            _manager.SetCalendarEntryDayFlags(calEntryID, False, True)
                        End If
                    End If

                    Dim file As IO.StreamWriter = New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
                    file.WriteLine(queryString)
                    file.Close()

                End If

            Catch ex As Exception

            End Try
        Next

        dt.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty

        ' Clearing the cache again means later callers do not see entries cached during this loop.
        _manager.ClearCache()

    End Sub

    ''' <summary>
    ''' Returns the first cell of the first row from the resource query formatted with the table
    ''' name. It returns an empty string when there are no rows or columns or when the query throws.
    ''' </summary>
    Private Function GetLastEntryId(tableName As String) As String
        Dim sql As String = String.Format(My.Resources.MSSQL_GetLastEntryId, tableName)

        Try
            Dim mTable As DataTable = _DBcon.QueryCommand(sql)
            If mTable.Rows.Count > 0 AndAlso mTable.Columns.Count > 0 Then
                Return mTable.Rows(0).Item(0).ToString
            End If
        Catch ex As Exception

        End Try

        Return String.Empty

    End Function


    ''' <summary>
    ''' Inside FormMain this nested type hides the outer ImportedEntryInfo of the same name, so
    ''' ImportCalEntries builds and returns this one.
    ''' </summary>
    Friend Class ImportedEntryInfo
        Inherits Global.UrlaubsManager4_Importtool.ImportedEntryInfo
        ''' <summary>
        ''' The values are passed to the base constructor and also stored in this class's own
        ''' CalEntryID and ContainsOvertime properties.
        ''' </summary>
        Public Sub New(calEntryId As ULong, containsOvertime As Boolean)
            MyBase.New(calEntryId, containsOvertime)
            Me.CalEntryID = calEntryId
            Me.ContainsOvertime = containsOvertime
        End Sub

        Public Property CalEntryID As ULong
        Public Property ContainsOvertime As Boolean
    End Class
End Class
