' Imports the legacy holiday and organisational-unit data into the SQL Server database, as part of
' a larger import run started by the check button. The click handler validates the separator
' input, opens a new connection and resets the shared ID lists. It then calls the import steps in
' a fixed order, because later steps read lookups built by earlier ones, such as the region lookup
' and the holiday-to-date mapping. Each step loads its source table through GetDataTable, which
' cleans the exported XML file in place before parsing it. The generic value helpers fall back to
' a default when a column is missing or empty.
Imports DevComponents.DotNetBar.Validator
Imports System.Xml
Imports System.IO

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Read and write data"

    ''' <summary>
    ''' assignDict maps a legacy holiday ID to the date-list IDs it must be copied into. One
    ''' CalendarDate row is inserted per (holiday, date list) pair. Holidays absent from assignDict
    ''' are skipped.
    ''' </summary>
    Public Sub ImportHolidayDates(assignDict As Dictionary(Of Integer, List(Of Integer)))
        Dim dt As DataTable = GetDataTable("um3_holidays")
        ' Sorting by class puts classes 0 to 2 ahead of classes 3 and 4, so the holidays that
        ' classes 3 and 4 refer to are normally inserted first. A reference to a holiday of the
        ' same class resolves only if that holiday came earlier in the sorted rows.
        dt.DefaultView.Sort = "Class ASC"
        dt = dt.DefaultView.ToTable
        ' Filled as rows are inserted: legacy holiday ID, then date-list ID, then the new
        ' calendarDateID. Classes 3 and 4 read it to resolve relatedCalendarDateID. A date-list ID
        ' listed twice for one holiday makes the inner Add throw.
        Dim holidayToUm4DateDict As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
        For Each row In dt.Rows
            Dim holidayID As Integer = Integer.Parse(row("ID"))
            If assignDict.ContainsKey(holidayID) Then
                Dim holType As Integer = Integer.Parse(row("class"))
                ' Single quotes are doubled because the caption is embedded in a SQL literal, e.g.
                ' New Year's Day becomes New Year''s Day.
                Dim holName As String = row("caption").ToString.Replace("'", "''")
                ' The subtraction value is written with the invariant culture so the SQL text
                ' always uses a decimal point, e.g. 0.5 rather than 0,5.
                Dim calcFactor As Decimal = Decimal.Parse(row("Abzug"))
                Dim pattern As String = row("pattern").ToString
                ' The class column selects how the pattern string is interpreted and which
                ' calendarDateTypeID is written. Any value outside 0 to 4 throws and aborts the
                ' import, and rows inserted so far remain.
                Select Case holType
                    Case 0 'fixed holiday
                        ' The final character of the pattern is dropped and the rest is parsed as
                        ' an OLE Automation date serial.
                        Dim holDate As Date = Date.FromOADate(Double.Parse(pattern.Substring(0, pattern.Length - 1)))
                        For Each importDateListID In assignDict(holidayID)
                            Dim insertSQL As String = "INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID, " & _
                                "offsetDays, switchWeekDay1, offsetDaysSWD1, switchWeekDay2, offsetDaysSWD2, calendarWeekOffset, " & _
                                "complexMonth, relatedCalendarDateID, vacationSubtractionValue )" & _
                                "OUTPUT INSERTED.calendarDateID " & _
                                "VALUES(" & String.Join(",", New List(Of String) From {"N'" & holDate.ToString("s") & "'",
                                         "N'" & holName & "'", importDateListID, "N'FIXED_DATE'", 0, 0, 0, 0, 0, 0, 0, 0, calcFactor.ToString(Globalization.CultureInfo.InvariantCulture)}) & ")"
                            ' The OUTPUT clause makes the insert return the generated
                            ' calendarDateID as a one-row result, which is read and parsed here.
                            Dim reader As DataTableReader = _DBcon.QueryCommand(insertSQL).CreateDataReader
                            reader.Read()
                            Dim newDateID As Integer = Integer.Parse(reader(0).ToString)
                            If Not holidayToUm4DateDict.ContainsKey(holidayID) Then
                                holidayToUm4DateDict.Add(holidayID, New Dictionary(Of Integer, Integer))
                            End If
                            holidayToUm4DateDict(holidayID).Add(importDateListID, newDateID)
                        Next
                    Case 1 'rotating day (every 3rd wednesday)
                        ' Fields are separated by Chr(255) or the null character (Nothing as
                        ' Char). Empty pieces are removed, so consecutive separators do not shift
                        ' field positions.
                        Dim splittedPattern As String() = pattern.Split(New Char() {Chr(255), Nothing}, StringSplitOptions.RemoveEmptyEntries)
                        ' Field 0 is the day and field 1 the month. The year is fixed at 2000,
                        ' which is a leap year, so a 29 February pattern still parses.
                        Dim holDate As New Date(2000, Integer.Parse(splittedPattern(1)), Integer.Parse(splittedPattern(0)))
                        Dim row2 As Integer = 0
                        Dim count2 As Integer = 0
                        Dim row3 As Integer = 0
                        Dim count3 As Integer = 0
                        If splittedPattern.Length >= 4 Then 'row and count may not be set
                            ' Mod 7 maps a weekday value of 7 to 0, so 7 and 0 both mean Sunday. A
                            ' value of 3 stays 3.
                            row2 = Integer.Parse(splittedPattern(2)) Mod 7 '0 = sunday
                            count2 = Integer.Parse(splittedPattern(3))
                            ' Only exactly six fields carry a second weekday/count pair. Four or
                            ' five fields fill only the first pair, and the second pair stays 0.
                            If splittedPattern.Length = 6 Then
                                row3 = Integer.Parse(splittedPattern(4)) Mod 7
                                count3 = Integer.Parse(splittedPattern(5))
                            End If
                        End If
                        For Each importDateListID In assignDict(holidayID)
                            Dim insertSQL As String = "INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID, " & _
                                "offsetDays, switchWeekDay1, offsetDaysSWD1, switchWeekDay2, offsetDaysSWD2, calendarWeekOffset, " & _
                                "complexMonth, relatedCalendarDateID, vacationSubtractionValue )" & _
                                "OUTPUT INSERTED.calendarDateID " & _
                                "VALUES(" & String.Join(",", New List(Of String) From {"N'" & holDate.ToString("s") & "'",
                                         "N'" & holName & "'", importDateListID, "N'ROTATION'", 0, row2, count2, row3, count3, 0, 0, 0, calcFactor.ToString(Globalization.CultureInfo.InvariantCulture)}) & ")"
                            Dim reader As DataTableReader = _DBcon.QueryCommand(insertSQL).CreateDataReader
                            reader.Read()
                            Dim newDateID As Integer = Integer.Parse(reader(0).ToString)
                            If Not holidayToUm4DateDict.ContainsKey(holidayID) Then
                                holidayToUm4DateDict.Add(holidayID, New Dictionary(Of Integer, Integer))
                            End If
                            holidayToUm4DateDict(holidayID).Add(importDateListID, newDateID)
                        Next
                    Case 2
                        ' The stored calendarDate is only today's date. The easter offset in days
                        ' is the pattern without its final character, e.g. "39" plus one trailing
                        ' character gives offsetDays 39.
                        For Each importDateListID In assignDict(holidayID)
                            'variable holiday
                            Dim insertSQL As String = "INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID, " & _
                               "offsetDays, switchWeekDay1, offsetDaysSWD1, switchWeekDay2, offsetDaysSWD2, calendarWeekOffset, " & _
                               "complexMonth, relatedCalendarDateID, vacationSubtractionValue )" & _
                               "OUTPUT INSERTED.calendarDateID " & _
                               "VALUES(" & String.Join(",", New List(Of String) From {"N'" & Date.Today.ToString("s") & "'",
                                        "N'" & holName & "'", importDateListID, "N'RELATED_TO_EASTER'",
                                        Integer.Parse(pattern.Substring(0, pattern.Length - 1)), 0, 0, 0, 0,
                                        0, 0, 0, calcFactor.ToString(Globalization.CultureInfo.InvariantCulture)}) & ")"
                            Dim reader As DataTableReader = _DBcon.QueryCommand(insertSQL).CreateDataReader
                            reader.Read()
                            Dim newDateID As Integer = Integer.Parse(reader(0).ToString)
                            If Not holidayToUm4DateDict.ContainsKey(holidayID) Then
                                holidayToUm4DateDict.Add(holidayID, New Dictionary(Of Integer, Integer))
                            End If
                            holidayToUm4DateDict(holidayID).Add(importDateListID, newDateID)
                        Next
                    Case 3
                        For Each importDateListID In assignDict(holidayID)
                            'otherHoliday
                            Dim splittedPattern As String() = pattern.Split(New Char() {Chr(255), Nothing}, StringSplitOptions.RemoveEmptyEntries)
                            Dim relatedToID As Integer
                            Try
                                Dim importRelId As Integer = Integer.Parse(splittedPattern(0))
                                ' A reference ID of 0 skips the insert for every date list of this
                                ' holiday, so nothing is recorded for it in holidayToUm4DateDict.
                                If importRelId = 0 Then Continue For
                                ' If the related holiday was not inserted for this date list, the
                                ' lookup throws and the insert for this date list is skipped.
                                relatedToID = holidayToUm4DateDict(importRelId)(importDateListID)
                            Catch
                                Continue For
                            End Try
                            Dim insertSQL As String = "INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID, " & _
                                "offsetDays, switchWeekDay1, offsetDaysSWD1, switchWeekDay2, offsetDaysSWD2, calendarWeekOffset, " & _
                                "complexMonth, relatedCalendarDateID, vacationSubtractionValue )" & _
                                "OUTPUT INSERTED.calendarDateID " & _
                                "VALUES(" & String.Join(",", New List(Of String) From {"N'" & Date.Today.ToString("s") & "'",
                                         "N'" & holName & "'", importDateListID, "N'RELATED_TO_OTHER_HOLIDAY'",
                                         Integer.Parse(splittedPattern(1)), 0, 0, 0, 0, 0,
                                         0, relatedToID, calcFactor.ToString(Globalization.CultureInfo.InvariantCulture)}) & ")"
                            Dim reader As DataTableReader = _DBcon.QueryCommand(insertSQL).CreateDataReader
                            reader.Read()
                            Dim newDateID As Integer = Integer.Parse(reader(0).ToString)
                            If Not holidayToUm4DateDict.ContainsKey(holidayID) Then
                                holidayToUm4DateDict.Add(holidayID, New Dictionary(Of Integer, Integer))
                            End If
                            holidayToUm4DateDict(holidayID).Add(importDateListID, newDateID)
                        Next
                    Case 4
                        For Each importDateListID In assignDict(holidayID)
                            'complexHoliday
                            Dim splittedPattern As String() = pattern.Split(New Char() {Chr(255), Nothing}, StringSplitOptions.RemoveEmptyEntries)
                            ' Field 2 selects the mode. "1" means field 3 is a month stored in
                            ' complexMonth with no related date. Any other value means field 3 is
                            ' a legacy holiday ID to resolve. "2" additionally negates the day
                            ' count. The string is compared to numbers with late-bound conversion,
                            ' so a non-numeric value throws.
                            Dim switchMonths As String = splittedPattern(2)
                            Dim switchVariable As Object
                            If switchMonths = 1 Then
                                switchVariable = Integer.Parse(splittedPattern(3))
                            Else
                                switchVariable = 0
                            End If
                            Dim relatedToID As Integer
                            If switchMonths = 1 Then
                                relatedToID = 0
                            Else
                                Try
                                    Dim importRelId As Integer = Integer.Parse(splittedPattern(3))
                                    If importRelId = 0 Then Continue For
                                    ' As with class 3, a missing mapping for this holiday or date
                                    ' list throws, and the catch skips only this date list.
                                    relatedToID = holidayToUm4DateDict(importRelId)(importDateListID)
                                Catch
                                    Continue For
                                End Try
                            End If
                            ' Field 0 becomes calendarWeekOffset. With mode 2 it is negated, e.g.
                            ' 2 becomes -2.
                            Dim days As Integer = Integer.Parse(splittedPattern(0))
                            If switchMonths = 2 Then
                                days = days * -1
                            End If
                            ' Field 1 is the weekday (7 folds to 0) and field 4 is its offset,
                            ' written to switchWeekDay1 and offsetDaysSWD1.
                            Dim weekDay As Integer = Integer.Parse(splittedPattern(1)) Mod 7
                            Dim insertSQL As String = "INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID, " & _
                                "offsetDays, switchWeekDay1, offsetDaysSWD1, switchWeekDay2, offsetDaysSWD2, calendarWeekOffset, " & _
                                "complexMonth, relatedCalendarDateID, vacationSubtractionValue )" & _
                                "OUTPUT INSERTED.calendarDateID " & _
                                "VALUES(" & String.Join(",", New List(Of String) From {"N'" & Date.Today.ToString("s") & "'",
                                         "N'" & holName & "'", importDateListID, "N'COMPLEX'",
                                         0, weekDay, Integer.Parse(splittedPattern(4)), 0, 0, days, switchVariable, relatedToID, calcFactor.ToString(Globalization.CultureInfo.InvariantCulture)}) & ")"
                            Dim reader As DataTableReader = _DBcon.QueryCommand(insertSQL).CreateDataReader
                            reader.Read()
                            Dim newDateID As Integer = Integer.Parse(reader(0).ToString)
                            If Not holidayToUm4DateDict.ContainsKey(holidayID) Then
                                holidayToUm4DateDict.Add(holidayID, New Dictionary(Of Integer, Integer))
                            End If
                            holidayToUm4DateDict(holidayID).Add(importDateListID, newDateID)
                        Next
                    Case Else
                        Throw New Exception("invalid value in holiday")
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing after showing an error box on any failure, such as a missing file or invalid
    ''' XML. Callers test for Nothing before using the result.
    ''' </summary>
    Private Function GetDataTable(TableName As String) As DataTable
        Dim ds As New DataSet
        Dim dt As New DataTable
        Try
            For Each dt In ds.Tables
                dt.BeginLoadData()
            Next
            ' The source is the file <ApplicationData>\tempUM4\Import\<TableName>.xml. It is read
            ' whole and then overwritten with RemoveIllegalXMLCharacters applied, so each call
            ' rewrites the file before the XML parser sees it.
            Dim OStreamReader As New StreamReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\Import\" & TableName + ".xml")
            Dim a As String = ""
            a = OStreamReader.ReadToEnd()
            If Not a Is Nothing Then
                OStreamReader.Close()
                Dim ostreamwriter As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\Import\" & TableName + ".xml", False)
                ostreamwriter.WriteLine(RemoveIllegalXMLCharacters(a))
                ostreamwriter.Close()
            End If
            ' The schema is read first so the data load uses the exported column types. Both
            ' readers ignore DTDs and resolve no external resources.
            Using schemaReader As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\Import\" & TableName + ".xml") With {.XmlResolver = Nothing, .DtdProcessing = DtdProcessing.Ignore}
                ds.ReadXmlSchema(schemaReader)
            End Using
            Using dataReader As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\Import\" & TableName + ".xml") With {.XmlResolver = Nothing, .DtdProcessing = DtdProcessing.Ignore}
                ds.ReadXml(dataReader)
            End Using
            ' Because dt is the loop variable, after this loop it holds the last table in the
            ' DataSet. If the file defines no tables, the empty DataTable created above is
            ' returned.
            For Each dt In ds.Tables
                dt.EndLoadData()
            Next
        Catch ex As Exception
            MessageBox.Show(My.Resources.MSG_NoDataAvailable + Chr(13) + Chr(10) + My.Resources.MSG_LoadAMBShort, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        Return dt
    End Function

#End Region

    ''' <summary>
    ''' Starts the full import after checking that a separator character was entered. An empty
    ''' separator highlights the box in red and stops here.
    ''' </summary>
    Private Sub btnPruefen_Click(sender As Object, e As EventArgs) Handles btnPruefen.Click
        If txtTrennzeichen.Text = String.Empty Then
            MessageBox.Show(My.Resources.MSG_InsertSeparationChar, My.Resources.WORD_InputError, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTrennzeichen.Focus()
            HighlighterDBCon.SetHighlightColor(txtTrennzeichen, eHighlightColor.Red)
            Exit Sub
        Else
            HighlighterDBCon.SetHighlightColor(txtTrennzeichen, eHighlightColor.None)
        End If
        ' A fresh connection and empty ID lists are created on every click, so a second run does
        ' not reuse IDs collected by the first. User ID 0 is pre-registered.
        _DBcon = New EvroLor.DataManagement.MsSqlDatabaseConnection(_cnn)
        availableAbsences = New List(Of Integer)
        availableCalEntries = New List(Of Long)
        availableUserIDs = New List(Of Long)
        availableUserIDs.Add(0)

        ' The two required export files are checked first. If either is missing or unreadable, the
        ' import stops before anything is deleted. Each check also rewrites the file through
        ' GetDataTable.
        If GetDataTable("UM3_GROUPS") Is Nothing OrElse GetDataTable("um3_holidays") Is Nothing Then
            Exit Sub
        End If
        UpdateDataBase()

        ' Existing tables, holiday dates and regions are cleared before the regions are imported.
        ' The returned region lookup is then needed by ReadHolidayAssigns to build the
        ' holiday-to-date-list map.
        DeleteTables()
        DeleteHolidayDatesAndRegions()
        regionLookup = ImportRegions()

        Dim holAssignDict As Dictionary(Of Integer, List(Of Integer)) = ReadHolidayAssigns(regionLookup)
        ImportHolidayDates(holAssignDict)

        ImportOrgUnits()
        ImportUserfields()
        ImportUserFieldData()
        ImportGlobalSettings()
        ImportDefaults()
        CreateUM3PresetUserFields()
        ImportUser()
        ImportDependencies()
        ImportAlias()
        ImportAbsences()
        SortAbsences()
        ' Entry overtimes are read before the calendar entries are imported. ImportCalEntries
        ' returns the list that ImportCalculations receives later, so that order must hold.
        entryOvertimeDict = ReadEntryOvertimes()
        Dim entryToImportSigns As List(Of ImportedEntryInfo) = ImportCalEntries()
        ImportYearDataOfUsers()
        ImportCalEntryChanges()
        ImportManualOvertime()
        ImportCalculations(entryToImportSigns)
        ImportGlobalSettings()
        ImportProjects()
        ImportAbsenceSettings()
        ImportAbsenceUserfields()
        ImportUserFieldValue()
        ImportDatebars()
        ImportUserRights()
        ImportNotes()
        ImportSkills()
        ImportUserSkills()
        ImportEventRules()


        SetYearFlags()
        _manager.ClearCache()

        ' After the cache is cleared, carried leave is recalculated for the year after the current
        ' one, using the freshly imported data.
        _manager.RecalculateAllCarriedLeave(Date.Now.Year + 1, False)

        SetImportVersion()

        EndImport()
    End Sub

    ''' <summary>
    ''' The value is assigned through late-bound conversion to T, so an incompatible value throws.
    ''' DBNull converts to an empty string, so DBNull, Nothing and "" all yield defaultValue and
    ''' False.
    ''' </summary>
    Private Function TryGetValue(Of T)(importValue As Object, ByRef val As T, defaultValue As Object) As Boolean
        If Not IsNothing(importValue) AndAlso importValue.ToString <> String.Empty Then
            val = importValue
            Return True
        Else
            val = defaultValue
            Return False
        End If
    End Function

    ''' <summary>
    ''' A missing column gives the default instead of an exception. Otherwise the cell is handled
    ''' exactly as in the overload above.
    ''' </summary>
    Private Function TryGetValue(Of T)(row As DataRow, columnName As String, ByRef val As T, defaultValue As Object) As Boolean
        If Not row.Table.Columns.Contains(columnName) Then
            val = defaultValue
            Return False
        Else
            Return TryGetValue(row.Item(columnName), val, defaultValue)
        End If
    End Function


    ''' <summary>
    ''' Same rule as TryGetValue without the success flag: an empty, DBNull or Nothing value returns
    ''' defaultValue, converted to T.
    ''' </summary>
    Private Function GetValue(Of T)(importValue As Object, defaultValue As Object) As T
        If Not IsNothing(importValue) AndAlso importValue.ToString <> String.Empty Then
            Return importValue
        Else
            Return defaultValue
        End If
    End Function

    ''' <summary>
    ''' Builds one SQL batch for all organisational units. It switches identity insert on, adds one
    ''' insert per row from a resource format string, switches identity insert off, and then runs
    ''' the batch in a single call.
    ''' </summary>
    Private Sub ImportOrgUnits()
        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty
        lblProgress.Text = My.Resources.MSG_ImportOrganisationalUnits
        Dim dt As DataTable = GetDataTable("UM3_GROUPS")
        Dim sql As String = String.Empty
        Dim orgID As Integer = 0
        Dim caption As String = String.Empty
        Dim parentID As Integer = 0
        Dim foreColor As Integer = 0
        Dim backColor As Integer = 0
        Dim exfID As String = String.Empty
        Dim exsID As String = String.Empty
        Dim defaultRegion As Integer = 0
        Dim maxAbsence As Integer = 0
        Dim info As String = String.Empty
        Dim minOccupancy As Integer = 0
        Dim planPos As Integer = 0
        ' Identity insert is turned on so the legacy IDs are kept as the OrganisationalUnit keys,
        ' which other imported data can then reference unchanged.
        sql &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "OrganisationalUnit", "ON")
        Dim counter As Integer = 0
        For Each row As DataRow In dt.Rows
            counter += 1
            lblCounter.Text = counter & " von " & dt.Rows.Count
            ' DoEvents lets the form repaint the row counter, e.g. "3 von 40", during the loop.
            Application.DoEvents()
            If row("ID").ToString <> String.Empty Then
                orgID = CInt(row("ID"))
            Else
                orgID = 0
            End If
            caption = row("Caption").ToString.Replace("'", "''")
            If row("ParentID").ToString <> String.Empty Then
                parentID = CInt(row("ParentID"))
            Else
                parentID = 0
            End If
            ' Any non-empty colour is replaced by a fixed constant, and an empty one by 0. The
            ' source colour value itself is never used.
            If row("ForeColor").ToString <> String.Empty Then
                foreColor = -16777216
            Else
                foreColor = 0
            End If
            If row("BackColor").ToString <> String.Empty Then
                backColor = -5383962
            Else
                backColor = 0
            End If
            ' If the column is absent the exception is swallowed, and the value from the previous
            ' row (empty for the first row) is kept.
            Try
                exfID = row("EXFID").ToString.Replace("'", "''")
            Catch ex As Exception
            End Try
            Try
                exsID = row("EXSID").ToString.Replace("'", "''")
            Catch ex As Exception
            End Try
            If row("DefaultRegion").ToString <> String.Empty Then
                defaultRegion = CInt(row("DefaultRegion"))
            End If
            If row("MaxAbsence").ToString <> String.Empty Then
                maxAbsence = CInt(row("MaxAbsence"))
            Else
                maxAbsence = 0
            End If
            Try
                info = CStr(row("Info").ToString = String.Empty)
            Catch ex As Exception
            End Try
            If row("MinOccupancy").ToString <> String.Empty Then
                minOccupancy = CInt(row("MinOccupancy"))
            Else
                minOccupancy = 0
            End If
            Try
                If row("PlanPos").ToString <> String.Empty Then
                    planPos = CInt(row("PlanPos"))
                End If
            Catch ex As Exception
            End Try
            ' Each ID is also added to availableOrgIDs, a list kept outside this method.
            sql &= String.Format(My.Resources.MSSQL_INSERT_OrganisationalUnit, orgID, caption, foreColor, backColor, exfID, minOccupancy, maxAbsence, parentID, exsID)
            availableOrgIDs.Add(orgID)
        Next
        ' The script file is written before the closing identity-insert statement is appended, so
        ' it contains the inserts without that final statement.
        Dim scriptWriter As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", False)
        scriptWriter.WriteLine(sql)
        scriptWriter.Close()
        sql &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "OrganisationalUnit", "OFF")
        If sql <> String.Empty Then
            _DBcon.QueryCommand(sql)
        End If
        ' The table is disposed only after the batch has run. A database error would leave the
        ' progress indicator running.
        dt.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty
    End Sub

End Class
