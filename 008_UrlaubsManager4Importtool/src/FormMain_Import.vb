Imports EvroLor.DataManagement
Imports DevComponents.DotNetBar

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Turns each appointment group into one date-bar insert. Every appointment of the group is
    ''' expanded into one entry per day, from its begin date to its end date inclusive. The day
    ''' entries are joined into semicolon-separated strings, and the statement is appended to
    ''' script.txt in the tempUM4 subfolder of the roaming application-data folder and then run
    ''' through _DBcon. A failing statement shows its message and the loop goes on; any other
    ''' exception ends the whole import.
    ''' </summary>
    Private Sub ImportDatebars()
        ' The progress circle stays running until the end of the method, where lblCounter is also
        ' cleared.
        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty
        lblProgress.Text = My.Resources.MSG_ImportDatebars

        ' Both tables are loaded in full before the loop, and the appointments table is scanned
        ' once per group, so the work grows with groups times appointments.
        Dim dtAppointmentGroups As DataTable = GetDataTable("UM3_APPOINTMENTGROUPS")
        Dim dtAppointments As DataTable = GetDataTable("UM3_APPOINTMENTS")
        Dim strQuery As String = String.Empty
        Dim intID As Integer = 0
        Dim strCaption As String = String.Empty
        ' Reused for every group: one string array per day, with the sortable date in slot 0 and
        ' the caption text in slot 1.
        Dim CaptionArray As New List(Of String())
        Dim intCounter As Integer = 0

        Try
            For Each dr As DataRow In dtAppointmentGroups.Rows
                ' DoEvents lets the counter label repaint during the long loop; the text reads as
                ' the row number, WORD_Of and the row total.
                Application.DoEvents()
                intCounter += 1
                lblCounter.Text = intCounter & My.Resources.WORD_Of & dtAppointmentGroups.Rows.Count

                ' An empty group ID becomes 0, which then matches only appointments whose GroupID
                ' is 0.
                If Not dr("ID").ToString = String.Empty Then
                    intID = dr("ID")
                Else
                    intID = 0
                End If
                ' Single quotes are doubled so the caption can sit inside a quoted literal in the
                ' formatted statement.
                strCaption = CStr(dr("Caption")).Replace("'", "''")
                CaptionArray.Clear()

                ' A group without appointments keeps black on white; otherwise every match
                ' overwrites FC and BC, so the last matching appointment's colours win.
                Dim FC As Color = Color.Black
                Dim BC As Color = Color.White

                For Each drCaption As DataRow In dtAppointments.Rows
                    If intID = drCaption("GroupID") Then
                        ' The dates are built from separate year, month and day columns; an
                        ' impossible combination throws into the outer Catch and stops the import.
                        Dim startdate As New DateTime(drCaption("BeginYear"), drCaption("BeginMonth"), drCaption("BeginDay"))
                        Dim enddate As New DateTime(drCaption("EndYear"), drCaption("EndMonth"), drCaption("EndDay"))
                        Dim i As DateTime = startdate
                        ' Do…Loop While runs at least once, so an end date before the begin date
                        ' still yields the begin day. For begin day 2 and end day 4 of one month,
                        ' the loop adds days 2, 3 and 4.
                        Do
                            Dim sArray(2) As String
                            ' The "s" format gives yyyy-MM-ddTHH:mm:ss, and the time part here is
                            ' always 00:00:00.
                            sArray(0) = i.ToString("s")
                            sArray(1) = CStr(drCaption("Caption")).Replace("'", "''")

                            CaptionArray.Add(sArray)
                            i = i.AddDays(1)
                        Loop While i <= enddate
                        FC = ColorTranslator.FromOle(drCaption("ForeColor"))
                        BC = ColorTranslator.FromOle(drCaption("BackColor"))
                    End If
                Next
                Dim captions As String = String.Empty
                Dim CaptionTypes As String = String.Empty
                Dim colors As String = String.Empty
                Dim weekdays As String = String.Empty

                ' Every entry except the last gets a trailing ";", so N days give N-1 separators:
                ' two days give "d1;d2", "FIXED_DATE;FIXED_DATE" and "0;0". Slot 0 (the date) goes
                ' into captions and slot 1 (the caption) into colors. With no days, all four
                ' strings stay empty.
                For iCaption As Integer = 0 To CaptionArray.Count - 1
                    Dim arrCaption() As String = CaptionArray.Item(iCaption)
                    If iCaption < CaptionArray.Count - 1 Then
                        captions &= arrCaption(0) & ";"
                        colors &= arrCaption(1) & ";"
                        CaptionTypes &= "FIXED_DATE;"
                        weekdays &= "0;"
                    Else
                        captions &= arrCaption(0)
                        colors &= arrCaption(1)
                        CaptionTypes &= "FIXED_DATE"
                        weekdays &= "0"
                    End If
                Next

                ' The insert is framed by the identity-insert resource, formatted with DateList
                ' and ON, then OFF. The group id is shifted by 1000, so group 5 is written as
                ' 1005.
                strQuery = String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "DateList", "ON")
                ' The same weekdays string fills nine consecutive placeholders of the insert
                ' resource.
                strQuery &= String.Format(My.Resources.MSSQL_InsertDateBar, intID + 1000, strCaption, FC.ToArgb, BC.ToArgb, String.Empty, captions, CaptionTypes, weekdays, weekdays, weekdays, weekdays, weekdays, weekdays, weekdays, weekdays, weekdays, colors)
                strQuery &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "DateList", "OFF")
                ' The writer opens in append mode, so script.txt keeps growing across rows and
                ' runs. The tempUM4 folder must already exist, or the constructor throws into the
                ' outer Catch.
                Dim sw As New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\" & "script.txt", True)
                sw.WriteLine(strQuery)
                sw.Close()

                If Not strQuery = String.Empty Then
                    Try
                        ' Each statement runs right after it is logged, so the file also holds
                        ' statements that later failed.
                        _DBcon.QueryCommand(strQuery)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        dtAppointmentGroups.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Reads each incoming message row, maps empty fields to defaults and builds a Message insert
    ''' framed by identity-insert ON and OFF. Each statement is logged to script.txt and executed
    ''' per row. The loop has no outer Try, so a conversion or database exception leaves the method
    ''' with the progress circle still running.
    ''' </summary>
    Private Sub ImportMessagesIn()
        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty
        lblProgress.Text = My.Resources.MSG_ImportMessages

        Dim dt As DataTable = GetDataTable("UM3_MESSAGESIN")
        Dim strQuery As String = String.Empty
        Dim intID As Integer = 0
        Dim intSenderID As Integer = 0
        Dim intRecipientID As Integer = 0
        Dim strSubject As String = String.Empty
        Dim strBody As String = String.Empty
        Dim intMsgUserID As Integer = 0
        Dim intMsgGroupID As Integer = 0
        Dim intMsgAbsID As Integer = 0
        Dim intMsgReadReceipt As Integer = 0
        Dim intMsgSystemFlag As Integer = 0
        ' dtReadDate and dtCreateDate are overwritten on every row, so their initial values are
        ' never written.
        Dim dtCreateDate As New DateTime : Dim dtReadDate As New DateTime
        Dim intCounter As Integer = 0


        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            intCounter += 1
            lblCounter.Text = intCounter & My.Resources.WORD_Of & dt.Rows.Count
            ' Any failure while converting the ID falls back to 0 instead of stopping the row.
            Try
                If Not dr("ID").ToString = String.Empty Then
                    intID = dr("ID")
                Else
                    intID = 0
                End If
            Catch ex As Exception
                intID = 0
            End Try
            If Not dr("SenderID").ToString = String.Empty Then
                intSenderID = dr("SenderID")
            Else
                intSenderID = 0
            End If
            If Not dr("RecipientID").ToString = String.Empty Then
                intRecipientID = dr("RecipientID")
            Else
                intRecipientID = 0
            End If
            If Not dr("Subject").ToString = String.Empty Then
                strSubject = dr("Subject")
            Else
                strSubject = 0
            End If
            ' The subject is reassigned from ToString whatever the branch above did, so the final
            ' value is the field text, or empty for a null field.
            strSubject = dr("Subject").ToString
            strBody = dr("Body").ToString
            If Not dr("MsgAbsID").ToString = String.Empty Then
                intMsgAbsID = dr("MsgAbsID")
            Else
                intMsgAbsID = 0
            End If
            ' MsgUserID, MsgGroupID and MsgReadReceipt have no else branch, so an empty field
            ' keeps the previous row's value.
            If Not dr("MsgUserID").ToString = String.Empty Then
                intMsgUserID = dr("MsgUserID")
            End If
            If Not dr("MsgGroupID").ToString = String.Empty Then
                intMsgGroupID = dr("MsgGroupID")
            End If
            If Not dr("MsgReadReceipt").ToString = String.Empty Then
                intMsgReadReceipt = dr("MsgReadReceipt")
            End If
            ' A missing create date becomes the year-1900 fallback, which is then written twice:
            ' as create date and as the last argument before the absence ID.
            If Not dr("CreateDate").ToString = String.Empty Then
                dtCreateDate = dr("CreateDate")
            Else
                dtCreateDate = New Date(1900, 1, 1)
            End If
            ' The read-date conversion is wrapped so that a value that cannot become a DateTime
            ' also falls back to 1900.
            Try
                If Not dr("ReadDate").ToString = String.Empty Then
                    dtReadDate = dr("ReadDate")
                Else
                    dtReadDate = New Date(1900, 1, 1)
                End If
            Catch ex As Exception
                dtReadDate = New Date(1900, 1, 1)
            End Try
            ' Read dates earlier than the fallback are raised to it (for example
            ' DateTime.MinValue), which keeps them inside SQL Server's datetime range starting in
            ' 1753.
            If dtReadDate < New Date(1900, 1, 1) Then
                dtReadDate = New Date(1900, 1, 1)
            End If
            strQuery = String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "Message", "ON")
            ' Unlike the date-bar import, single quotes in the subject and body are removed rather
            ' than doubled.
            strQuery &= String.Format(My.Resources.MSSQL_SetMessage, intID, intSenderID, intRecipientID, dtCreateDate.ToString("s"), strSubject.Replace("'", ""), strBody.Replace("'", ""), dtReadDate.ToString("s"), dtCreateDate.ToString("s"), intMsgAbsID)
            strQuery &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "Message", "OFF")
            Dim sw As New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\" & "script.txt", True)
            sw.WriteLine(strQuery)
            sw.Close()
            If Not strQuery = String.Empty Then
                _DBcon.QueryCommand(strQuery)
            End If
        Next
        dt.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Collects every note insert into one string between a single identity-insert ON and OFF for
    ''' UserNote. The batch is written to script.txt once and executed as one command after the
    ''' loop. A row that throws anywhere in its conversion is skipped silently by the empty Catch,
    ''' and the rows before and after it still go in.
    ''' </summary>
    Private Sub ImportNotes()
        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty
        lblProgress.Text = My.Resources.MSG_ImportNotes

        Dim dt As DataTable = GetDataTable("UM3_NOTES")
        Dim strQuery As String = String.Empty
        Dim intID As Integer = 0
        Dim intUserID As Integer = 0
        Dim strCaption As String = String.Empty
        Dim dblDateTimeBegin As Double = 0
        Dim dblDateTimeEnd As Double = 0
        Dim intFixedDate As Integer = 0
        Dim intShowImage As Integer = 0
        Dim intColor As Integer = 0
        Dim intBackColor As Integer = 0
        Dim intTimeStamp As Long = 0
        ' The numeric 0 is implicitly converted, so strType starts as the text "0".
        Dim strType As String = 0
        Dim intCounter As Integer = 0

        strQuery &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "UserNote", "ON")

        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            intCounter += 1
            lblCounter.Text = intCounter & My.Resources.WORD_Of & dt.Rows.Count

            Try
                If Not dr("ID").ToString = String.Empty Then
                    intID = dr("ID")
                Else
                    intID = 0
                End If
                If Not dr("UserID").ToString = String.Empty Then
                    intUserID = dr("UserID")
                Else
                    intUserID = 0
                End If

                strCaption = dr("Caption").ToString.Replace("'", "''")

                If Not dr("DTBegin").ToString = String.Empty Then
                    dblDateTimeBegin = dr("DTBegin")
                Else
                    dblDateTimeBegin = 0
                End If
                If Not dr("DTEnd").ToString = String.Empty Then
                    dblDateTimeEnd = dr("DTEnd")
                Else
                    dblDateTimeEnd = 0
                End If
                If Not dr("FIXED").ToString = String.Empty Then
                    intFixedDate = dr("FIXED")
                Else
                    intFixedDate = 0
                End If
                If Not dr("ShowImage").ToString = String.Empty Then
                    intShowImage = dr("ShowImage")
                Else
                    intShowImage = 0
                End If
                If Not dr("ForeColor").ToString = String.Empty Then
                    intColor = dr("ForeColor")
                Else
                    intColor = 0
                End If
                If Not dr("BackColor").ToString = String.Empty Then
                    intBackColor = dr("BackColor")
                Else
                    intBackColor = 0
                End If
                If Not dr("LastChange").ToString = String.Empty Then
                    ' Only the first five characters are parsed as a Long and later read as an OLE
                    ' Automation day count. The text "43831.25" becomes 43831, which is midnight
                    ' of that day. A value shorter than five characters throws, and the row is
                    ' skipped.
                    intTimeStamp = dr("LastChange").ToString.Substring(0, 5)
                Else
                    intTimeStamp = 0
                End If
                If Not dr("Type").ToString = String.Empty Then
                    strType = dr("Type")
                Else
                    strType = 0
                End If

                ' Under late binding the string is compared with the integers. Codes 0–6 become
                ' names; any other code keeps its numeric text, so "7" passes through unchanged.
                Select Case strType
                    Case 0 'Transparent
                        strType = "TRANSPARENT"
                    Case 1 'Normal
                        strType = "NORMAL"
                    Case 2 'Inverted
                        strType = "INVERTED"
                    Case 3 'DiagonalLine
                        strType = "DIAGONAL_LINE"
                    Case 4 'Border mit Füllbhg.
                        strType = "BORDER"
                    Case 5 'DottedBorder
                        strType = "DOTTED_BORDER"
                    Case 6 '3D
                        strType = "3D"
                End Select

                ' OLE colours are stored in BGR order: OLE 255 becomes Color red, and ToArgb then
                ' gives &HFFFF0000, written as -65536.
                Dim color As Color = ColorTranslator.FromOle(intColor)
                Dim BackColor As Color = ColorTranslator.FromOle(intBackColor)
                Dim datetimebegin As New DateTime : Dim datetimeend As New DateTime
                Dim timestamp As New DateTime
                ' The begin and end fields are OLE Automation doubles; an empty field's 0 maps to
                ' 1899-12-30 00:00:00, and that is what gets written.
                datetimebegin = DateTime.FromOADate(dblDateTimeBegin)
                datetimeend = DateTime.FromOADate(dblDateTimeEnd)
                timestamp = DateTime.FromOADate(intTimeStamp)
                strQuery &= String.Format(My.Resources.MSSQL_Insert_UserNote, intID, intUserID, strCaption, datetimebegin.ToString("s"), datetimeend.ToString("s"), intFixedDate, intShowImage, color.ToArgb, BackColor.ToArgb, timestamp.ToString("s"), strType)

            Catch ex As Exception
            End Try
        Next
        ' OFF is appended even when every row failed, so the batch still contains the ON/OFF pair
        ' and the check below always passes.
        strQuery &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "UserNote", "OFF")

        Dim sw As New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\" & "script.txt", True)
        sw.WriteLine(strQuery)
        sw.Close()
        If Not strQuery = String.Empty Then
            ' One command carries every note, so a database error here rejects the whole batch at
            ' once.
            _DBcon.QueryCommand(strQuery)
        End If
        dt.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Maps numeric right IDs to named permission keys and writes one authorisation insert per
    ''' user-right row, without identity insert. Rights 3 and 23 swap the values 0 and 1; all others
    ''' keep their value. IDs without a Case, such as 22 or anything above 30, keep their numeric
    ''' text as the key.
    ''' </summary>
    Private Sub ImportUserRights()
        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty
        lblProgress.Text = My.Resources.MSG_ImportUserPermissions

        Dim dt As DataTable = GetDataTable("UM3_USERRIGHTS")
        Dim strQuery As String = String.Empty
        Dim intUserID As Integer = 0
        Dim strRightID As String = String.Empty
        Dim intValue As Integer = 0
        Dim intCounter As Integer = 0
        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            intCounter += 1
            lblCounter.Text = intCounter & My.Resources.WORD_Of & dt.Rows.Count
            If Not dr("UserID").ToString = String.Empty Then
                intUserID = dr("UserID")
            Else
                intUserID = 0
            End If
            ' An empty RightID becomes the text "0", which matches no Case and is written as "0".
            If Not dr("RightID").ToString = String.Empty Then
                strRightID = dr("RightID")
            Else
                strRightID = 0
            End If
            If Not dr("Value").ToString = String.Empty Then
                intValue = dr("Value")
            Else
                intValue = 0
            End If
            ' Case matching on the string relies on late-bound conversion to a number, so "03"
            ' would still match Case 3.
            Select Case strRightID
                Case 1
                    strRightID = "UM_ORG_SHOW_ALL_ORG_ON" 'Alle OrgEinh. Std-Sicht 
                Case 2
                    strRightID = "UM_CAN_VIEW_SUB_GROUPS"
                Case 3
                    strRightID = "UM_ENTRY_HALF_DAYS_ALLOWED"
                    ' For this right, 1 becomes 0 and 0 becomes 1; any other number passes through
                    ' unchanged. Case 23 applies the same rule.
                    If intValue = 1 Then
                        intValue = 0
                    ElseIf intValue = 0 Then
                        intValue = 1
                    End If
                Case 4
                    strRightID = "UM_ADM_GLOBALSETTINGS"
                Case 5
                    strRightID = "UM_ADM_CALENDAR_ENTRY_TYPES"
                Case 6
                    strRightID = "UM_ADM_USERS"
                Case 7
                    strRightID = "UM_ADM_DATELISTS"
                Case 8
                    strRightID = "UM_ADM_LICENSES"
                Case 9
                    strRightID = "UM_ALLOWED_TO_EDIT_YEAR_DATA"
                Case 10
                    strRightID = "UM_TA_CAN_CREATE_APPLICATIONS"
                Case 11
                    strRightID = "UM_TA_CAN_CREATE_SICKNESS"
                Case 12
                    strRightID = "UM_TA_CAN_CREATE_AND_APPROVE_ENTRIES"
                Case 13
                    strRightID = "UM_TA_CAN_CANCEL_ENTRIES_CR_BY_HIMSELF"
                Case 14
                    strRightID = "UM_ENTRY_USR_CAN_VIEW_SICKNESS"
                Case 15
                    strRightID = "UM_REPORTS"
                Case 16
                    strRightID = "UM_DATEBARS_ADMINISTRATION"
                Case 17
                    strRightID = "UM_WEB_MODUL_AVALIABLE"
                Case 18
                    strRightID = "UM_TA_CAN_ALLOWED_ALL"
                Case 19
                    strRightID = "UM_ENTRY_CHANGE_DEACTIVATED"
                Case 20
                    strRightID = "UM_USR_CAN_CHANGE_APPLICANT"
                Case 21
                    strRightID = "UM_OPTIONS_RESTRICTED"
                Case 23
                    strRightID = "UM_OWN_ORGUNIT_VISIBLE"
                    If intValue = 1 Then
                        intValue = 0
                    ElseIf intValue = 0 Then
                        intValue = 1
                    End If
                Case 24
                    strRightID = "UM_EMPLOYEE_SHOW_ABSENCE_PRESSENCE_ONLY"
                Case 25
                    strRightID = "UM_USR_CAN_COMPLETE_ENTRIES"
                Case 26
                    strRightID = "UM_ADM_OVERTIME"
                Case 27
                    strRightID = "UM_ENTRY_EDIT_OWN_OVERTIME"
                Case 28
                    strRightID = "UM_ENTRY_CHANGE_ALL"
                Case 29
                    strRightID = "UM_ORG_VIEWING_TO_ROOT_FOLDER_ALLOWED"
                Case 30
                    strRightID = "UM_ADM_PROJECTS"
            End Select
            ' strQuery is replaced, not appended, so every row produces its own independent
            ' statement.
            strQuery = String.Format(My.Resources.MSSQL_Insert_Authorisation, intUserID, strRightID, intValue)
            ' Each row is logged and then executed on its own; with no Try, a database error stops
            ' the remaining rows.
            Dim sw As New IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\" & "script.txt", True)
            sw.WriteLine(strQuery)
            sw.Close()
            If Not strQuery = String.Empty Then
                _DBcon.QueryCommand(strQuery)
            End If
        Next
        dt.Dispose()
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty

    End Sub


End Class
