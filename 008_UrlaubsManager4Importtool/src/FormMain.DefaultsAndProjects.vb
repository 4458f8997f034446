' Imports four kinds of data from tables of the older system into the new database: global
' defaults with weekly work-day values, projects as date lists, absence types that need no
' approval, and custom fields of absence types. Each Import method reads its source table with
' GetDataTable and turns each row into SQL text built from resource format strings. It then
' appends that batch to script.txt in the tempUM4 subfolder of the roaming application-data folder
' and runs the batch as one command through _DBcon.QueryCommand. The methods share the progress
' spinner and labels. They read the form's lookup fields regionLookup, availableOrgIDs,
' availableAbsences and availableUserIDs, which need filling before they run.
Imports System.IO
Imports System.Globalization
Imports System.Environment
Imports EvroLor.DataManagement
Imports System.Data.Common
Imports UrlaubsManager4_Importtool.ImportExportFunctions4
Imports EvrolorUtils.AwDateFunctions
Imports EvroLor.ErrorManagement

Partial Public Class FormMain
	Inherits DevComponents.DotNetBar.Office2007Form


#Region "Import"

	''' <summary>
	''' The settings text builds up over all rows and runs once after the loop, so a table with
	''' several rows yields the parameter and work-day statements once per row, in row order. A
	''' non-numeric value in a column converted with CInt outside a Try, such as Region or
	''' FirstMonth, throws out of the method before anything is written.
	''' </summary>
	Private Sub ImportDefaults()
		cpProgress.IsRunning = True
		lblProgress.Text = String.Empty
		lblProgress.Text = My.Resources.Resources.MSG_ImportGlobalDefaults
		Dim dtDefaults As DataTable = GetDataTable("UM3_DEFAULTS")
		Dim prepString, prepStringSetting As String
		prepString = String.Empty
		prepStringSetting = String.Empty
		Dim firstMonthDefault As Integer
		Dim halbeTage As Int32
		Dim delRequest, delRequestDefault As Boolean
		Dim defVerfallMonat As Int32
		Dim defVerfallTag As Int32
		Dim defJahresurlaub As Decimal = 0
		Dim CalendarID As Integer
		Dim ueberstundenHalberTag As Int32 = 0
		Dim ueberstundenVollerTag As Int32 = 0
		Dim overTimeUserFieldID As Int32
		Dim overTimeType As Int32
		Dim workdays As Integer()
		Dim workHours As Decimal = 0
		Dim counter As Integer = 0

		For Each dr As DataRow In dtDefaults.Rows
			Dim userName, userPassword As String
			userName = String.Empty
			userPassword = String.Empty
			Application.DoEvents()

			counter += 1
			lblCounter.Text = counter & My.Resources.WORD_Of & dtDefaults.Rows.Count
			Try
				If dr.Item("ID").ToString <> String.Empty Then
					CalendarID = CInt(dr.Item("ID"))
				End If
			Catch ex As Exception

			End Try
			' Maps the old region number to the new one through regionLookup, and a missing or
			' unknown region gives 0. For example, if regionLookup maps 3 to 12, a Region of 3
			' yields 12.
			If Not String.IsNullOrEmpty(dr.Item("Region").ToString) Then
				Dim UM3RegionID As Integer = CInt(dr.Item("Region"))
				If regionLookup.ContainsKey(UM3RegionID) Then
					defUM4Region = regionLookup.Item(UM3RegionID)
				Else
					defUM4Region = 0
				End If
			Else
				defUM4Region = 0
			End If

			userPassword = dr.Item("Pwd").ToString

			' Empty columns fall back to fixed defaults: a business year starting in month 1, half
			' days off, and expiry on day 1 of month 1.
			If dr.Item("FirstMonth").ToString <> String.Empty Then
				firstMonthDefault = CInt(dr.Item("FirstMonth"))
			Else
				firstMonthDefault = 1
			End If

			If dr.Item("HalbeTage").ToString <> String.Empty Then
				halbeTage = CInt(dr.Item("HalbeTage"))
			Else
				halbeTage = 0
			End If

			If dr.Item("DelCancel").ToString <> String.Empty Then
				delRequestDefault = CInt(dr.Item("DelCancel"))
			Else
				delRequestDefault = 0
			End If

			If dr.Item("VerfallTag").ToString <> String.Empty Then
				defVerfallTag = CInt(dr.Item("VerfallTag"))
			Else
				defVerfallTag = 1
			End If

			If dr.Item("VerfallMonat").ToString <> String.Empty Then
				defVerfallMonat = CInt(dr.Item("VerfallMonat"))
			Else
				defVerfallMonat = 1
			End If

			' Copies the expiry day and month to the form's fields, so after the loop they hold
			' the last row's values.
			Me.defVerfallTag = defVerfallTag
			Me.defVerfallMonat = defVerfallMonat

			' Annual leave is parsed with the invariant culture, so a point is the decimal
			' separator. An unparseable value becomes 0 instead of stopping the import.
			Try
				If dr.Item("Jahresurlaub").ToString <> String.Empty Then
					defJahresurlaub = Decimal.Parse(dr.Item("Jahresurlaub").ToString, CultureInfo.InvariantCulture)

				Else
					defJahresurlaub = 0
				End If
			Catch ex As Exception
				defJahresurlaub = 0
			End Try

			' GetWorkDays gives one entry per weekday, indexed 0 to 6. Entries above 0 mark the
			' work days written below, and the sum of all entries divides the weekly hours.
			workdays = GetWorkDays()

			Try
				' Overtime deductions are parsed as invariant decimals and made whole by
				' Convert.ToInt32, which rounds halves to the even neighbour, so 4.5 becomes 4 and
				' 5.5 becomes 6. An empty value or any failure gives 4 for a half day and 8 for a
				' full day.
				If dr.Item("OverTimeHalf").ToString.Substring(0, dr.Item("OverTimeHalf").Length) <> String.Empty Then
					ueberstundenHalberTag = Convert.ToInt32(Decimal.Parse(dr.Item("OverTimeHalf").ToString.Substring(0, dr.Item("OverTimeHalf").Length), CultureInfo.InvariantCulture))
				Else
					ueberstundenHalberTag = 4
				End If

			Catch ex As Exception
				ueberstundenHalberTag = 4
			End Try

			Try
				If dr.Item("OverTimeFull").ToString.Substring(0, dr.Item("OverTimeFull").Length) <> String.Empty Then
					ueberstundenVollerTag = Convert.ToInt32(Decimal.Parse(dr.Item("OverTimeFull").ToString.Substring(0, dr.Item("OverTimeFull").Length), CultureInfo.InvariantCulture))
				Else
					ueberstundenVollerTag = 8
				End If
			Catch ex As Exception
				ueberstundenVollerTag = 8

			End Try

			If dr.Item("OverTimeAbsID").ToString <> String.Empty Then
				overTimeUserFieldID = CInt(dr.Item("OverTimeAbsID"))
			Else
				overTimeUserFieldID = -1
			End If
			' Unlike the other decimals, WorkHours is parsed with the current culture, so the
			' separator it accepts depends on the machine's settings. An unparseable value gives
			' 0.
			If dr.Item("WorkHours").ToString <> String.Empty Then
				If Decimal.TryParse(dr.Item("WorkHours").ToString, workHours) = False Then
					workHours = 0
				End If

			Else
				workHours = 0
			End If
			Dim exfName As String = String.Empty
			Try
				exfName = dr.Item("EXFID").ToString
			Catch ex As Exception
				exfName = String.Empty
			End Try
			Dim exsName As String = String.Empty
			Try
				exsName = dr.Item("EXSID").ToString
			Catch ex As Exception
				exsName = String.Empty
			End Try

			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "OVERTIME_DEDUCTION_FULL_DAY", ueberstundenVollerTag)
			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "OVERTIME_DEDUCTION_HALF_DAY", ueberstundenHalberTag)
			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "ANNUAL_LEAVE", defJahresurlaub.ToString(CultureInfo.InvariantCulture))
			' The expiry is written as a two-digit month and day joined by a dash, so month 3 and
			' day 31 become "03-31".
			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "ANNUAL_LEAVE_EXPIRATION", defVerfallMonat.ToString("00") & "-" & defVerfallTag.ToString("00"))
			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "DEFAULT_EMPLOYEE_REGION", defUM4Region)
			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "START_OF_BUSINESS_YEAR", firstMonthDefault)
			prepStringSetting &= String.Format(My.Resources.MSSQL_INSERT_GlobalParameter, "ALLOW_HALF_DAY_ENTRIES", halbeTage)
			Dim bhDays As Int32 = workdays.Sum

			' Rounds the daily share up to whole quarter hours, expressed as 15-unit steps. For
			' example, 38.5 over 5 days is 7.7, times 4 gives 30.8, rounded up to 31, times 15
			' gives 465. A bhDays of 0 gives 0 here, since no work day is then written.
			Dim hoursPerWorkday As Decimal = If(bhDays = 0, 0D, Math.Ceiling((workHours / bhDays) * 4) * 15)

			' Weekday number i + 1 runs from 1 to 7. Each work day gets one statement for unit 0
			' and one for every other unit in availableOrgIDs, all with the same rounded value.
			' Zero entries in availableOrgIDs are skipped so that unit 0 is not written twice.
			For i As Int32 = 0 To 6
				If workdays(i) > 0 Then
					prepStringSetting &= String.Format(My.Resources.MSSQL_SetOrganisationalUnitWorkDay, 0, i + 1, hoursPerWorkday)
					For Each orgID As Integer In availableOrgIDs
						If Not orgID = 0 Then
							prepStringSetting &= String.Format(My.Resources.MSSQL_SetOrganisationalUnitWorkDay, orgID, i + 1, hoursPerWorkday)

						End If
					Next
				End If
			Next

		Next
		' The batch is appended to the shared script file before it runs, so the file keeps a copy
		' even if the command fails. The tempUM4 folder must already exist, or StreamWriter throws
		' before anything runs. An empty batch still adds a blank line.
		Dim writer As New StreamWriter(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

		writer.WriteLine(prepStringSetting)
		writer.Close()
		' Nothing is sent to the database when no row produced a statement.
		If Not prepStringSetting = String.Empty Then
			_DBcon.QueryCommand(prepStringSetting)
		End If

		dtDefaults.Dispose()

		cpProgress.IsRunning = False
		lblCounter.Text = String.Empty
	End Sub

	''' <summary>
	''' Turns each project into a DateList row that holds every day from begin to end as a fixed
	''' date, together with its colours and assigned users.
	''' </summary>
	Private Sub ImportProjects()
		cpProgress.IsRunning = True
		lblProgress.Text = String.Empty
		lblProgress.Text = My.Resources.Resources.MSG_ImportProjects
		Dim dtProjects As DataTable = GetDataTable("UM3_PROJECTS")
		Dim prepString As String
		prepString = String.Empty
		Dim ID_ As Integer
		ID_ = 0
		Dim Caption, JJ, DateRange As String
		Caption = String.Empty
		JJ = String.Empty
		DateRange = String.Empty
		Dim BeginDate, EndDate As Long
		BeginDate = 0
		EndDate = 0
		Dim ForeColor, BackColor As Int32
		ForeColor = 0
		BackColor = 0
		Dim counter As Integer = 0

		' IDENTITY_INSERT is switched on so the inserts can give DateList explicit IDs, and it is
		' switched off again at the end of the same batch, so that batch is never empty.
		prepString &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "DateList", "ON")
		' Because one Try spans the whole loop, a failing row stops the remaining projects; its
		' error is shown. The statements built so far, plus IDENTITY_INSERT OFF, are still written
		' and run. A project without a caption gets an empty name.
		Try
			For Each dr As DataRow In dtProjects.Rows
				Application.DoEvents()

				counter += 1
				lblCounter.Text = counter & My.Resources.WORD_Of & dtProjects.Rows.Count
				If dr.Item("ID").ToString <> String.Empty Then
					ID_ = CInt(dr.Item("ID"))
				Else
					ID_ = 0
				End If
				Caption = dr.Item("Caption").ToString
				' Single quotes are doubled so the caption stays inside its SQL string literal.
				Caption = Caption.Replace("'", "''")

				' Begin and end are whole OLE Automation date numbers, and an empty value becomes
				' 0.
				If dr.Item("BeginDate").ToString <> String.Empty Then
					BeginDate = dr.Item("BeginDate")
				Else
					BeginDate = 0
				End If

				If dr.Item("EndDate").ToString <> String.Empty Then
					EndDate = dr.Item("EndDate")
				Else
					EndDate = 0
				End If
				Dim projectDateList As New List(Of String)

				' Adds one entry per day, both ends included, in the sortable "s" format
				' (yyyy-MM-ddTHH:mm:ss). An end before the begin gives an empty list and so empty
				' strings below.
				For i As Long = BeginDate To EndDate
					Dim [cDate] As Date = DateTime.FromOADate(i)
					projectDateList.Add([cDate].ToString("s"))
				Next
				Dim dateListString, usageString, hoursString As String
				dateListString = String.Empty
				usageString = String.Empty
				hoursString = String.Empty
				' Builds three parallel semicolon lists of equal length with no trailing
				' separator. Three days give "d1;d2;d3", "FIXED_DATE;FIXED_DATE;FIXED_DATE" and
				' "0;0;0".
				For i As Integer = 0 To projectDateList.Count - 1

					If i < projectDateList.Count - 1 Then
						dateListString &= projectDateList.Item(i) & ";"
						usageString &= "FIXED_DATE" & ";"
						hoursString &= "0;"
					Else
						dateListString &= projectDateList.Item(i)
						usageString &= "FIXED_DATE"
						hoursString &= "0"
					End If
				Next

				If dr.Item("ForeColor").ToString <> String.Empty Then
					ForeColor = CInt(dr.Item("ForeColor"))
				Else
					ForeColor = 0
				End If

				If dr.Item("BackColor").ToString <> String.Empty Then
					BackColor = CInt(dr.Item("BackColor"))
				Else
					BackColor = 0
				End If
				' The stored colours are OLE values. Converting them through Color gives ARGB
				' integers with full alpha, which come out negative: OLE 255, which is red,
				' becomes ToArgb -65536.
				Dim forecolor_ As Color = ColorTranslator.FromOle(ForeColor)
				Dim backcolor_ As Color = ColorTranslator.FromOle(BackColor)

				' The user IDs assigned to the old project are joined with semicolons in the same
				' way, and no users gives an empty string.
				Dim userIds As List(Of Int32) = GetProjectUsers(ID_)
				Dim userIdString As String = String.Empty
				For i As Integer = 0 To userIds.Count - 1
					If i < userIds.Count - 1 Then
						userIdString &= userIds.Item(i) & ";"
					Else
						userIdString &= userIds.Item(i)
					End If
				Next
				' The project ID plus 500 becomes the DateList ID, so project 7 becomes 507. The
				' all-zero hours list fills all ten hour slots of the format.
				prepString &= String.Format(My.Resources.MSSQL_InsertDateList, ID_ + 500, Caption, forecolor_.ToArgb, backcolor_.ToArgb, userIdString, dateListString, usageString, hoursString, hoursString, hoursString, hoursString, hoursString, hoursString, hoursString, hoursString, hoursString, hoursString)
			Next
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		prepString &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "DateList", "OFF")

		Dim writer As New StreamWriter(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

		writer.WriteLine(prepString)
		writer.Close()
		If Not prepString = String.Empty Then
			_DBcon.QueryCommand(prepString)
		End If

		dtProjects.Dispose()
		cpProgress.IsRunning = False
		lblCounter.Text = String.Empty
	End Sub

	''' <summary>
	''' Marks absence types that need no approval, either for everyone or for single users.
	''' </summary>
	Private Sub ImportAbsenceSettings()
		cpProgress.IsRunning = True
		lblProgress.Text = String.Empty
		lblProgress.Text = My.Resources.Resources.MSG_ImportAbsenceSettings
		Dim dtAbsenceSettings As DataTable = GetDataTable("UM3_ABSENCESNOAUTH")
		Dim prepString As String
		prepString = String.Empty
		Dim userID, absenceID As Integer
		userID = 0
		absenceID = 0

		Dim counter As Integer = 0
		For Each dr As DataRow In dtAbsenceSettings.Rows
			Application.DoEvents()

			counter += 1
			lblCounter.Text = counter & My.Resources.WORD_Of & dtAbsenceSettings.Rows.Count
			Try
				If dr.Item("ID").ToString <> String.Empty Then
					Dim ID_UM4 As Int32 = CInt(dr.Item("ID"))
				End If
			Catch ex As Exception

			End Try
			' userID and absenceID are declared outside the loop, and a failed conversion is
			' swallowed without resetting them, so such a row reuses the previous row's value.
			Try
				If dr.Item("UserID").ToString <> String.Empty Then
					userID = CInt(dr.Item("UserID"))
				Else
					userID = 0
				End If
			Catch ex As Exception

			End Try
			Try
				If dr.Item("AbsenceID").ToString <> String.Empty Then
					absenceID = CInt(dr.Item("AbsenceID"))
				Else
					absenceID = 0
				End If
			Catch ex As Exception

			End Try
			' Only absence types in availableAbsences count. A UserID of 0 clears the approval
			' flag on the type itself for everyone. A known user instead gets a per-user approval
			' setting with three zero flags, and an unknown user is skipped.
			If availableAbsences.Contains(absenceID) Then
				If userID = 0 Then
					prepString &= String.Format("UPDATE CalendarEntryType SET approvalRequired = 0 WHERE calendarEntryTypeID = '{0}' " & vbNewLine, absenceID)
				ElseIf availableUserIDs.Contains(userID) Then
					prepString &= String.Format(My.Resources.MSSQL_InsertCalendarEntryApprovalSetting, userID, absenceID, 0, 0, 0)
				End If

			End If
		Next
		Dim writer As New StreamWriter(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

		writer.WriteLine(prepString)
		writer.Close()
		If Not prepString = String.Empty Then
			_DBcon.QueryCommand(prepString)
		End If

		dtAbsenceSettings.Dispose()
		cpProgress.IsRunning = False
		lblCounter.Text = String.Empty
	End Sub

	''' <summary>
	''' Copies the custom fields of absence types, keeping their IDs through IDENTITY_INSERT. The
	''' batch always holds at least the ON and OFF statements, so it always runs.
	''' </summary>
	Private Sub ImportAbsenceUserfields()
		cpProgress.IsRunning = True
		lblProgress.Text = String.Empty
		lblProgress.Text = My.Resources.Resources.MSG_ImportCustomFields
		Dim dtUserFields As DataTable = GetDataTable("UM3_ABSENCESUSERFIELDS")
		Dim prepString As String
		prepString = String.Empty
		Dim userFieldID, absenceID As Integer
		userFieldID = 0
		absenceID = 0
		Dim Name, Description As String
		Name = String.Empty
		Description = String.Empty
		Dim listData, Class_ As String
		listData = String.Empty
		Class_ = String.Empty
		Dim mandatory As Boolean = 0
		Dim counter As Integer = 0

		prepString &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "CalendarEntryUserField", "ON")
		For Each dr As DataRow In dtUserFields.Rows
			Application.DoEvents()

			counter += 1
			lblCounter.Text = counter & My.Resources.WORD_Of & dtUserFields.Rows.Count
			' One Try covers the whole row, so a failed conversion skips only that row's insert
			' and the loop goes on.
			Try
				If dr.Item("ID").ToString <> String.Empty Then
					userFieldID = CInt(dr.Item("ID"))
				Else
					userFieldID = 0
				End If
				If dr.Item("ABSENCEID").ToString <> String.Empty Then
					absenceID = CInt(dr.Item("ABSENCEID"))
				Else
					absenceID = 0
				End If
				Name = dr.Item("Name").ToString.Replace("'", "''")
				If dr.Item("Description").ToString <> String.Empty Then
					Description = dr.Item("Description").ToString
				Else
					Description = String.Empty
				End If
				If dr.Item("ListData").ToString <> String.Empty Then
					' List entries separated by impSep are put on separate lines and trailing
					' whitespace is trimmed. Quotes are then doubled for SQL.
					listData = dr.Item("ListData").Replace(impSep, vbNewLine).TrimEnd()
					listData = listData.Replace("'", "''")
				Else
					listData = String.Empty
				End If

				If dr.Item("Class").ToString <> String.Empty Then
					Class_ = dr.Item("Class")
				Else
					Class_ = String.Empty
				End If
				' Class codes 0, 1 and 2 become TEXT, NUMERIC and LISTVALUE, and any other code is
				' passed on unchanged.
				Select Case Class_
					Case "0"
						Class_ = "TEXT"
					Case "1"
						Class_ = "NUMERIC"
					Case "2"
						Class_ = "LISTVALUE"
				End Select
				If dr.Item("Mandatory").ToString <> String.Empty Then
					mandatory = dr.Item("Mandatory")
				Else
					mandatory = False
				End If
				' Fields are written only for known absence types with a positive ID, so an empty
				' ABSENCEID, which becomes 0, drops the field.
				If availableAbsences.Contains(absenceID) AndAlso absenceID > 0 Then
					prepString &= String.Format(My.Resources.MSSQL_InsertCalendarEntryUserField, userFieldID, absenceID, Name, mandatory, Class_, listData)
				End If

			Catch ex As Exception

			End Try


		Next
		prepString &= String.Format(My.Resources.MSSQL_SET_IDENTITY_INSERT, "CalendarEntryUserField", "OFF")
		Dim writer As New StreamWriter(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)

		writer.WriteLine(prepString)
		writer.Close()
		If Not prepString = String.Empty Then
			_DBcon.QueryCommand(prepString)
		End If
		dtUserFields.Dispose()

		cpProgress.IsRunning = False
		lblCounter.Text = String.Empty
	End Sub

#End Region 'Import

End Class
