Imports System.IO
Imports EvroLor.MSAccess
Imports EvroLor.Common
Imports DevComponents.DotNetBar
Imports EvroLor.XmlHandling
Imports EvroLor.DataManagement
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports DevComponents.DotNetBar.Controls

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "User Import"
    ''' <summary>
    ''' Reads UM3_USERS and, for each row whose Name does not start with "ALIAS", builds one batch
    ''' of statements: user insert, attributes, org unit, workdays, vacation limit and deputy, all
    ''' inside IDENTITY_INSERT ON/OFF. The batch is appended to the script file and then executed.
    ''' It also calls GetWorkDays, GetUserLevelByID and GetExclusionIDByUserID, reads regionLookup
    ''' and availableOrgIDs, and adds each imported ID to availableUserIDs. GetProjectUsers filters
    ''' on that list, so it only finds users imported here first.
    ''' </summary>
    Private Sub ImportUser()
        ' The spinner is switched off again after the closing statement has run.
        cpProgress.IsRunning = True
        lblProgress.Text = String.Empty
        ' set progress label text
        lblProgress.Text = My.Resources.MSG_ImportUsers

        ' load data table
        Dim tbl As DataTable = GetDataTable("UM3_USERS")
        ' Holds every statement for the current user; the IDENTITY_INSERT ON assignment replaces
        ' the previous user's text.
        Dim query As String = String.Empty

        ' counter vars
        Dim count As Integer = 0
        ' Starts empty; the loop sets it, and the end of the method clears it again.
        lblCounter.Text = String.Empty

        ' get workdays
        Dim workdays() As Integer = GetWorkDays()

        ' loop through table            
        For Each r As DataRow In tbl.Rows
            'init vars
            Dim UserID As Integer = 0, oEID As Integer = 0
            ' These Dims sit inside the loop and have initializers, so each row starts again from
            ' these defaults instead of keeping the previous user's values.
            Dim names() As String
            Dim UserFirstname As String = String.Empty, UserLastname As String = String.Empty, UserRegion As String = String.Empty, UserEMail As String = String.Empty
            Dim UserPassword As String = String.Empty, UserEAPSymbol As Decimal = 0D, UserEntryDate As Date = Nothing, UserLeaveDate As Date = Nothing, UserBirthDate As Date = Nothing
            Dim UserPersonalNumber As String = String.Empty, UserPhone As String = String.Empty, UserEMailPrivate As String = String.Empty, UserChilds As Integer = 0
            Dim UserSingle As String = CStr(0), UserFullTime As Integer = 0, UserExternal As Integer = 0, UserPosition As String = String.Empty, UserMemo As String = String.Empty
            Dim UserPrivileges As Integer = 0, UserDeputyRequired As Boolean = False, UserFixVacationExpiresAtTag As Integer = 0, UserFixVacationExpiresAtMonth As Integer = 0
            ' temp 
            Dim OverTimeFull As Double = 0, OverTimeHalf As Double = 0, NTSUID As String = String.Empty, DefaultDeputy As Integer = 0
            Dim VisibleState As Integer = 0, WorkHoursPerWeek As Double = 0.0

            ' counter
            count += 1
            ' The counter rises before the ALIAS check, so skipped alias rows still count toward
            ' "n of total".
            lblCounter.Text = CStr(count) & My.Resources.WORD_Of & CStr(tbl.Rows.Count)
            ' Lets the form repaint the counter while the import runs on the UI thread.
            Application.DoEvents()

            ' exclude alias
            If Not r("Name").ToString.StartsWith("ALIAS") Then
                ' ID and OEID use CInt outside any Try, so a blank or non-numeric value throws out
                ' of the whole import.
                UserID = CInt(r("ID"))
                oEID = CInt(r("OEID"))

                ' split names
                names = r("Name").Split(txtTrennzeichen.Text)
                ' The name is split on the separator typed in txtTrennzeichen. Two parts become
                ' first and last name; with three parts, for example "A;B;C" with ";", the first
                ' name is "A B" and the last name "C". Any other count leaves the first name empty
                ' and keeps the whole Name as the last name.
                UserFirstname = ""
                UserLastname = ""
                Try
                    If names.Length = 2 Then
                        UserFirstname = Trim(names(0))
                        UserLastname = Trim(names(1))
                    ElseIf names.Length = 3 Then
                        UserFirstname = Trim(names(0)) & " " & Trim(names(1))
                        UserLastname = Trim(names(2))
                    Else
                        UserFirstname = String.Empty
                        UserLastname = r("Name").ToString()
                    End If
                Catch ex As Exception
                    UserFirstname = String.Empty
                    UserLastname = r("Name").ToString()
                End Try

                ' Quotes are doubled because both names are placed inside SQL string literals.
                UserFirstname = UserFirstname.Replace("'", "''")
                UserLastname = UserLastname.Replace("'", "''")

                ' assign some vars
                UserRegion = r("Region").ToString

                ' create new x400 conversion object
                Dim converter As HTX400 = New HTX400()

                ' convert X400 to normal email adress if possible
                Try
                    If Not r("EXID").ToString = String.Empty Then
                        ' A non-empty EXID is passed to HTX400.ConvertX400; if the conversion
                        ' throws, the e-mail is left empty.
                        UserEMail = converter.ConvertX400(r("EXID"))
                    Else
                        UserEMail = String.Empty
                    End If
                Catch ex As Exception
                    UserEMail = String.Empty
                End Try

                Dim pwdDecrypt As PasswordDecrypt = New PasswordDecrypt()
                ' decrypt user password
                Try
                    If Not r("Passwort").ToString = String.Empty Then
                        ' The stored password is decrypted here and encrypted again with crypt
                        ' before it is written.
                        UserPassword = pwdDecrypt.DecryptPassword(r("Passwort"))
                    Else
                        UserPassword = String.Empty
                    End If
                Catch ex As Exception
                    UserPassword = String.Empty
                End Try

                ' assign date and eap
                Try
                    If Not r("Jahresurlaub").ToString = String.Empty Then
                        ' Read with the invariant culture so a dot is the decimal separator;
                        ' Nothing for a Decimal means 0.
                        UserEAPSymbol = Convert.ToDecimal(r("Jahresurlaub"), System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        UserEAPSymbol = Nothing
                    End If
                Catch ex As Exception
                    UserEAPSymbol = Nothing
                End Try
                Try
                    If Not r("Eintrittsdatum").ToString = String.Empty Then
                        ' Blank or unreadable entry and birth dates become 1900-01-01, and a leave
                        ' date becomes 2200-01-01 as an open end.
                        UserEntryDate = CDate(r("Eintrittsdatum"))
                    Else
                        UserEntryDate = New DateTime(1900, 1, 1)
                    End If
                Catch ex As Exception
                    UserEntryDate = New DateTime(1900, 1, 1)
                End Try
                Try
                    If Not r("Austrittsdatum").ToString = String.Empty Then
                        UserLeaveDate = CDate(r("Austrittsdatum"))
                    Else
                        UserLeaveDate = New DateTime(2200, 1, 1)
                    End If
                Catch ex As Exception
                    UserLeaveDate = New DateTime(2200, 1, 1)
                End Try
                Try
                    If Not r("Geburtstag").ToString = String.Empty Then
                        UserBirthDate = CDate(r("Geburtstag"))
                    Else
                        UserBirthDate = New DateTime(1900, 1, 1)
                    End If
                Catch ex As Exception
                    UserBirthDate = New DateTime(1900, 1, 1)
                End Try

                UserPersonalNumber = r("Personalnr").ToString
                UserPhone = r("Telefonnr").ToString
                UserEMailPrivate = r("Email").ToString

                If Not r("Children").ToString = String.Empty Then
                    ' Children, FullTime and External use CInt without a Try, so non-numeric text
                    ' stops the import. Blank FullTime or External keeps 0.
                    UserChilds = CInt(r("Children"))
                Else
                    UserChilds = 0
                End If
                If Not r("Married").ToString = String.Empty Then
                    ' Married is kept as text and compared with 1.0 further down to choose
                    ' "married" or "single".
                    UserSingle = r("Married")
                Else
                    UserSingle = CStr(0)
                End If
                If Not r("FullTime").ToString = String.Empty Then
                    UserFullTime = CInt(r("FullTime"))
                End If
                If Not r("External").ToString = String.Empty Then
                    UserExternal = CInt(r("External"))
                End If
                UserPosition = r("Position").ToString
                UserMemo = r("Info").ToString
                UserPrivileges = CInt(r("AcceptCount").ToString)
                If Not r("Stellvertreterpflicht").ToString = String.Empty Then
                    ' A value of 0 means no deputy is required, and any other value means one is;
                    ' blank also gives False.
                    If r("Stellvertreterpflicht") = 0 Then
                        UserDeputyRequired = False
                    Else
                        UserDeputyRequired = True
                    End If
                Else
                    UserDeputyRequired = False
                End If
                If Not r("VerfallTag").ToString = String.Empty Then
                    ' A value of -1 takes the default expiry day or month. Blank gives 0, and a
                    ' day and month of both 0 later means the vacation does not expire.
                    If r("VerfallTag") = -1 Then
                        UserFixVacationExpiresAtTag = defVerfallTag
                    Else
                        UserFixVacationExpiresAtTag = CInt(r("VerfallTag"))
                    End If
                Else
                    UserFixVacationExpiresAtTag = 0
                End If
                If Not r("VerfallMonat").ToString = String.Empty Then
                    If r("VerfallMonat") = -1 Then
                        UserFixVacationExpiresAtMonth = defVerfallMonat
                    Else
                        UserFixVacationExpiresAtMonth = CInt(r("VerfallMonat"))
                    End If
                Else
                    UserFixVacationExpiresAtMonth = 0
                End If

                ' arrVTZ runs from index 0 Sunday to 6 Saturday, like GetWorkDays. A value of 1 is
                ' a full day, counted in iVTZ, and 2 is a half day, counted in iTZ. A value of -1
                ' takes the default from GetWorkDays, and blank gives 0, which is no workday.
                Dim iVTZ As Integer = 0, iTZ As Integer = 0
                Dim arrVTZ(6) As Integer
                ' The same pattern repeats for each weekday: resolve the value, then count it as a
                ' full or half day.
                If Not r("WorkdayMo").ToString = String.Empty Then
                    If r("WorkdayMo") = -1 Then
                        arrVTZ(1) = workdays(1)
                    ElseIf r("WorkdayMo") = 2 Then
                        arrVTZ(1) = 2
                    Else
                        arrVTZ(1) = CInt(r("WorkdayMo"))
                    End If
                Else
                    arrVTZ(1) = 0
                End If
                ' Only values 1 and 2 are counted. Other positive values still create a workday
                ' row below, but get no minutes and no default.
                If arrVTZ(1) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(1) = 2 Then
                    iTZ += 1
                End If
                If Not r("WorkdayDi").ToString = String.Empty Then
                    If r("WorkdayDi") = -1 Then
                        arrVTZ(2) = workdays(2)
                    ElseIf r("WorkdayDi") = 2 Then
                        arrVTZ(2) = 2
                    Else
                        arrVTZ(2) = CInt(r("WorkdayDi"))
                    End If
                Else
                    arrVTZ(2) = 0
                End If
                If arrVTZ(2) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(2) = 2 Then
                    iTZ += 1
                End If
                If Not r("WorkdayMi").ToString = String.Empty Then
                    If r("WorkdayMi") = -1 Then
                        arrVTZ(3) = workdays(3)
                    ElseIf r("WorkdayMi") = 2 Then
                        arrVTZ(3) = 2
                    Else
                        arrVTZ(3) = CInt(r("WorkdayMi"))
                    End If
                Else
                    arrVTZ(3) = 0
                End If
                If arrVTZ(3) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(3) = 2 Then
                    iTZ += 1
                End If
                If Not r("WorkdayDo").ToString = String.Empty Then
                    If r("WorkdayDo") = -1 Then
                        arrVTZ(4) = workdays(4)
                    ElseIf r("WorkdayDo") = 2 Then
                        arrVTZ(4) = 2
                    Else
                        arrVTZ(4) = CInt(r("WorkdayDo"))
                    End If
                Else
                    arrVTZ(4) = 0
                End If
                If arrVTZ(4) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(4) = 2 Then
                    iTZ += 1
                End If
                If Not r("WorkdayFr").ToString = String.Empty Then
                    If r("WorkdayFr") = -1 Then
                        arrVTZ(5) = workdays(5)
                    ElseIf r("WorkdayFr") = 2 Then
                        arrVTZ(5) = 2
                    Else
                        arrVTZ(5) = CInt(r("WorkdayFr"))
                    End If
                Else
                    arrVTZ(5) = 0
                End If
                If arrVTZ(5) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(5) = 2 Then
                    iTZ += 1
                End If
                If Not r("WorkdaySa").ToString = String.Empty Then
                    If r("WorkdaySa") = -1 Then
                        arrVTZ(6) = workdays(6)
                    ElseIf r("WorkdaySa") = 2 Then
                        arrVTZ(6) = 2
                    Else
                        arrVTZ(6) = CInt(r("WorkdaySa"))
                    End If
                Else
                    arrVTZ(6) = 0
                End If
                If arrVTZ(6) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(6) = 2 Then
                    iTZ += 1
                End If
                ' Sunday is read last but stored at index 0.
                If Not r("WorkdaySo").ToString = String.Empty Then
                    If r("WorkdaySo") = -1 Then
                        arrVTZ(0) = workdays(0)
                    ElseIf r("WorkdaySo") = 2 Then
                        arrVTZ(0) = 2
                    Else
                        arrVTZ(0) = CInt(r("WorkdaySo"))
                    End If
                Else
                    arrVTZ(0) = 0
                End If
                If arrVTZ(0) = 1 Then
                    iVTZ += 1
                ElseIf arrVTZ(0) = 2 Then
                    iTZ += 1
                End If
                If Not r("OverTimeFull").ToString = String.Empty Then
                    OverTimeFull = CDbl(r("OverTimeFull"))
                End If
                If Not r("OverTimeHalf").ToString = String.Empty Then
                    OverTimeHalf = CDbl(r("OverTimeHalf"))
                End If

                ' try to assign ntsuid
                Try
                    If Not r("NTSID").ToString = String.Empty Then
                        NTSUID = r("NTSID").ToString()
                    Else
                        NTSUID = String.Empty
                    End If
                Catch ex As Exception
                    NTSUID = String.Empty
                End Try

                If Not r("DefaultDeputy").ToString = String.Empty Then
                    DefaultDeputy = CInt(r("DefaultDeputy"))
                Else
                    DefaultDeputy = 0
                End If
                If Not r("VisibleState").ToString = String.Empty Then
                    ' The flag is inverted: "1" gives 0, and any other value or a blank gives 1.
                    If r("VisibleState") = "1" Then
                        VisibleState = 0
                    Else
                        VisibleState = 1
                    End If
                Else
                    VisibleState = 1
                End If

                ' try to assign work hours
                Try
                    If Not r("WorkHours").ToString = String.Empty Then
                        ' Weekly hours are read with the invariant culture. Zero, blank or
                        ' unreadable values leave the minutes at 0, so the default day lengths are
                        ' used below.
                        WorkHoursPerWeek = CDbl(Convert.ToDecimal(r("WorkHours"), System.Globalization.CultureInfo.InvariantCulture))
                    Else
                        WorkHoursPerWeek = 0.0
                    End If
                Catch ex As Exception
                    WorkHoursPerWeek = 0.0
                End Try
                Dim workMinutesPerWeek As Decimal = 0
                If WorkHoursPerWeek > 0 Then
                    ' For example, 40 hours give 2400 minutes per week.
                    workMinutesPerWeek = CDec(WorkHoursPerWeek * 60.0)
                End If

                ' get levels for current org unit
                Dim levels(2) As Integer
                ' Element 0 is the class level, where class 0 comes back as 2 and no row as 0;
                ' element 1 is the position.
                levels = GetUserLevelByID(UserID, oEID)

                ' check if region variable is numeric, if not -> use default region
                Dim tmp As Integer
                Dim urKey As Integer
                ' Non-numeric regions and -1 use defUM4Region, as do numbers with no entry in
                ' regionLookup; only mapped regions use their lookup value.
                If Not Integer.TryParse(UserRegion, tmp) OrElse tmp = -1 Then
                    urKey = defUM4Region
                ElseIf regionLookup.ContainsKey(tmp) Then
                    ' check if lookup contains key
                    urKey = regionLookup.Item(UserRegion)

                Else
                    urKey = defUM4Region
                End If

                Dim userExluded As Integer = 0
                ' Looks up the paired user from UM3_USERDEPS in either column; 0 means there is
                ' none.
                userExluded = GetExclusionIDByUserID(UserID)

                ' encrypt necessary user data
                If Not NTSUID = String.Empty Then
                    ' Encryption runs before the quote doubling below, so quotes in the encrypted
                    ' text are escaped too.
                    NTSUID = crypt.Encrypt(NTSUID)
                End If
                If Not UserPassword = String.Empty Then
                    UserPassword = crypt.Encrypt(UserPassword)
                End If

                UserEMail = UserEMail.Replace("'", "''")
                UserPassword = UserPassword.Replace("'", "''")
                NTSUID = NTSUID.Replace("'", "''")

                ' The ID is recorded before the insert runs, so it is listed even if the command
                ' then fails.
                availableUserIDs.Add(UserID)

                ' step 1 create user
                query = String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "User", "ON")

                ' The radio button picks which name fills each slot of the insert. If neither is
                ' checked, no user insert is added, but the other statements still are.
                If rbtnNachnameVorname.Checked Then
                    query &= String.Format(My.Resources.MSSQL_INSERT_User, UserID, UserFirstname, UserLastname, UserBirthDate.ToString("s"), UserPassword, NTSUID, VisibleState, UserEntryDate.ToString("s"), UserLeaveDate.ToString("s"), userExluded, UserPrivileges, UserDeputyRequired, UserEMail)
                ElseIf rbtnVornameNachname.Checked Then
                    query &= String.Format(My.Resources.MSSQL_INSERT_User, UserID, UserLastname, UserFirstname, UserBirthDate.ToString("s"), UserPassword, NTSUID, VisibleState, UserEntryDate.ToString("s"), UserLeaveDate.ToString("s"), userExluded, UserPrivileges, UserDeputyRequired, UserEMail)
                End If
                ' set default gender (male)
                query &= String.Format(My.Resources.MSSQL_INSERT_UserGender, UserID, 0)
                query &= String.Format(My.Resources.MSSQL_INSERT_UserPosition, UserID, UserPosition.Replace("'", "''"))
                query &= String.Format(My.Resources.MSSQL_INSERT_UserEmail, UserID, UserEMailPrivate.Replace("'", "''"))

                query &= String.Format(My.Resources.MSSQL_INSERT_UserPersonalNumber, UserID, UserPersonalNumber.Replace("'", "''"))
                ' A region key of 0 adds no date-list link.
                If Not urKey = 0 Then
                    query &= String.Format("INSERT INTO User_has_DateList (userID, dateListID, isLeader) VALUES ('{0}', '{1}', '0')" & Environment.NewLine, UserID, urKey)

                End If
                ' The text is compared numerically, so "1" becomes "married" and "0" becomes
                ' "single".
                If UserSingle = 1.0 Then
                    UserSingle = "married"
                Else
                    UserSingle = "single"
                End If
                query &= String.Format(My.Resources.MSSQL_INSERT_UserFamilyStatus, UserID, UserSingle)

                ' step 2 assign org unit
                If availableOrgIDs.Contains(oEID) Then
                    ' Org units not in availableOrgIDs are written as 0, with the same levels.
                    query &= String.Format(My.Resources.MSSQL_INSERT_UserOrgUnit, UserID, oEID, levels(0), levels(1))
                Else
                    query &= String.Format(My.Resources.MSSQL_INSERT_UserOrgUnit, UserID, 0, levels(0), levels(1))
                End If

                ' step 3 assign workdays
                Dim prevLeave As Integer
                ' Day numbers are i + 1, so Sunday is 1 and Saturday 7. Weekly minutes are divided
                ' by full days plus half the half days. For example, 2400 minutes with four full
                ' days and one half day give 2400 / 4.5: 533 for a full day and 267 for a half
                ' day.
                For i As Integer = 0 To 6 Step 1
                    prevLeave = 0
                    If workMinutesPerWeek > 0 Then
                        ' we have the hours per week
                        If arrVTZ(i) = 1 Then
                            prevLeave = CInt(CDbl(workMinutesPerWeek) / (CDbl(iVTZ) + (CDbl(iTZ) / 2.0)))
                        ElseIf arrVTZ(i) = 2 Then
                            prevLeave = CInt(((CDbl(workMinutesPerWeek) / (CDbl(iVTZ) + (CDbl(iTZ) / 2.0)))) / 2.0)
                        End If
                    End If

                    If arrVTZ(i) > 0 Then
                        ' Without weekly hours, full days default to 480 minutes and half days to
                        ' 240. Days of 0 get no row.
                        If prevLeave > 0 Then
                            query &= String.Format(My.Resources.MSSQL_INSERT_UserWorkday, UserID, i + 1, prevLeave)
                        ElseIf prevLeave = 0 Then
                            ' use default
                            If arrVTZ(i) = 1 Then
                                query &= String.Format(My.Resources.MSSQL_INSERT_UserWorkday, UserID, i + 1, 480)
                            ElseIf arrVTZ(i) = 2 Then
                                query &= String.Format(My.Resources.MSSQL_INSERT_UserWorkday, UserID, i + 1, 240.0)
                            End If
                        End If
                    End If

                Next

                ' step 4 assign vacation
                Dim vl As DateTime
                GetPrevLeave(UserID, Date.Now.Year)
                ' A day and month of both 0 write a limit with no expiry date.
                If UserFixVacationExpiresAtMonth = 0 AndAlso UserFixVacationExpiresAtTag = 0 Then
                    ' NO LIMIT
                    query &= String.Format(My.Resources.MSSQL_INSERT_UserVacationLimitWithoutExpiry, UserID, 1900, UserEAPSymbol.ToString(System.Globalization.CultureInfo.InvariantCulture))
                Else
                    Dim vacationExpires As DateTime
                    Try
                        vl = DateAndTime.Now
                        ' The expiry falls in the current year. February 29 in a non-leap year
                        ' becomes February 28, and any other impossible date, such as February 30,
                        ' becomes 2200-01-01.
                        vacationExpires = New DateTime(vl.Year, UserFixVacationExpiresAtMonth, UserFixVacationExpiresAtTag)

                    Catch ex As Exception
                        If UserFixVacationExpiresAtMonth = 2 And UserFixVacationExpiresAtTag = 29 Then
                            vl = DateAndTime.Now
                            vacationExpires = New DateTime(vl.Year, UserFixVacationExpiresAtMonth, UserFixVacationExpiresAtTag - 1)
                        Else
                            vacationExpires = New DateTime(2200, 1, 1)
                        End If
                    End Try
                    query &= String.Format(My.Resources.MSSQL_INSERT_UserVakationLimit, UserID, 1900, UserEAPSymbol.ToString(System.Globalization.CultureInfo.InvariantCulture), vacationExpires.ToString("s"), 0)
                End If

                ' Maps "1" to the Yes text and "0" to the No text; any other value, including
                ' blank, gives an empty string.
                Dim getLic As Func(Of String, String) = Function(txt)
                                                            If txt = "1" Then
                                                                Return My.Resources.WORD_Yes
                                                            ElseIf txt = "0" Then
                                                                Return My.Resources.WORD_No
                                                            Else

                                                                Return String.Empty
                                                            End If
                                                        End Function


                ' step phone
                query &= String.Format(My.Resources.MSSQL_INSERT_UserTelephone, UserID, UserPhone.Replace("'", "''"))
                ' step 5 children
                query &= String.Format(My.Resources.MSSQL_INSERT_UserChildren, UserID, UserChilds)
                ' step 8 memo
                query &= String.Format(My.Resources.MSSQL_INSERT_UserInfo, UserID, UserMemo.Replace("'", "''"))
                ' step 6 user licences
                query &= String.Format("EXEC SetUserAttribute 'en', {0}, 32, '{1}' ", UserID, getLic(r("FullTime").ToString)) & vbNewLine
                ' Attribute 32 takes the FullTime value and attribute 33 the External value, both
                ' as raw text.
                query &= String.Format("EXEC SetUserAttribute 'en', {0}, 33, '{1}' ", UserID, getLic(r("External").ToString)) & vbNewLine

                ' step 9 deputys
                query &= String.Format(My.Resources.MSSQL_UPDATE_Deputy, DefaultDeputy, UserID)

                ' turn off identity insert
                query &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "User", "OFF")

                ' write to script file
                Dim stw As StreamWriter
                ' Each user's batch is appended and the file closed before the batch runs, so the
                ' script keeps it even if execution fails.
                stw = New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
                stw.WriteLine(query)
                stw.Close()

                ' execute query
                If Not query = String.Empty Then
                    ' The whole batch for one user goes out as one command. There is no Try here,
                    ' so an exception from QueryCommand ends the import.
                    _DBcon.QueryCommand(query)
                End If
            End If
        Next

        ' last step fix empty tables
        query = My.Resources.MSSQL_FixEmptyInUser

        ' write to script file
        Dim sw As StreamWriter
        ' The closing resource script runs once, after every user row has been handled.
        sw = New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
        sw.WriteLine(query)
        sw.Close()

        ' execute query
        If Not query = String.Empty Then
            _DBcon.QueryCommand(query)
        End If

        ' dispose table
        tbl.Dispose()

        ' Stops the spinner that was started at the top of the method.
        cpProgress.IsRunning = False
        lblCounter.Text = String.Empty
    End Sub

#End Region

    ''' <summary>
    ''' Runs one resource script against the target database through _DBcon.
    ''' </summary>
    Private Sub CreateUM3PresetUserFields()
        ' create fields for the import
        _DBcon.QueryCommand(My.Resources.MSSQL_CreateUM3IncludedFields)
    End Sub


End Class
