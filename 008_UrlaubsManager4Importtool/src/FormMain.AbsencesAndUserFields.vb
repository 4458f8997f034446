' Copies absence types, user field definitions and user field values from source tables (loaded by
' GetDataTable) into the target database as SQL scripts built from resource templates. Each import
' method runs the same pipeline: start the progress indicator, walk the rows while pumping the
' message loop and updating a counter label, coerce each column with an empty or exception
' fallback, append one formatted statement per row, then append the whole script to script.txt
' under AppData and execute it in one QueryCommand call. ImportUserfields and ImportUserFieldData
' both add 100 to field IDs, so the values point at the attributes created by the definitions
' import. ImportAbsences also records positive absence IDs in availableAbsences, and SortAbsences
' later numbers the CalendarEntryType rows.
Imports EvroLor
Imports EvroLor.ErrorManagement
Imports EvroLor.DataManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.Common

Imports System.IO

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds one script that writes every source absence type into CalendarEntryType, translating
    ''' numeric class, calendar-mode and collision codes into the target's named values and
    ''' converting OLE colors to ARGB.
    ''' </summary>
    Private Sub ImportAbsences()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportAbsences

        Dim script As String = String.Empty

        Dim dt_CalendarEntryTypes As DataTable = Me.GetDataTable("UM3_ABSENCES")

        ' These working values are declared outside the loop, so a column that is neither assigned
        ' nor reset on a given row keeps the previous row's value.
        Dim calendarEntryId As Integer = 0
        Dim desc As String = String.Empty
        Dim type As String = String.Empty
        Dim fgcolor As Integer = 0
        Dim bgcolor As Integer = 0
        Dim makeEntry As Integer = 0
        Dim visible As Integer = 0
        Dim visibleInSelection As Integer = 0
        Dim colorIndex As Integer = 0
        Dim checkApprovalCount As Integer = 0
        Dim fixMode As Integer = 0
        Dim capDivisor As Double = 0
        Dim formal As String = String.Empty
        Dim tacanadmin As Integer = 0
        Dim collision As String = String.Empty

        Dim cpCounter As Integer = 0

        Dim userSubtraction As Integer

        ' Wraps the inserts in an identity-insert ON/OFF pair on CalendarEntryType (closed after
        ' the loop), so the source IDs can be written as explicit keys.
        script += String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "CalendarEntryType", "ON")

        For Each row As DataRow In dt_CalendarEntryTypes.Rows
            ' Lets the form repaint the counter and stay responsive during the long loop, since
            ' the work runs on the UI thread.
            System.Windows.Forms.Application.DoEvents()

            cpCounter += 1
            Me.lblCounter.Text = CStr(cpCounter) & My.Resources.WORD_Of & dt_CalendarEntryTypes.Rows.Count

            Dim entryForeColor As Color
            Dim entryBackColor As Color
            Dim colorMode As Integer
            Dim gradient As Integer

            Try
                ' An empty or non-numeric ID becomes 0. Such rows are still scripted, but they are
                ' not added to availableAbsences.
                If row("ID").ToString <> String.Empty Then
                    calendarEntryId = CInt(row("ID"))
                Else
                    calendarEntryId = 0
                End If
            Catch ex As Exception
                calendarEntryId = 0
            End Try

            Try
                ' Doubling single quotes lets the caption sit inside a SQL string literal, so
                ' O'Neil becomes O''Neil.
                desc = row("Caption").ToString.Replace("'", "''")
            Catch ex As Exception
                desc = ""
            End Try

            Try
                If row("Class").ToString <> String.Empty Then
                    type = CStr(row("Class"))
                Else
                    type = CStr(0)
                End If
            Catch ex As Exception
                type = CStr(0)
            End Try

            Try
                ' OutOfOffice is passed as its own statement argument and also drives
                ' userSubtraction for class codes 0, 4 and 5 below.
                If row("OutOfOffice").ToString <> String.Empty Then
                    visible = CInt(row("OutOfOffice"))
                Else
                    visible = 0
                End If
            Catch ex As Exception
                visible = 0
            End Try
            ' Class codes 0 to 7 are mapped here. For codes 0, 4 and 5, userSubtraction follows
            ' the OutOfOffice flag. Any other code leaves type as the raw string and userSubtraction
            ' at 0.
            userSubtraction = 0
            Select Case type
                Case CStr(0)
                    type = "USER_DEFINED"
                    userSubtraction = visible
                Case CStr(1)
                    type = "LEAVESUB_ABSENCE"
                    userSubtraction = 1
                Case CStr(2)
                    type = "SICKNESS"
                    userSubtraction = 1
                Case CStr(3)
                    type = "VACATION_LOCK"
                    userSubtraction = 0
                Case CStr(4)
                    type = "LEAVEMOD_PRESENCE"
                    userSubtraction = visible
                Case CStr(5)
                    type = "FLEXI_CAPTION"
                    userSubtraction = visible
                Case CStr(6)
                    type = "OVERTIME_MADE"
                    userSubtraction = 1
                Case CStr(7)
                    type = "OVERTIME_TAKEN"
                    userSubtraction = 0
            End Select

            Try
                ' Colors arrive as OLE color integers. They are converted through ColorTranslator
                ' further down.
                If row("ForeColor").ToString <> String.Empty Then
                    fgcolor = CInt(row("ForeColor"))
                Else
                    fgcolor = 0
                End If
            Catch ex As Exception
                fgcolor = 0
            End Try

            Try
                If row("BackColor").ToString <> String.Empty Then
                    bgcolor = CInt(row("BackColor"))
                Else
                    bgcolor = 0
                End If
            Catch ex As Exception
                bgcolor = 0
            End Try

            Try
                If row("MakeEntry").ToString <> String.Empty Then
                    makeEntry = CInt(row("MakeEntry"))
                Else
                    makeEntry = 0
                End If
            Catch ex As Exception
                makeEntry = 0
            End Try

            Try
                If row("Visible").ToString <> String.Empty Then
                    visibleInSelection = CInt(row("Visible"))
                Else
                    visibleInSelection = 0
                End If
            Catch ex As Exception
                visibleInSelection = 0
            End Try

            Try
                If row("ColorIndex").ToString <> String.Empty Then
                    colorIndex = CInt(row("ColorIndex"))
                End If
            Catch ex As Exception

            End Try

            Try
                If row("CheckApprovalCount").ToString <> String.Empty Then
                    checkApprovalCount = CInt(row("CheckApprovalCount"))
                Else
                    checkApprovalCount = 0
                End If
            Catch ex As Exception
                checkApprovalCount = 0
            End Try

            Try
                If row("FixMode").ToString <> String.Empty Then
                    fixMode = CInt(row("FixMode"))
                Else
                    fixMode = 0
                End If
            Catch ex As Exception
                fixMode = 0
            End Try

            ' ClassData01 is the cap divisor, read as a Double. The class-specific adjustment
            ' after the loop body can override or negate it.
            Try
                If row("ClassData01").ToString <> String.Empty Then
                    capDivisor = CDbl(row("ClassData01"))
                Else
                    capDivisor = 0
                End If
            Catch ex As Exception
                capDivisor = 0
            End Try

            Try
                If row("ClassData02").ToString <> String.Empty Then
                    formal = CStr(row("ClassData02"))
                Else
                    formal = CStr(0)
                End If
            Catch ex As Exception
                formal = CStr(0)
            End Try
            ' ClassData02 codes 0, 1 and 2 become EVERY_DAY, WORK_DAY and FREE_DAY. Any other
            ' value passes through as the raw string, and an empty column falls back to EVERY_DAY.
            Select Case formal
                Case CStr(0)
                    formal = "EVERY_DAY"
                Case CStr(1)
                    formal = "WORK_DAY"
                Case CStr(2)
                    formal = "FREE_DAY"
            End Select

            Try
                If row("TACanAdmin").ToString <> String.Empty Then
                    tacanadmin = CInt(row("TACanAdmin"))
                Else
                    tacanadmin = 0
                End If
            Catch ex As Exception
                tacanadmin = 0
            End Try

            Try
                If row("Collision").ToString <> String.Empty Then
                    collision = CStr(row("Collision"))
                Else
                    collision = CStr(0)
                End If
            Catch ex As Exception
                collision = CStr(0)
            End Try

            ' Only "0" and "1" map to OFF and WARNING. Every other value, such as "2" or "x",
            ' becomes CRITICAL, while an empty column was already defaulted to "0" and so becomes
            ' OFF.
            If collision = "0" Then
                collision = "OFF"
            ElseIf collision = "1" Then
                collision = "WARNING"
            Else
                collision = "CRITICAL"
            End If

            ' FromOle reads the integer in OLE BGR order, and ToArgb later emits the .NET ARGB
            ' form. For example, OLE 255 is red and is written as -65536 (0xFFFF0000).
            entryForeColor = ColorTranslator.FromOle(fgcolor)
            entryBackColor = ColorTranslator.FromOle(bgcolor)
            ' MakeEntry is a bit set. Bit value 2 selects colorMode 0 (otherwise 1), and bit value
            ' 1 is the gradient flag. For example, 3 gives colorMode 0 with gradient 1, and 1
            ' gives colorMode 1 with gradient 1.
            If (makeEntry And 2) = 2 Then
                colorMode = 0
            Else
                colorMode = 1
            End If
            gradient = makeEntry And 1

            ' Only positive IDs are remembered, so rows whose ID defaulted to 0 are left out of
            ' availableAbsences.
            If calendarEntryId > 0 Then
                Me.availableAbsences.Add(calendarEntryId)
            End If
            ' LEAVESUB_ABSENCE always gets divisor 1, whatever ClassData01 held. LEAVEMOD_PRESENCE
            ' with OutOfOffice 1 has its divisor negated, so 0.5 becomes -0.5.
            If (type = "LEAVESUB_ABSENCE") Then
                capDivisor = 1
            ElseIf (type = "LEAVEMOD_PRESENCE") AndAlso (userSubtraction = 1) Then
                capDivisor *= -1
            End If

            ' Argument order must match the placeholders in MSSQL_SetCalendarEntryType. The
            ' caption is already quote-escaped, and type, collision and formal are the mapped
            ' names.
            script += String.Format(My.Resources.MSSQL_SetCalendarEntryType, calendarEntryId, desc, type, collision, userSubtraction, visibleInSelection, fixMode, checkApprovalCount, tacanadmin, visible, gradient, capDivisor, entryForeColor.ToArgb, entryBackColor.ToArgb, formal, colorMode)
        Next

        ' This fixed template is appended once, after all rows and before identity insert is
        ' switched off, so it runs inside the same batch.
        script += My.Resources.MSSQL_SetOverTimeFixTypes

        script += String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "CalendarEntryType", "OFF")

        ' The file is opened in append mode, so every import method adds its script to the same
        ' script.txt. It is written before execution, so the script is kept even if the query
        ' fails. The tempUM4 folder must already exist, or StreamWriter throws.
        Dim fs As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\script.txt", True)
        fs.WriteLine(script)
        fs.Close()

        ' The entire script, including every row's statement, is sent in a single QueryCommand
        ' call.
        If script <> String.Empty Then
            Me._DBcon.QueryCommand(script)
        End If

        dt_CalendarEntryTypes.Dispose()
        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Assigns sortingNumber 1..n to every CalendarEntryType row in ascending order of its
    ''' calendarEntryType column, issuing all updates as one semicolon-joined batch.
    ''' </summary>
    Private Sub SortAbsences()
        Dim query As String = "SELECT [calendarEntryTypeID], [calendarEntryType] FROM [CalendarEntryType]"
        ' The result rows are read through DataRow.Field, so QueryCommand must return DataRow
        ' items here.
        Dim retVal = From element In _DBcon.QueryCommand(query)
                  Order By element.Field(Of String)("calendarEntryType")
                  Select element

        ' The indexed Select overload is zero-based, hence index + 1. Three rows sorted as A, B
        ' and C get 1, 2 and 3. With no rows the joined script is empty but is still passed to
        ' QueryCommand.
        Dim script As String = String.Join(";", retVal.Select(Function(element, index) "UPDATE [CalendarEntryType] SET [sortingNumber] = " & index + 1 & " WHERE  [calendarEntryTypeID] = " & CStr(element.Field(Of Integer)("calendarEntryTypeID"))))
        _DBcon.QueryCommand(script)
    End Sub

    ''' <summary>
    ''' Builds one identity-insert script that creates a UserAttribute for each source user field,
    ''' using the source ID plus 100 as the key and the escaped caption as the name.
    ''' </summary>
    Private Sub ImportUserfields()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportUserFields

        Dim dt_Userfields As DataTable = Me.GetDataTable("UM3_USERFIELDS")

        Dim script As String = String.Empty

        Dim ufID As Integer = 0
        Dim ufName As String = String.Empty
        Dim ufType As Integer
        Dim ufCategory As String = String.Empty
        Dim ufVisibility As Integer
        Dim ufEditVisibility As Integer
        Dim ufDefault As String = String.Empty
        Dim ufPosition As Integer

        Dim cpCounter As Integer = 0

        script += String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "UserAttribute", "On")

        For Each row As DataRow In dt_Userfields.Rows
            System.Windows.Forms.Application.DoEvents()

            cpCounter += 1
            Me.lblCounter.Text = CStr(cpCounter) & My.Resources.WORD_Of & dt_Userfields.Rows.Count

            ' The empty Catch keeps the prior value. A non-numeric ID leaves ufID at the previous
            ' row's ID, which is then scripted again.
            Try
                If row("ID").ToString <> String.Empty Then
                    ufID = CInt(row("ID"))
                Else
                    ufID = 0
                End If
            Catch ex As Exception

            End Try

            Try
                If row("Typ").ToString <> String.Empty Then
                    ufType = CInt(row("Typ"))
                End If
            Catch ex As Exception

            End Try

            ' All of these fields share one Try, so a failed conversion, for example in Visible,
            ' skips the remaining fields for that row and they keep the previous row's values.
            Try
                ufName = row("Caption").ToString.Replace("'", "''")
                ufCategory = row("Category").ToString.Replace("'", "''")

                If row("Visible").ToString <> String.Empty Then
                    ufVisibility = CInt(row("Visible"))
                End If

                If row("Enabled").ToString <> String.Empty Then
                    ufEditVisibility = CInt(row("Enabled"))
                End If

                ufDefault = row("Defaults").ToString

                If row("Position").ToString <> String.Empty Then
                    ufPosition = CInt(row("Position"))
                End If
            Catch ex As Exception

            End Try

            ' The +100 offset maps source field 5 to attribute 105. ImportUserFieldData applies
            ' the same offset when it writes values.
            script += String.Format(My.Resources.MSSQL_InsertUserAttribute, ufID + 100, ufName)
        Next

        script += String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "UserAttribute", "OFF")

        ' The script is appended to the same script.txt used by the other imports.
        Dim fs As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\script.txt", True)
        fs.WriteLine(script)
        fs.Close()

        If script <> String.Empty Then
            Me._DBcon.QueryCommand(script)
        End If

        dt_Userfields.Dispose()
        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Writes each stored user field value as a custom attribute of its user, keyed by the offset
    ''' field ID, and runs all the statements as one script.
    ''' </summary>
    Private Sub ImportUserFieldData()
        Me.cpProgress.IsRunning = True
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportUserFieldData

        Dim dt_UserfieldData As DataTable = Me.GetDataTable("UM3_USERFIELDDATA")

        Dim script As String = String.Empty

        Dim FieldID As Integer = 0
        Dim userID As Integer = 0
        Dim fieldValue As String = String.Empty

        Dim cpCounter As Integer = 0

        For Each row As DataRow In dt_UserfieldData.Rows
            System.Windows.Forms.Application.DoEvents()

            cpCounter += 1
            Me.lblCounter.Text = CStr(cpCounter) & My.Resources.WORD_Of & dt_UserfieldData.Rows.Count

            ' One Try covers all three columns. If UserID fails to convert, FieldID is already
            ' updated but userID and fieldValue keep the previous row's values, and the row is
            ' still scripted.
            Try
                If row("FieldID").ToString <> String.Empty Then
                    FieldID = CInt(row("FieldID"))
                Else
                    FieldID = 0
                End If

                If row("UserID").ToString <> String.Empty Then
                    userID = CInt(row("UserID"))
                Else
                    userID = 0
                End If

                ' Quote doubling keeps the value valid inside a SQL string literal.
                fieldValue = row("Value").ToString.Replace("'", "''")

            Catch ex As Exception

            End Try

            ' FieldID + 100 matches the offset used by ImportUserfields, so source field 5 is
            ' written against attribute 105.
            script += String.Format(My.Resources.MSSQL_SetUserCustomAttribute, userID, FieldID + 100, fieldValue)
        Next

        ' The script is appended to the shared script.txt before execution, as in the other
        ' imports.
        Dim fs As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\script.txt", True)
        fs.WriteLine(script)
        fs.Close()

        If script <> String.Empty Then
            Me._DBcon.QueryCommand(script)
        End If

        dt_UserfieldData.Dispose()
        Me.cpProgress.IsRunning = False
        Me.lblCounter.Text = String.Empty
    End Sub
End Class
