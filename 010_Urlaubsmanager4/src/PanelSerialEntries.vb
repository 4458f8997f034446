' Lets the user describe a repeating calendar entry and turns those choices into an explicit list
' of dates. The choices are none, daily, every work day, weekly on chosen weekdays, or monthly by
' day number or by first to fourth or last weekday. btnOk_Click does all the calculation: it
' rebuilds _dates and a fresh CalendarEntrySerial, then either raises ClickedOnOK or, when
' btnSerialPreview_Click has set _onlyPreview, shows the dates in FormSerialPreview without
' raising anything. The Load handler fills the month-day and weekday combos and sets
' halfDaysAllowed, which drives both the time-of-day combo and the DayTime setter. The radio
' handlers switch which option table is visible.
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports System.Globalization

Public Class PanelSerialEntries
	Public Event ClickedOnCancel()
	''' <summary>
	''' serials is Nothing when no repetition is chosen; calDayTime is built from the selected
	''' time-of-day item, and startDate is the picker value including its time part.
	''' </summary>
	Public Event ClickedOnOK(ByVal serials As EvroLor.Utils.CalendarEntrySerial, ByVal calDayTime As EvroLor.Utils.CalendarEntryDayTime, ByVal startDate As Date)
	''' <summary>
	''' Stays True until the Load handler checks the global parameter and the user's authorisation,
	''' so a DayTime set before Load always matches by ID.
	''' </summary>
	Dim halfDaysAllowed As Boolean = True
	Private _serialEntry As New EvroLor.Utils.CalendarEntrySerial
	Private _dates As List(Of Date)
	''' <summary>
	''' Set only for the duration of btnSerialPreview_Click; it switches btnOk_Click from raising
	''' ClickedOnOK to showing a preview.
	''' </summary>
	Private _onlyPreview As Boolean = False

	Private Sub rbtnEveryDay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnEveryDay.CheckedChanged
		If rbtnEveryDay.Checked Then
			Me.tlpMonthly.Visible = False
			Me.tlpWeekly.Visible = False
			Me.tlpEveryDay.Visible = True
			' Picks the fixed-interval sub-option when neither daily variant is selected yet.
			If Not rbtnEvery.Checked AndAlso Not rbtnEveryWorkDay.Checked Then rbtnEvery.Checked = True
		End If
	End Sub

	Private Sub rbtnWeekly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnWeekly.CheckedChanged
		If rbtnWeekly.Checked Then
			Me.tlpMonthly.Visible = False
			Me.tlpWeekly.Visible = True
			Me.tlpEveryDay.Visible = False
		End If
	End Sub

	Private Sub rbtnMonthly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnMonthly.CheckedChanged
		If rbtnMonthly.Checked Then
			Me.tlpMonthly.Visible = True
			Me.tlpWeekly.Visible = False
			Me.tlpEveryDay.Visible = False
		End If
	End Sub

	''' <summary>
	''' Unlike the other radio handlers this runs on both check and uncheck, but a following handler
	''' that gets checked makes its own table visible.
	''' </summary>
	Private Sub rbtnNoSelection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnNoSelection.CheckedChanged
		Me.tlpMonthly.Visible = False
		Me.tlpWeekly.Visible = False
		Me.tlpEveryDay.Visible = False
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		RaiseEvent ClickedOnCancel()
	End Sub

	Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
		' A new serial and date list are built on every click, so SerialEntry returns the result
		' of the latest OK or preview.
		_serialEntry = New EvroLor.Utils.CalendarEntrySerial
		_serialEntry.EntryLength = CInt(numDurationInDays.Value)
		_dates = New List(Of Date)
		If Me.rbtnNoSelection.Checked = True Then
			If Not _onlyPreview Then
				' Without repetition only a single entry is reported and nothing is calculated; in
				' preview mode this branch does nothing at all.
				RaiseEvent ClickedOnOK(Nothing, New CalendarEntryDayTime(CType(cboTimeOfDay.SelectedItem, DevComponents.Editors.ComboItem).Value.ToString(), ""), dtiStartDate.Value)
			End If
		Else
			_dates.Add(dtiStartDate.Value.Date)
			' The first date is the start date without its time part; every branch counts from
			' here.
			Dim startDate As Date = _dates(0)
			Dim calcDate As Date = startDate
			Dim i As Integer = 0
			_serialEntry.StartDate = startDate
			If Me.rbtnEveryDay.Checked Then
				If Me.rbtnEvery.Checked Then
					If Me.rbtnEndsAfter.Checked Then
						' The start date is already in the list, so N repetitions add N-1 more;
						' with a step of 3 and N = 4, the days are start, +3, +6 and +9.
						For i = 1 To CInt(numEndsAfter.Value) - 1
							_dates.Add(calcDate.AddDays(numEveryDay.Value))
							calcDate = calcDate.AddDays(numEveryDay.Value)
						Next
					Else
						' Testing the next step before adding keeps the end date inclusive: a step
						' landing exactly on it is still added.
						Do Until calcDate.AddDays(numEveryDay.Value) > dtiEndsOn.Value
							_dates.Add(calcDate.AddDays(numEveryDay.Value))
							calcDate = calcDate.AddDays(numEveryDay.Value)
						Loop
					End If
				ElseIf rbtnEveryWorkDay.Checked Then
					_serialEntry.EveryWorkDay = True
					Dim weekdayList As EvroLor.Utils.WorkDayList = Program.UM4.GetOrgUnitWorkDays()
					Dim index As Integer = 0
					' Cleared because the start date counts only if it is itself one of the work
					' days in weekdayList.
					_dates.Clear()
					If Me.rbtnEndsAfter.Checked Then
						_serialEntry.Repeats = CInt(numEndsAfter.Value)
						' index counts matched work days only, so the loop stops after exactly
						' numEndsAfter work days, however many other days it passes.
						Do Until index > (numEndsAfter.Value - 1)
							If weekdayList.WeekDays.Contains(calcDate.DayOfWeek) Then
								_dates.Add(calcDate)
								index += 1
							End If
							calcDate = calcDate.AddDays(1)
						Loop
					Else
						_serialEntry.EndDate = dtiEndsOn.Value
						Do Until calcDate > dtiEndsOn.Value
							If weekdayList.WeekDays.Contains(calcDate.DayOfWeek) Then
								_dates.Add(calcDate)
							End If
							calcDate = calcDate.AddDays(1)
						Loop
					End If
				End If
			End If

			If rbtnWeekly.Checked Then
				Dim weekdayList As New List(Of System.DayOfWeek)
				If chkMonday.Checked Then weekdayList.Add(DayOfWeek.Monday)
				If chkTuesday.Checked Then weekdayList.Add(DayOfWeek.Tuesday)
				If chkWednesday.Checked Then weekdayList.Add(DayOfWeek.Wednesday)
				If chkThursday.Checked Then weekdayList.Add(DayOfWeek.Thursday)
				If chkFriday.Checked Then weekdayList.Add(DayOfWeek.Friday)
				If chkSaturday.Checked Then weekdayList.Add(DayOfWeek.Saturday)
				If chkSunday.Checked Then weekdayList.Add(DayOfWeek.Sunday)
				If weekdayList.Count = 0 Then
					MessageBox.Show(My.Resources.MSG_AtLeastOneWeekday, Application.ProductName, MessageBoxButtons.OK)
					Exit Sub
				End If
				Dim index As Integer = 0
				_dates.Clear()
				' Moves to the first selected weekday on or after the start; this ends because an
				' empty selection was rejected above.
				Do Until (weekdayList.Contains(calcDate.DayOfWeek))
					calcDate = calcDate.AddDays(1)
				Loop
				If Me.rbtnEndsAfter.Checked Then
					Dim sundayEncountered As Boolean = False
					Dim prevWeekSunday As Date = calcDate
					Do
						' Each day is tested against the selection, then the day advances by one,
						' except on a Sunday, where the remaining weeks of the interval are
						' skipped.
						If weekdayList.Contains(calcDate.DayOfWeek) Then
							_dates.Add(calcDate)
							index += 1
						End If

						If calcDate.DayOfWeek = DayOfWeek.Sunday Then
							' The comparison keeps the jump from firing when the first matched day
							' is itself a Sunday.
							If prevWeekSunday <> calcDate Then
								' With every 2 weeks, a Sunday moves 7 days ahead to the next
								' Sunday, then 1 more to the following Monday, so one whole week
								' is left out; with every 1 week, this adds 0 days.
								calcDate = calcDate.AddDays(7 * (numEveryXWeek.Value - 1))
								calcDate = calcDate.AddDays(1)
								prevWeekSunday = calcDate
								sundayEncountered = True
							End If
						End If
						' After a jump calcDate already points at the Monday, so the usual one-day
						' step is skipped once and the flag is reset.
						If sundayEncountered = False Then
							calcDate = calcDate.AddDays(1)
						Else
							sundayEncountered = False
						End If
					Loop Until index >= numEndsAfter.Value
				Else
					Dim sundayEncountered As Boolean = False
					Dim prevWeekSunday As Date = calcDate
					Do
						If weekdayList.Contains(calcDate.DayOfWeek) Then
							_dates.Add(calcDate)
							index += 1
						End If
						If calcDate.DayOfWeek = DayOfWeek.Sunday Then
							If prevWeekSunday <> calcDate Then
								calcDate = calcDate.AddDays(7 * (numEveryXWeek.Value - 1))
								calcDate = calcDate.AddDays(1)
								prevWeekSunday = calcDate
								sundayEncountered = True
							End If
						End If
						If sundayEncountered = False Then
							calcDate = calcDate.AddDays(1)
						Else
							sundayEncountered = False
						End If
					Loop Until calcDate > dtiEndsOn.Value

				End If
			End If

			If rbtnMonthly.Checked Then
				_dates.Clear()
				If rbtnEndsAfter.Checked Then
					Dim index As Integer = 0
					If rbtnOnMonthlyByDayOfMonth.Checked Then
						' A start day before the chosen day moves forward within the same month, a
						' later one moves into the next month, and an equal one stays; a day past
						' the month's length is clamped to its last day, so 31 in a 30-day month
						' gives the 30th.
						If startDate.Day < numMonthDay.Value Then
							If numMonthDay.Value > Date.DaysInMonth(startDate.Year, startDate.Month) Then
								startDate = New Date(startDate.Year, startDate.Month, Date.DaysInMonth(startDate.Year, startDate.Month))
							Else
								startDate = New Date(startDate.Year, startDate.Month, CInt(numMonthDay.Value))
							End If
						ElseIf startDate.Day > numMonthDay.Value Then
							startDate = startDate.AddMonths(1)
							If numMonthDay.Value > Date.DaysInMonth(startDate.Year, startDate.Month) Then
								startDate = New Date(startDate.Year, startDate.Month, Date.DaysInMonth(startDate.Year, startDate.Month))
							Else
								startDate = New Date(startDate.Year, startDate.Month, CInt(numMonthDay.Value))
							End If
						End If
						calcDate = startDate
						Do Until index >= numEndsAfter.Value
							_dates.Add(calcDate)
							index += 1
							' AddMonths clamps to the month end, so the day is set again
							' afterwards; with day 31 every month, a February date clamped to its
							' last day becomes the 31st again in March.
							calcDate = calcDate.AddMonths(CInt(numMonthX.Value))
							If numMonthDay.Value > Date.DaysInMonth(calcDate.Year, calcDate.Month) Then
								calcDate = New Date(calcDate.Year, calcDate.Month, Date.DaysInMonth(calcDate.Year, calcDate.Month))
							Else
								calcDate = New Date(calcDate.Year, calcDate.Month, CInt(numMonthDay.Value))
							End If
						Loop
					Else
						' Sunday is the starting value because cboWeekDay lists Sunday last at
						' index 6, which no Case handles.
						Dim weekDay As DayOfWeek = System.DayOfWeek.Sunday
						Select Case cboWeekDay.SelectedIndex
							Case 0
								weekDay = DayOfWeek.Monday
							Case 1
								weekDay = DayOfWeek.Tuesday
							Case 2
								weekDay = DayOfWeek.Wednesday
							Case 3
								weekDay = DayOfWeek.Thursday
							Case 4
								weekDay = DayOfWeek.Friday
							Case 5
								weekDay = DayOfWeek.Saturday
						End Select
						' For every entry, the first to fourth occurrence is counted from the 1st
						' of the month. If the first one falls before the start date, the next
						' month is used.
						startDate = New Date(startDate.Year, startDate.Month, 1)
						While (startDate.DayOfWeek <> weekDay)
							startDate = startDate.AddDays(1)
						End While
						calcDate = startDate
						' cboMonthDay indices 0 to 3 stand for first to fourth, so the first
						' matching weekday plus 7 days times the index gives the occurrence; index
						' 4 means the last one in the month.
						If cboMonthDay.SelectedIndex < 4 Then
							calcDate = calcDate.AddDays(7 * cboMonthDay.SelectedIndex)
						Else
							'by default first week of month is the first week containing days following days of last month
							'last days naturally do lie at the end, so there is no need for this
							'so, for option "last" -> go to last day of month and step back until appropriate weekday is met
							calcDate = New Date(calcDate.Year, calcDate.Month, Date.DaysInMonth(calcDate.Year, calcDate.Month))
							Do Until calcDate.DayOfWeek = weekDay
								calcDate = calcDate.AddDays(-1)
							Loop
						End If
						' An occurrence in the start month that lies before the start date is
						' replaced by the matching occurrence of the next month.
						If calcDate < dtiStartDate.Value.Date Then calcDate = weekDayInMonth(calcDate.AddMonths(1), weekDay)

						Do Until index >= numEndsAfter.Value
							_dates.Add(calcDate)
							index += 1
							calcDate = calcDate.AddMonths(CInt(numMonthXByWeekDay.Value))
							' Each later occurrence is searched again from the 1st of its month,
							' because moving by whole months does not keep the weekday.
							calcDate = New Date(calcDate.Year, calcDate.Month, 1)
							Do Until calcDate.DayOfWeek = weekDay
								calcDate = calcDate.AddDays(1)
							Loop
							If cboMonthDay.SelectedIndex < 4 Then
								calcDate = calcDate.AddDays(7 * cboMonthDay.SelectedIndex)
							Else
								calcDate = New Date(calcDate.Year, calcDate.Month, Date.DaysInMonth(calcDate.Year, calcDate.Month))
								Do Until calcDate.DayOfWeek = weekDay
									calcDate = calcDate.AddDays(-1)
								Loop
							End If

						Loop
					End If
				Else
					' Uses the same alignment of the start date as the count-based branch above.
					If rbtnOnMonthlyByDayOfMonth.Checked Then
						If startDate.Day < numMonthDay.Value Then
							If numMonthDay.Value > Date.DaysInMonth(startDate.Year, startDate.Month) Then
								startDate = New Date(startDate.Year, startDate.Month, Date.DaysInMonth(startDate.Year, startDate.Month))
							Else
								startDate = New Date(startDate.Year, startDate.Month, CInt(numMonthDay.Value))
							End If
						ElseIf startDate.Day > numMonthDay.Value Then
							startDate = startDate.AddMonths(1)
							If numMonthDay.Value > Date.DaysInMonth(startDate.Year, startDate.Month) Then
								startDate = New Date(startDate.Year, startDate.Month, Date.DaysInMonth(startDate.Year, startDate.Month))
							Else
								startDate = New Date(startDate.Year, startDate.Month, CInt(numMonthDay.Value))
							End If
						End If
						calcDate = startDate
						' The loop stops once calcDate reaches the end date, so an occurrence
						' falling exactly on the end date is not added here, unlike in the daily
						' branches.
						Do Until calcDate >= dtiEndsOn.Value
							_dates.Add(calcDate)
							calcDate = calcDate.AddMonths(CInt(numMonthX.Value))
							If numMonthDay.Value > Date.DaysInMonth(calcDate.Year, calcDate.Month) Then
								calcDate = New Date(calcDate.Year, calcDate.Month, Date.DaysInMonth(calcDate.Year, calcDate.Month))
							Else
								calcDate = New Date(calcDate.Year, calcDate.Month, CInt(numMonthDay.Value))
							End If
						Loop
					Else
						Dim weekDay As DayOfWeek = System.DayOfWeek.Sunday
						Select Case cboWeekDay.SelectedIndex
							Case 0
								weekDay = DayOfWeek.Monday
							Case 1
								weekDay = DayOfWeek.Tuesday
							Case 2
								weekDay = DayOfWeek.Wednesday
							Case 3
								weekDay = DayOfWeek.Thursday
							Case 4
								weekDay = DayOfWeek.Friday
							Case 5
								weekDay = DayOfWeek.Saturday
						End Select
						startDate = New Date(startDate.Year, startDate.Month, 1)
						While (startDate.DayOfWeek <> weekDay)
							startDate = startDate.AddDays(1)
						End While
						calcDate = startDate
						If cboMonthDay.SelectedIndex < 4 Then
							calcDate = calcDate.AddDays(7 * cboMonthDay.SelectedIndex)
						Else
							'see above
							calcDate = New Date(calcDate.Year, calcDate.Month, Date.DaysInMonth(calcDate.Year, calcDate.Month))
							Do Until calcDate.DayOfWeek = weekDay
								calcDate = calcDate.AddDays(-1)
							Loop
						End If
						' Same start-month correction as in the count-based branch, through
						' weekDayInMonth.
						If calcDate < dtiStartDate.Value.Date Then calcDate = weekDayInMonth(calcDate.AddMonths(1), weekDay)
						Do Until calcDate >= dtiEndsOn.Value
							_dates.Add(calcDate)
							calcDate = calcDate.AddMonths(CInt(numMonthXByWeekDay.Value))
							calcDate = New Date(calcDate.Year, calcDate.Month, 1)
							Do Until calcDate.DayOfWeek = weekDay
								calcDate = calcDate.AddDays(1)
							Loop
							If cboMonthDay.SelectedIndex < 4 Then
								calcDate = calcDate.AddDays(7 * cboMonthDay.SelectedIndex)
							Else
								calcDate = New Date(calcDate.Year, calcDate.Month, Date.DaysInMonth(calcDate.Year, calcDate.Month))
								Do Until calcDate.DayOfWeek = weekDay
									calcDate = calcDate.AddDays(-1)
								Loop
							End If
						Loop
					End If
				End If

			End If
			' The option checkboxes and the date list are copied into the serial only when it is
			' actually reported, not for a preview.
			If Not _onlyPreview Then
				_serialEntry.IgnoresDeputyEntries = chkIgnoreDeputyEntries.Checked
				_serialEntry.IgnoresExclusions = chkIgnoreRules.Checked
				_serialEntry.NoNotificationMail = chkNoNotifMail.Checked
				_serialEntry.SkipsCollisions = chkSkipCollisions.Checked
				_serialEntry.Dates = _dates
				RaiseEvent ClickedOnOK(_serialEntry, New CalendarEntryDayTime(CStr(CType(cboTimeOfDay.SelectedItem, DevComponents.Editors.ComboItem).Value), ""), dtiStartDate.Value)
			Else
				' The preview is modal and is disposed right after it closes; Span passes the
				' entry length in days.
				Dim previewForm As New FormSerialPreview
				previewForm.Dates = Me._dates
				previewForm.Span = CInt(numDurationInDays.Value)
				previewForm.ShowDialog()
				previewForm.Dispose()
			End If

		End If

	End Sub

	Public Property SerialEntry() As EvroLor.Utils.CalendarEntrySerial
		Get
			Return _serialEntry
		End Get
		Set(ByVal value As EvroLor.Utils.CalendarEntrySerial)
			_serialEntry = value
		End Set
	End Property

	Public Property DayTime() As EvroLor.Utils.CalendarEntryDayTime
		Get
			' Built fresh from the combo each time, so it reflects the current selection and not
			' the one stored at OK.
			Return New CalendarEntryDayTime(CStr(CType(cboTimeOfDay.SelectedItem, DevComponents.Editors.ComboItem).Value), "")
		End Get
		Set(ByVal value As EvroLor.Utils.CalendarEntryDayTime)
			' When half days are not allowed, the given value is ignored and all-day is forced.
			If halfDaysAllowed Then
				For i As Integer = 0 To cboTimeOfDay.Items.Count - 1
					If CStr(CType(cboTimeOfDay.Items.Item(i), DevComponents.Editors.ComboItem).Value) = value.ID Then
						cboTimeOfDay.SelectedIndex = i
						Exit For
					End If
				Next
			Else
				cboTimeOfDay.SelectedItem = cbiAllDay
			End If
		End Set
	End Property

	Public Property StartDate() As Date
		Get
			Return dtiStartDate.Value
		End Get
		Set(ByVal value As Date)
			dtiStartDate.Value = value
		End Set
	End Property

	Private Sub PanelSerialEntries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Half days are switched off when the global parameter is not "1", or when the logged user
		' lacks the authorisation and has an ID other than zero.
		If Program.UM4.GetGlobalParameter("ALLOW_HALF_DAY_ENTRIES") <> "1" OrElse (Not CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ENTRY_HALF_DAYS_ALLOWED") AndAlso CType(Program.UM4.LoggedUser, EvroLor.UserManagement.User).ID <> 0D) Then
			halfDaysAllowed = False
		End If
		If (Not rbtnNoSelection.Checked AndAlso Not rbtnEveryDay.Checked AndAlso Not rbtnWeekly.Checked AndAlso Not rbtnMonthly.Checked) Then rbtnNoSelection.Checked = True
		If Not rbtnEndsAfter.Checked AndAlso Not rbtnEndsOn.Checked Then rbtnEndsAfter.Checked = True
		' Default option checkboxes are applied only when none of the three tested boxes is
		' checked yet.
		If Not chkSkipCollisions.Checked AndAlso Not chkNoNotifMail.Checked AndAlso Not chkIgnoreRules.Checked Then
			chkIgnoreDeputyEntries.Checked = True
			chkNoNotifMail.Checked = True
		End If

		' Filled only while empty, so a second Load adds no duplicates; the order first to last
		' matches the indices tested in btnOk_Click and weekDayInMonth.
		If cboMonthDay.Items.Count = 0 Then
			cboMonthDay.Items.Add(My.Resources.WORD_First)
			cboMonthDay.Items.Add(My.Resources.WORD_Second)
			cboMonthDay.Items.Add(My.Resources.WORD_Third)
			cboMonthDay.Items.Add(My.Resources.WORD_Fourth)
			cboMonthDay.Items.Add(My.Resources.WORD_Last)
			cboMonthDay.SelectedItem = cboMonthDay.Items(0)
		End If
		If cboWeekDay.Items.Count = 0 Then

			' Day names come from the current culture, Monday first; this order matches the Select
			' Case in btnOk_Click.
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Monday))
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Tuesday))
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Wednesday))
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Thursday))
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Friday))
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Saturday))
			cboWeekDay.Items.Add(DateTimeFormatInfo.CurrentInfo.GetDayName(DayOfWeek.Sunday))
			cboWeekDay.SelectedItem = cboWeekDay.Items(0)
		End If
		If Not rbtnOnMonthlyByDayOfMonth.Checked AndAlso Not rbtnOnMonthlyByWeekdayInMonth.Checked Then
			rbtnOnMonthlyByDayOfMonth.Checked = True
		End If

		cboTimeOfDay.Enabled = halfDaysAllowed
	End Sub

	Private Sub rbtnEndsOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnEndsOn.CheckedChanged
		' When the end picker still holds the default Date value, it is set to tomorrow at
		' midnight, so the end-date branches get a usable limit.
		If dtiEndsOn.Value = #12:00:00 AM# Then dtiEndsOn.Value = New Date(Now.Year, Now.Month, Now.Day).AddDays(1)
	End Sub

	Private Sub btnSerialPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSerialPreview.Click
		Me._onlyPreview = True
		' The OK handler does not use its arguments, so passing Nothing is enough; the flag is
		' reset afterwards, even when weekly validation ends the handler early.
		btnOk_Click(Nothing, Nothing)
		Me._onlyPreview = False
	End Sub

	Public Sub New()

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

	Private Sub cboTimeOfDay_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboTimeOfDay.SelectedValueChanged
		Me.reloadFromTo()
	End Sub

	''' <summary>
	''' Returns the occurrence of weekDay in the month of inMonth that cboMonthDay selects: the
	''' first one plus whole weeks for indices 0 to 3, otherwise found by stepping back from the
	''' month's last day.
	''' </summary>
	Private Function weekDayInMonth(ByVal inMonth As Date, ByVal weekDay As DayOfWeek) As Date
		Dim result As New Date(inMonth.Year, inMonth.Month, 1)
		Do Until result.DayOfWeek = weekDay
			result = result.AddDays(1)
		Loop
		If cboMonthDay.SelectedIndex < 4 Then Return result.AddDays(7 * cboMonthDay.SelectedIndex)
		result = New Date(inMonth.Year, inMonth.Month, Date.DaysInMonth(inMonth.Year, inMonth.Month))
		Do Until result.DayOfWeek = weekDay
			result = result.AddDays(-1)
		Loop
		Return result
	End Function

	Private Sub reloadFromTo()
		' Half days fix the duration to one day and hide the field; all-day shows it again without
		' changing its value.
		Select Case CStr(CType(cboTimeOfDay.SelectedItem, DevComponents.Editors.ComboItem).Value)
			Case CStr(cbiAM.Value), CStr(cbiPM.Value)
				lblDurationInDays.Visible = False
				numDurationInDays.Visible = False
				Me.numDurationInDays.Value = 1
			Case CStr(cbiAllDay.Value)
				lblDurationInDays.Visible = True
				numDurationInDays.Visible = True
		End Select
	End Sub

	''' <summary>
	''' Replaces only the clear and today button captions of both date pickers; other keys keep
	''' their default text because Handled stays False.
	''' </summary>
	Private Sub localizeDateTimePickers(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiStartDate.LocalizeString, dtiEndsOn.LocalizeString
		Select Case e.Key
			Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
				e.LocalizedValue = My.Resources.WORD_Clear
				e.Handled = True
			Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
				e.LocalizedValue = My.Resources.WORD_Today
				e.Handled = True
		End Select
	End Sub
End Class
