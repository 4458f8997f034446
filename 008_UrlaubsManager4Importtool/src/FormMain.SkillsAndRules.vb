' Copies rows from the UM3_* tables returned by GetDataTable into the target database, and
' supplies lookups that other import steps in FormMain use. The skill, user-skill and event-rule
' imports share one loop pattern: convert each row's columns to numbers, fill a resource SQL
' template, append the statement to script.txt under ApplicationData\tempUM4, then run it through
' _DBcon.QueryCommand. Progress goes to cpProgress, lblProgress and lblCounter, and
' Application.DoEvents keeps the form repainting during long loops. The lookup helpers scan a
' freshly loaded table on every call. The overtime helpers instead share the UM3_USEROVERTIME
' field, which whichever of them runs first loads once.
#Region " Imports "

Imports System.IO
Imports System.Globalization
Imports EvroLor
Imports DevComponents.DotNetBar

Imports System.Data.OleDb


#End Region

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Fields "

#End Region

#Region "UM3.4 new"

    ''' <summary>
    ''' Imports UM3_SKILLS one row at a time. An empty ID, Enabled or SkillAvail becomes 0. If any
    ''' conversion throws, the whole row is skipped and nothing is written for it. Unlike the other
    ''' two imports, QueryCommand is not wrapped in a Try here, so a failing statement ends the
    ''' import.
    ''' </summary>
    Private Sub ImportSkills()
        'Enable circular progress
        Me.cpProgress.IsRunning = True
        'Clear progress  label
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportQualifications

        Dim m_TB As DataTable = GetDataTable("UM3_SKILLS")
        Dim INSERT As String = Nothing

        Dim m_SkillID As Integer = Nothing
        Dim m_Caption As String = String.Empty
        Dim m_Enabled As Integer = Nothing
        Dim m_SkillAvail As Integer = Nothing
        Dim m_Category As String = String.Empty

        ' Assigning Nothing to an Integer gives 0, so the first row shows as 1 in the counter.
        Dim ImportCounter As Integer = Nothing

        For Each r As DataRow In m_TB.Rows
            Application.DoEvents()
            ImportCounter = ImportCounter + 1
            ' With 10 rows, the label reads "1" & WORD_Of & "10" on the first pass and "10" &
            ' WORD_Of & "10" on the last.
            Me.lblCounter.Text = CStr(ImportCounter) & My.Resources.WORD_Of & m_TB.Rows.Count

            Try
                If r("ID").ToString <> String.Empty Then
                    m_SkillID = CInt(r("ID"))
                Else
                    m_SkillID = 0
                End If
                m_Caption = r("Caption").ToString
                m_Category = r("Category").ToString
                If r("Enabled").ToString <> String.Empty Then
                    m_Enabled = CInt(r("Enabled"))
                Else
                    m_Enabled = 0
                End If

                If r("SkillAvail").ToString <> String.Empty Then
                    m_SkillAvail = CInt(r("SkillAvail"))
                Else
                    m_SkillAvail = 0
                End If

            Catch ex As Exception
                Continue For
            End Try

            ' Doubling single quotes keeps text values valid inside SQL string literals; for
            ' example, it's becomes it''s. The template receives ID, caption, Enabled, SkillAvail
            ' and category as placeholders 0 to 4.
            INSERT = String.Format(My.Resources.MSSQL_InsertSkill, m_SkillID, m_Caption.Replace("'", "''"), m_Enabled, m_SkillAvail, m_Category.Replace("'", "''"))
            ' The writer is opened in append mode and closed after every statement, so script.txt
            ' grows line by line. The statement is written before it runs, so the script also
            ' holds statements whose execution failed. The tempUM4 folder must already exist, or
            ' the constructor throws.
            Dim sw As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

            sw.WriteLine(INSERT)
            sw.Close()

            If INSERT <> String.Empty Then
                Me._DBcon.QueryCommand(INSERT)
            End If
        Next
        m_TB.Dispose()
        Me.lblCounter.Text = String.Empty

    End Sub


    ''' <summary>
    ''' Imports UM3_USERSKILLS. Each column is converted in its own Try. A failure in SkillID,
    ''' UserID or Knowledge skips the row. A failure in ID is ignored, which leaves m_UserhasSkillID
    ''' holding the previous row's value, because the variables live outside the loop.
    ''' </summary>
    Private Sub ImportUserSkills()
        'Enable circular progress
        Me.cpProgress.IsRunning = True
        'Clear progress  label
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportQualifications

        'Get Data
        Dim m_TB As DataTable = GetDataTable("UM3_USERSKILLS")
        Dim INSERT As String = Nothing

        Dim m_UserhasSkillID As Integer = Nothing
        Dim m_SkillID As Integer = Nothing
        Dim m_UserID As Integer = Nothing
        Dim m_Knowledge As Integer = Nothing

        Dim ImportCounter As Integer = Nothing

        For Each r As DataRow In m_TB.Rows

            ImportCounter = ImportCounter + 1
            Me.lblCounter.Text = CStr(ImportCounter) & My.Resources.WORD_Of & m_TB.Rows.Count

            Application.DoEvents()
            Try
                If r("ID").ToString <> String.Empty Then
                    m_UserhasSkillID = CInt(r("ID"))
                Else
                    m_UserhasSkillID = 0
                End If
            Catch ex As Exception

            End Try
            Try
                If r("SkillID").ToString <> String.Empty Then
                    m_SkillID = CInt(r("SkillID"))
                Else
                    m_SkillID = 0
                End If
            Catch ex As Exception
                Continue For
            End Try
            Try
                If r("UserID").ToString <> String.Empty Then
                    m_UserID = CInt(r("UserID"))
                Else
                    m_UserID = 0
                End If
            Catch ex As Exception
                Continue For
            End Try
            Try
                If r("Knowledge").ToString <> String.Empty Then
                    m_Knowledge = CInt(r("Knowledge"))
                Else
                    m_Knowledge = 0
                End If
            Catch ex As Exception
                Continue For
            End Try

            ' The row ID only acts as a filter here: rows with ID 0 or SkillID 0 are skipped,
            ' while UserID 0 still passes. The statement is built from UserID, SkillID and
            ' Knowledge.
            If Not m_UserhasSkillID = 0 AndAlso Not m_SkillID = 0 Then
                'Use UserID instead of UserhasSkillID
                INSERT = String.Format(My.Resources.MSSQL_Insert_User_has_Skill, m_UserID, m_SkillID, m_Knowledge)
                Dim sw As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

                sw.WriteLine(INSERT)
                sw.Close()

                If INSERT <> String.Empty Then
                    ' Execution errors are swallowed, so the import continues and the statement
                    ' stays in the script either way.
                    Try
                        Me._DBcon.QueryCommand(INSERT)
                    Catch ex As Exception
                    End Try
                End If
            End If

        Next
        m_TB.Dispose()
        Me.lblCounter.Text = String.Empty

    End Sub


    ''' <summary>
    ''' Imports UM3_EVENTRULES once for every distinct organisational unit, so 4 rule rows and 3
    ''' units give 12 iterations. A statement is produced only when the rule's user belongs to the
    ''' unit being processed.
    ''' </summary>
    Private Sub ImportEventRules()

        'Enable circular progress
        Me.cpProgress.IsRunning = True
        'Clear progress  label
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportNotificationRules

        'Get Data
        Dim m_TB As DataTable = GetDataTable("UM3_EVENTRULES")
        Dim INSERT As String = Nothing

        Dim m_UserID As Integer = Nothing
        Dim m_AbsenceCatetory As Integer = Nothing
        Dim m_StateID As Integer = Nothing
        Dim m_State As String = Nothing

        ' GetAvaliableOrgUnits returns a list ending in ";" that may repeat groups. For example,
        ' "5;7;5;" splits into "5", "7", "5" and an empty entry, and the filter below reduces this
        ' to {"5", "7"}.
        Dim OrgarrayUnfiltered = Me.GetAvaliableOrgUnits.Split(";")
        Dim Orgarray As String()
        Dim tmplist As New ArrayList
        For Each tmpstring As String In OrgarrayUnfiltered
            If tmpstring <> String.Empty Then
                If Not tmplist.Contains(tmpstring) Then
                    tmplist.Add(tmpstring)
                End If
            End If
        Next
        Orgarray = tmplist.ToArray(GetType(String))

        Dim OrgUnitID As String = Nothing
        Dim ImportCounter As Integer = Nothing

        For Each OrgUnitID In Orgarray
            For Each r As DataRow In m_TB.Rows
                ImportCounter = ImportCounter + 1

                ' The total shown is the rows multiplied by the units, matching the nested loops.
                Me.lblCounter.Text = CStr(ImportCounter) & My.Resources.WORD_Of & m_TB.Rows.Count * Orgarray.Count

                Application.DoEvents()
                Try
                    If r("UserID").ToString <> String.Empty Then
                        m_UserID = CInt(r("UserID"))
                    Else
                        m_UserID = 0
                    End If
                Catch ex As Exception
                    Continue For
                End Try
                Try
                    If r("AbsID").ToString <> String.Empty Then
                        m_AbsenceCatetory = CInt(r("AbsID"))
                    Else
                        m_AbsenceCatetory = 0
                    End If
                Catch ex As Exception
                    Continue For
                End Try
                Try
                    If r("StateData").ToString <> String.Empty Then
                        m_StateID = CInt(r("StateData"))
                    Else
                        m_StateID = 0
                    End If
                Catch ex As Exception
                    Continue For
                End Try

                ' StateData values outside 0 to 3 leave m_State unchanged, so it keeps the
                ' previous row's state, or Nothing on the first row.
                Select Case m_StateID
                    Case 0
                        m_State = "APPLICATION"
                    Case 1
                        m_State = "APPROVAL"
                    Case 2
                        m_State = "DISAPPROVAL"
                    Case 3
                        m_State = "CANCELATION"
                End Select

                ' The membership string is rebuilt from UM3_GROUPDEPS for every row and unit.
                ' Splitting before Contains compares whole entries, so unit "5" does not match a
                ' membership in "15".
                If Me.GetUsersForEventRulesByUserID(m_UserID).Split(";").Contains(OrgUnitID) Then
                    ' The unit ID is quoted as text, and the final 1 fills the template's fifth
                    ' placeholder.
                    INSERT = String.Format(My.Resources.MSSQL_Set_Extendet_Notifications, m_UserID, OrgUnitID.Replace("'", "''"), m_AbsenceCatetory, m_State, 1)
                Else
                    ' An empty INSERT still reaches the writer, so non-matching pairs add a blank
                    ' line to script.txt and run nothing.
                    INSERT = String.Empty
                End If

                Dim sw As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

                sw.WriteLine(INSERT)
                sw.Close()

                If INSERT <> String.Empty Then
                    Try
                        Me._DBcon.QueryCommand(INSERT)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Next
        m_TB.Dispose()
        Me.lblCounter.Text = String.Empty

    End Sub

#End Region


#Region "Import Regions"

#Region "Private Methods"

    ''' <summary>
    ''' sets the days and the day flags of the imported calendar entries
    ''' </summary>
    Private Sub AddCalendarEntryDays(ByVal calEntryInfoList As List(Of ImportedEntryInfo))

        Dim calEntry As EvroLor.Utils.CalendarEntry
        Dim count As Integer = 0

        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_AddCalendarEntryDays

        For Each importedEntry As ImportedEntryInfo In calEntryInfoList
            count = count + 1
            Me.lblCounter.Text = CStr(count) & My.Resources.WORD_Of & calEntryInfoList.Count
            Application.DoEvents()

            ' For a regular entry, the entry is loaded, its days are computed and its flags are
            ' set with True, True. An overtime entry only gets its flags set by ID, with False as
            ' the first flag argument.
            If Not importedEntry.IsOvertime Then
                calEntry = Me._manager.GetCalendarEntryByID(importedEntry.CalendarEntryID)
                Me._manager.SetCalendarEntryDays(calEntry, Nothing)
                Me._manager.SetCalendarEntryDayFlags(calEntry, True, True)
            Else
                Me._manager.SetCalendarEntryDayFlags(importedEntry.CalendarEntryID, False, True)
            End If

        Next

    End Sub

#End Region

#End Region

#Region "Import Projects"

#Region "Private Methods"

    ''' <summary>
    ''' Returns every GroupID, each followed by ";", where this user has Class 2 and a null
    ''' Position; it returns an empty string when there is none. ImportEventRules splits the result
    ''' to test membership.
    ''' </summary>
    Private Function GetUsersForEventRulesByUserID(ByVal userID As Integer) As String
        Dim m_TB As DataTable = GetDataTable("UM3_GROUPDEPS")
        Dim Organizationunit As String = String.Empty

        For Each r As DataRow In m_TB.Rows
            If Not r("Class") = String.Empty Then
                If r("Class") = 2 AndAlso IsDBNull(r("Position")) AndAlso userID = r("UserID") Then

                    Organizationunit = Organizationunit & r("GroupID").ToString & ";"
                End If
            End If
        Next
        Return Organizationunit
    End Function


    ''' <summary>
    ''' Applies the same Class 2 and null Position filter as GetUsersForEventRulesByUserID, but for
    ''' every user. A group with several such users therefore appears several times, which is why
    ''' ImportEventRules removes duplicates. If the table has no Class column, it returns an empty
    ''' string.
    ''' </summary>
    Private Function GetAvaliableOrgUnits() As String
        Dim m_TB As DataTable = GetDataTable("UM3_GROUPDEPS")
        Dim Organizationunit As String = String.Empty

        If Not m_TB.Columns.Contains("Class") = True Then
            Return Organizationunit
        End If

        For Each r As DataRow In m_TB.Rows
            If Not r("Class") = String.Empty Then
                If r("Class") = 2 AndAlso IsDBNull(r("Position")) Then

                    Organizationunit = Organizationunit & r("GroupID").ToString & ";"
                End If
            End If
        Next
        Return Organizationunit
    End Function

    ''' <summary>
    ''' Collects the UserIDs assigned to ProjectID in UM3_PROJECTASSIGN, keeping only those found in
    ''' availableUserIDs (compared as Long). A user listed twice for the project is added twice. As
    ''' a side effect, it updates the progress label.
    ''' </summary>
    Private Function GetProjectUsers(ByVal ProjectID As Integer) As List(Of Integer)
        Dim Project_Users As New List(Of Integer)
        'Enable circular progress
        Me.cpProgress.IsRunning = True
        'Clear progress  label
        Me.lblProgress.Text = String.Empty
        Me.lblProgress.Text = My.Resources.MSG_ImportProjectMembers

        'Get Data
        Dim m_TB As DataTable
        m_TB = GetDataTable("UM3_PROJECTASSIGN")

        Dim OrgElements As String = String.Empty


        For Each r As DataRow In m_TB.Rows
            If r("ProjectID") = ProjectID Then
                If Me.availableUserIDs.Contains(CLng(r("UserID"))) Then
                    Project_Users.Add(CInt(r("UserID")))
                End If
            End If
        Next
        Return Project_Users

    End Function


#End Region


#End Region


#Region "Import userdata"

    ''' <summary>
    ''' Returns a three-element array, because PrevLeave(2) sizes indices 0 to 2, and index 2 stays
    ''' Nothing. Only the first row matching both user and year is used. Index 0 gets RULJ. Index 1
    ''' gets the expiration date in sortable "s" form (yyyy-MM-ddTHH:mm:ss), or the year-2200
    ''' default when the text does not parse in the current culture. With no matching row, both
    ''' indices stay "0".
    ''' </summary>
    Private Function GetPrevLeave(ByVal UserID As Integer, ByVal Year As Integer) As String()
        Dim PrevLeave(2) As String
        PrevLeave(0) = 0
        PrevLeave(1) = 0

        Dim m_TB As DataTable = GetDataTable("UM3_YEARDATA")
        Dim ExpireDate As DateTime
        ExpireDate = New DateTime(2200, 1, 1)

        For Each r As DataRow In m_TB.Rows
            If UserID = r("UserID") And Year = r("Year") Then
                PrevLeave(0) = r("RULJ").ToString
                ExpireDate = New DateTime(2200, 1, 1)

                Try
                    If DateTime.TryParse(r("ExpirationDate").ToString, ExpireDate) Then
                        PrevLeave(1) = DateTime.Parse(r("ExpirationDate").ToString).ToString("s")
                    Else
                        ExpireDate = New DateTime(2200, 1, 1)
                        PrevLeave(1) = ExpireDate.ToString("s")
                    End If
                Catch ex As Exception
                    ExpireDate = New DateTime(2200, 1, 1)

                End Try

                Exit For
            End If
        Next

        Return PrevLeave
    End Function


    ''' <summary>
    ''' Treats UM3_USERDEPS rows as pairs that can be read in either direction. It returns the other
    ''' ID of the first row where ID appears as UserID or DeptUserID, or 0 when there is none. A row
    ''' that throws is skipped and the scan continues.
    ''' </summary>
    Private Function GetExclusionIDByUserID(ByVal ID As Integer) As Long
        Dim m_TB As DataTable = GetDataTable("UM3_USERDEPS")

        For Each r As DataRow In m_TB.Rows
            Try
                If r("UserID").ToString() = ID Then
                    Return CLng(r("DeptUserID").ToString())
                ElseIf r("DeptUserID").ToString() = ID Then
                    Return CLng(r("UserID").ToString())
                End If
            Catch ex As Exception
                m_TB.Dispose()
            End Try
        Next
        m_TB.Dispose()
        Return 0
    End Function


    ''' <summary>
    ''' Returns {class, position, 0} for a user within group OEID. The smallest matching Class wins,
    ''' starting from the sentinel 5. A minimum of 0 is reported as 2, with that row's Position. No
    ''' match stays at 5 and is reported as 0. For example, rows with Class 3 and 1 give {1, 0, 0},
    ''' and rows with Class 3 and 0 give {2, Position, 0}.
    ''' </summary>
    Private Function GetUserLevelByID(ByVal ID As Integer, ByVal OEID As Integer) As Integer()
        Dim m_TB As DataTable = GetDataTable("UM3_GROUPDEPS")
        Dim r2(2) As Integer
        Dim PositionNumber As Integer = 0
        Dim ClassNumber As Integer = 5

        Dim rowcount As Integer = m_TB.Rows.Count

        For Each r As DataRow In m_TB.Rows

            Try
                If r("UserID") = ID And r("GroupID") = OEID Then
                    If r("Class") < ClassNumber Then
                        ClassNumber = CInt(r("Class"))

                        If ClassNumber = 0 Then
                            PositionNumber = CInt(r("Position"))
                        End If

                    End If
                End If

            Catch ex As Exception
            End Try
        Next
        If ClassNumber = 0 Then
            ClassNumber = 2
        End If
        If ClassNumber = 5 Then
            ClassNumber = 0
        End If
        r2(0) = ClassNumber
        r2(1) = PositionNumber

        m_TB.Dispose()

        Return r2
    End Function

    ''' <summary>
    ''' Fills indices 0 to 6 from WorkdaySo through WorkdaySa in column order. If several rows
    ''' exist, the last one wins. With no rows, all seven values are 0.
    ''' </summary>
    Private Function GetWorkDays() As Integer()
        Dim m_TB As DataTable = GetDataTable("UM3_DEFAULTS")
        Dim Workdays(6) As Integer
        For Each r As DataRow In m_TB.Rows
            Workdays(0) = CInt(r("WorkdaySo"))
            Workdays(1) = CInt(r("WorkdayMo"))
            Workdays(2) = CInt(r("WorkdayDi"))
            Workdays(3) = CInt(r("WorkdayMi"))
            Workdays(4) = CInt(r("WorkdayDo"))
            Workdays(5) = CInt(r("WorkdayFr"))
            Workdays(6) = CInt(r("WorkdaySa"))
        Next
        Return Workdays

    End Function


    ''' <summary>
    ''' Returns the Caption of the first UM3_REGIONS row whose ID equals id, or the text "-1" when
    ''' none matches. Rows whose comparison throws are skipped.
    ''' </summary>
    Private Function GetRegions(ByVal id As String) As String
        Dim m_TB As DataTable = GetDataTable("UM3_REGIONS")
        For Each r As DataRow In m_TB.Rows
            Try
                If id = r("ID") Then
                    Return CStr(r("Caption"))
                End If

            Catch ex As Exception
            End Try
        Next
        Return CStr(-1)
    End Function

#End Region

#Region "Import approvals"
    ''' <summary>
    ''' Converts the Hours of the first row whose AbsID equals EID into minutes and keeps the sign.
    ''' For example, "2.25" gives 135 and "-1.5" gives -90. A negative value without "." goes
    ''' through CDbl, which uses the current culture. The Decimal result is narrowed to Integer on
    ''' return.
    ''' </summary>
    <Obsolete()>
    Private Function GetOvertimeByEntryID(ByVal EID As Integer) As Integer
        Dim m_TB As DataTable
        If UM3_USEROVERTIME Is Nothing Then
            UM3_USEROVERTIME = GetDataTable("UM3_USEROVERTIME")
        End If
        m_TB = UM3_USEROVERTIME
        Dim OTTime As Decimal = CDec(0)
        For Each r As DataRow In m_TB.Rows
            Try
                If Not r("AbsID").ToString = String.Empty Then
                    If r("AbsID") = EID Then
                        If r("Hours").ToString.StartsWith("-") Then
                            Dim prevStr As String = CStr(r("Hours"))
                            If Not prevStr.Contains(".") Then
                                OTTime = CDbl(prevStr) * 60
                                Exit For
                            Else
                                OTTime = Double.Parse(prevStr, CultureInfo.InvariantCulture)
                                OTTime = OTTime * 60
                            End If
                        Else
                            Dim prevStr As String = CStr(r("Hours"))
                            OTTime = Double.Parse(prevStr, CultureInfo.InvariantCulture)
                            OTTime = OTTime * 60
                        End If
                        Exit For

                    End If
                End If
            Catch ex As Exception

            End Try
        Next
        Return OTTime


    End Function

    ''' <summary>
    ''' Builds a map from AbsID to unsigned minutes; for example, an Hours value of "-1.5" maps to
    ''' 90. A repeated AbsID makes Add throw inside the Try, so the first row wins. The same happens
    ''' to rows with unparsable text, which are silently dropped.
    ''' </summary>
    Private Function ReadEntryOvertimes() As Dictionary(Of Integer, Integer)

        ' The overtime table is loaded once and cached in a field shared by all three overtime
        ' methods; later calls reuse it without reloading.
        If UM3_USEROVERTIME Is Nothing Then
            UM3_USEROVERTIME = GetDataTable("UM3_USEROVERTIME")
        End If

        Dim result As New Dictionary(Of Integer, Integer)
        For Each row As DataRow In Me.UM3_USEROVERTIME.Rows

            Try
                If Not String.IsNullOrEmpty(row("AbsID").ToString) Then
                    Dim absID As Integer = Integer.Parse(row("AbsID").ToString)
                    Dim hoursString As String = row("Hours").ToString
                    ' Decimal parsing uses the invariant culture, so "." is always the decimal
                    ' separator. CType then rounds to the nearest integer, with ties to even; for
                    ' example, 0.0125 hours is 0.75 minutes, which becomes 1.
                    Dim hoursAsMin As Decimal = Math.Abs(60 * Decimal.Parse(hoursString, CultureInfo.InvariantCulture))
                    result.Add(absID, CType(hoursAsMin, Integer))
                End If

            Catch ex As Exception
            End Try

        Next

        Return result

    End Function

    ''' <summary>
    ''' Finds the first row whose UserID and BookingDate text both equal the arguments exactly, so
    ''' dt must match the stored text format. Hours is converted to signed minutes; for example,
    ''' "-0.5" gives -30 and "1.5" gives 90. The Try surrounds the whole loop, so one bad row ends
    ''' the search and returns whatever was computed so far, usually 0.
    ''' </summary>
    Private Function GetOvertimeByUserID(ByVal UID As Integer, ByVal dt As String) As Integer
        Dim OTTime As Decimal = CDec(0)
        If UM3_USEROVERTIME Is Nothing Then
            UM3_USEROVERTIME = GetDataTable("UM3_USEROVERTIME")
        End If
        Dim m_TB As DataTable = UM3_USEROVERTIME
        Dim prevStr As String
        Try

            For Each r As DataRow In m_TB.Rows
                If r("UserID").ToString = UID.ToString AndAlso r("BookingDate").ToString = dt.ToString Then
                    If r("Hours").ToString.StartsWith("-") Then
                        prevStr = CStr(r("Hours"))
                        If Not prevStr.Contains(".") Then
                            OTTime = CDbl(prevStr) * 60
                            Exit For
                        Else
                            OTTime = Double.Parse(prevStr, CultureInfo.InvariantCulture)
                            OTTime = (Math.Abs(OTTime * 60)) * -1
                            Exit For
                        End If
                    Else
                        prevStr = CStr(r("Hours"))
                        OTTime = Double.Parse(prevStr, CultureInfo.InvariantCulture)
                        OTTime = Math.Abs(OTTime * 60)
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        Return CInt(OTTime)
    End Function

#End Region

End Class
