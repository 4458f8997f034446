' Imports legacy per-year leave data and group memberships from tables loaded through GetDataTable
' into the new database. Each import loops over the rows and updates the progress label and
' counter. It calls Application.DoEvents so the form stays responsive, and reads each column in
' its own Try block. It then fills a resource SQL format string, appends the statement to
' tempUM4\script.txt under the roaming ApplicationData folder, and runs it through
' _DBcon.QueryCommand. ImportYearDataOfUsers asks GetOvertimeOfPrevYear for the carried-over hours
' of every row, and that function loads UM3_USEROVERTIME only once into a shared field.
Imports System.Globalization
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.DataManagement

Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "UM3_YEARDATA"

	#Region "UM3_YEARDATA - IMPORT"

	''' <summary>
	''' Importiert die Jahresdaten (Urlaubsanspruch) der Benutzer
	''' </summary>
	Private Sub ImportYearDataOfUsers()
		cpProgress.IsRunning = True
		lblProgress.Text = String.Empty

		lblProgress.Text = My.Resources.Resources.MSG_ImportVacationLimit

		Dim dtVac As DataTable = Me.GetDataTable("UM3_YEARDATA")
		Dim script As String = String.Empty

		Dim recordCounter As Integer = 0

		' Variablen für Vacation-Import
		Dim userID As ULong = 0
		Dim vacLimitYear As Integer = 0
		Dim vacLimitTotal As Decimal = 0
		Dim vacLimitUsed As Decimal = 0
		Dim vacLimitModified As Decimal = 0
		Dim vacLimitNotes As String = ""
		Dim vacLimitPayment As Decimal = 0

		Dim vacLimitLockedField As Integer = 0

		' The year 2200 stands for pending leave days that have no real expiry; it is reset for
		' every row because a row may replace it with Nothing.
		Dim vcExpirationDate As New Nullable(Of Date)(New Date(2200, 1, 1)) ' Für Schwebende Urlaubstage
		Dim vcPaymentRemainingUsed As Integer = 0

		' Alle Urlaubsdaten
		For Each row As DataRow In dtVac.Rows

			recordCounter += 1

			lblCounter.Text = recordCounter & My.Resources.Resources.WORD_Of & dtVac.Rows.Count

			Application.DoEvents()

			' Variablen löschen
			userID = 0
			' Everything except vacLimitLockedField is reset here, so a column that is empty or
			' fails to convert falls back to zero or empty instead of keeping the previous row's
			' value.
			vacLimitYear = 0
			vacLimitTotal = 0
			vacLimitUsed = 0
			vacLimitModified = 0
			vacLimitNotes = 0
			vacLimitPayment = 0

			vcExpirationDate = New Nullable(Of Date)(New Date(2200, 1, 1))
			vcPaymentRemainingUsed = 0

			Try
				If row("ID").ToString <> String.Empty Then
					Dim vacID As ULong = CType(row("ID"), ULong)
				End If
			Catch ex As Exception
			End Try

			Try
				If row("UserID").ToString <> String.Empty Then
					userID = CType(row("UserID"), ULong)
				Else
					userID = 0
				End If
			Catch ex As Exception
			End Try

			Try
				If row("Year").ToString <> String.Empty Then
					vacLimitYear = CType(row("Year"), Integer)
				Else
					vacLimitYear = 0
				End If
			Catch ex As Exception
			End Try

			Try
				If row("JU").ToString <> String.Empty Then
					' Parsing with the invariant culture keeps "12.5" at 12.5; under a German UI
					' culture the dot would be read as a thousands separator, giving 125.
					vacLimitTotal = Decimal.Parse(row("JU").ToString, CultureInfo.InvariantCulture)
				Else
					vacLimitTotal = 0
				End If
			Catch ex As Exception
			End Try

			Try
				If row("JUMOD").ToString <> String.Empty Then
					vacLimitModified = Decimal.Parse(row("JUMOD").ToString, CultureInfo.InvariantCulture)
				Else
					vacLimitModified = 0
				End If
			Catch ex As Exception
			End Try

			Try
				If row("RULJ").ToString <> String.Empty Then
					vacLimitUsed = Decimal.Parse(row("RULJ").ToString, CultureInfo.InvariantCulture)
				Else
					vacLimitUsed = 0
				End If
			Catch ex As Exception
			End Try

			Try
				If row("Locked").ToString <> String.Empty Then
					vacLimitLockedField = CType(row("Locked").ToString, Integer)
				End If
			Catch ex As Exception
			End Try

			Try
				If row("Notes").ToString <> String.Empty Then
					' Single quotes are doubled so the note can sit inside a quoted SQL string
					' literal in the format string.
					vacLimitNotes = row("Notes").ToString.Replace("'", "''")
				Else
					vacLimitNotes = String.Empty
				End If
			Catch ex As Exception
			End Try

			Try
				If row("Payment").ToString <> String.Empty Then
					vacLimitPayment = Decimal.Parse(row("Payment").ToString, CultureInfo.InvariantCulture)
				Else
					vacLimitPayment = 0
				End If
			Catch ex As Exception
			End Try

			Try
				If row("ExpirationDate").ToString <> String.Empty Then
					' Unlike the numeric columns, this uses the current culture to parse the date.
					vcExpirationDate = Date.Parse(row("ExpirationDate").ToString)

					' Falls das Datum aus 1900 zurückgeliefert wird, ist das Datum nicht definiert.
					If vcExpirationDate < New Date(1900, 1, 1) Then
						vcExpirationDate = New Date(2200, 1, 1)
					End If
				Else
					vcExpirationDate = Nothing
				End If
			Catch ex As Exception
			End Try

			Try
				If row("PaymentRU").ToString <> String.Empty Then
					' CType rounds the decimal to the nearest integer, sending halves to the even
					' neighbour: 2.5 becomes 2 and 3.5 becomes 4.
					vcPaymentRemainingUsed = CType(Decimal.Parse(row("PaymentRU").ToString, CultureInfo.InvariantCulture), Integer)
				Else
					vcPaymentRemainingUsed = 0
				End If
			Catch ex As Exception

			End Try


			' Urlaubseintrag
			script = String.Format(My.Resources.Resources.MSSQL_INSERT_UserVakationLimitFull, _
				userID, vacLimitYear, vacLimitTotal.ToString(CultureInfo.InvariantCulture), _
				If(vcExpirationDate IsNot Nothing, "'" & vcExpirationDate.Value.ToString("s") & "'", "NULL"), _
				vacLimitUsed.ToString(CultureInfo.InvariantCulture), _
				GetOvertimeOfPrevYear(userID, vacLimitYear).ToString(CultureInfo.InvariantCulture), _
				vacLimitPayment.ToString(CultureInfo.InvariantCulture), _
				vacLimitModified.ToString(CultureInfo.InvariantCulture), _
				vacLimitNotes, _
				vcPaymentRemainingUsed.ToString(CultureInfo.InvariantCulture))


			' The statement goes into the script file before it runs, and the expiration date is
			' written in sortable "s" format in quotes, for example '2200-01-01T00:00:00'. The
			' file is opened in append mode, so statements from earlier runs stay in it.
			Dim strmWrt As New System.IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
			strmWrt.WriteLine(script)
			strmWrt.Close()

			If script <> String.Empty Then
				_DBcon.QueryCommand(script)
			End If

		Next

		cpProgress.IsRunning = False
		lblCounter.Text = String.Empty

	End Sub

	#End Region

	''' <summary>
	''' Markiert den Urlaubsübertrag aller Jahre bis zum aktuellen Jahr als geändert
	''' </summary>
	Private Sub SetYearFlags()
		' The upper bound comes from the database server's clock through year(CURRENT_TIMESTAMP),
		' not from the client.
		Dim query As String = "UPDATE [VacationLimit] SET [carriedLeaveIsModified] = 1 WHERE [vacationYear] BETWEEN 1901 AND year(CURRENT_TIMESTAMP) "

		Dim strmWrt As New System.IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
		strmWrt.WriteLine(query & vbNewLine)
		strmWrt.Close()

		If query <> String.Empty Then
			Me._DBcon.QueryCommand(query)
		End If

	End Sub

	''' <summary>
	''' Gibt die Summe der Überträge aus den Vorjahren zurück
	''' </summary>
	Private Function GetOvertimeOfPrevYear(userID As Integer, year As Integer) As Decimal
		' Sums Hours over all overtime rows of the user whose Year is strictly lower than the
		' given year. For year 2020 with rows 2018: 4, 2019: -1.5 and 2020: 3, the result is 2.5.
		Dim overTime As Decimal = 0
		Dim tmpOverTime As Decimal = 0

		' GetDataTable
		If UM3_USEROVERTIME Is Nothing Then
			' Loaded on the first call and reused afterwards, so rows added to the source after
			' that call are not seen.
			UM3_USEROVERTIME = GetDataTable("UM3_USEROVERTIME")
		End If

		' Alle Überträge
		For Each row As DataRow In UM3_USEROVERTIME.Rows

			' A row with a missing UserID or Year, or an unparsable Hours value, is skipped
			' without affecting the sum.
			Try

				If row("UserID").ToString <> String.Empty AndAlso row("UserID") = userID AndAlso row("Year") < year Then

					tmpOverTime = 0
					tmpOverTime = Decimal.Parse(row("Hours").ToString, CultureInfo.InvariantCulture)

					overTime += tmpOverTime

				End If

			Catch ex As Exception
			End Try

		Next

		Return overTime


	End Function

	''' <summary>
	''' Gibt den Rest-Urlaub aus dem Vorjahren zurück
	''' </summary>
	Private Function GetLeaveOfPrevYear(userID As Integer, year As Integer) As Decimal
		' Unlike GetOvertimeOfPrevYear, this reloads the table on every call, and it has no Try
		' block, so an empty UserID or a non-numeric Hours value raises an exception to the
		' caller.
		Dim leave As Decimal = 0
    Dim tmpLeave As Decimal = 0
    Dim UM3_YEARDATA As DataTable = Me.GetDataTable("UM3_YEARDATA")
    ' Alle Urlaubsdaten
		For Each row As DataRow In UM3_YEARDATA.Rows
			If row("UserID") = userID AndAlso row("Year") < year Then
				tmpLeave = 0
				tmpLeave = Decimal.Parse(row("Hours").ToString, CultureInfo.InvariantCulture)

				leave += tmpLeave
			End If
		Next

		Return leave

	End Function


#End Region

#Region "UM3_GROUPDEPS"

	#Region "UM3_GROUPDEPS - IMPORT"
	''' <summary>
	''' Importiert die Gruppenabhängigkeiten
	''' </summary>
  Private Sub ImportDependencies()
    cpProgress.IsRunning = True
    lblProgress.Text = String.Empty
    lblProgress.Text = My.Resources.Resources.MSG_ImportDependencies

    Dim dtDependecies = Me.GetDataTable("UM3_GROUPDEPS")
    Dim script As String = String.Empty

    ' These variables are not reset at the start of each loop pass, so every Catch sets its value
    ' to 0 explicitly.
    Dim group_ID As Integer
    Dim employee_ID As Integer
    Dim position As Integer
    Dim [class] As Integer
    Dim counter As Integer = 0

    For Each row As DataRow In dtDependecies.Rows
      counter += 1
      lblCounter.Text = counter & My.Resources.Resources.WORD_Of & dtDependecies.Rows.Count
	        Application.DoEvents()
      Try
        If row("ID").ToString <> String.Empty Then
          Dim id As Integer = row("ID")
        End If
      Catch ex As Exception
      End Try
      Try
        If row("Position").ToString <> String.Empty Then
          position = row("Position")
        Else
          position = 0
        End If
      Catch ex As Exception
        position = 0
      End Try
      Try
        If row("GroupID").ToString <> String.Empty Then
          group_ID = row("GroupID")
        Else
          group_ID = 0
        End If
      Catch ex As Exception
        group_ID = 0
      End Try
      Try
        If row("UserID").ToString <> String.Empty Then
          employee_ID = row("UserID")
        Else
          employee_ID = 0
        End If
      Catch ex As Exception
        employee_ID = 0
      End Try
      Try
        If row("Class").ToString <> String.Empty Then
          [class] = row("Class")
        Else
          [class] = 0
        End If
      Catch ex As Exception
        [class] = 0
      End Try


      ' The class numbering is reversed: 0 becomes 2, 1 stays 1, 2 becomes 0, and any other value
      ' becomes 0.
      Dim classNew As Integer = 0
      Select Case [class]
        Case 0
          classNew = 2
        Case 1
          classNew = 1
        Case 2
          classNew = 0
      End Select
      ' Rows of class 1 always get a position of at least 1, so a position of 0 is raised to 1.
      If [class] = 1 Then
        If position = 0 Then
          position = 1
        End If
      End If
      ' The statement is built for every row but only written and executed when the employee is in
      ' availableUserIDs. A row with an empty UserID maps to employee 0 and is only kept if 0 is
      ' in that list.
      script = String.Format(My.Resources.Resources.MSSQL_INSERT_UserOrgUnitDependency, employee_ID, group_ID, classNew, position)

      ' Nur vorhandene Ursprungsdatensätze migrieren
      If (availableUserIDs.Contains(employee_ID)) Then


        ' Schreiben in Datei
        Dim strmWrt As New System.IO.StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\tempUM4\script.txt", True)
        strmWrt.WriteLine(script)
        strmWrt.Close()

        If script <> String.Empty Then
          _DBcon.QueryCommand(script)
        End If
      End If
    Next
    ' The table is disposed here because GetDataTable loads it anew for this import alone.
    dtDependecies.Dispose()
    cpProgress.IsRunning = False
    lblCounter.Text = String.Empty
  End Sub

#End Region
#End Region


End Class
