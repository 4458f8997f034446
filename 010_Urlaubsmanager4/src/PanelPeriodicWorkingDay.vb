' Lets the user define a weekly working-time pattern, either one uniform daily hour value for
' chosen weekdays or a separate hour value per weekday, and turns it into a WorkDayList whose
' WorkTime values are in minutes. LoadWorkDays pushes a list into the controls, ChangeWorkDays
' rebuilds the list from the controls, and the WorkDays property calls them on set and get. Day
' switches mirror each active weekday as all-day appointments in a one-year calendar, refresh the
' weekly sum label, icons and enabled inputs, and raise WorkingDaysChanged. Each day's text box
' and slider mirror each other, with _changingWorkValue keeping the pair from re-entering.
Imports System.ComponentModel
Imports EvroLor.Utils
Imports DevComponents.Schedule.Model

Public Class PanelPeriodicWorkingDay

    ''' <summary>
    ''' Re-entrancy guard shared by the slider and text box handlers: whichever side starts an
    ''' update sets it, so the echo event from the other control returns at once instead of writing
    ''' back.
    ''' </summary>
    Private _changingWorkValue As Boolean = False
    ''' <summary>
    ''' Entries hold WorkTime in minutes; in uniform mode it has one allWeek entry plus an entry per
    ''' active day, and in manual mode only entries for days with more than zero hours.
    ''' </summary>
    Private _workDays As EvroLor.Utils.WorkDayList

    ''' <summary>
    ''' Raised only by the seven day-switch handlers, not by changes to hour values.
    ''' </summary>
    Public Event WorkingDaysChanged()

    ''' <summary>
    ''' Resets every input to zero and off, then replays the entries of _workDays onto the controls;
    ''' minutes are divided by 60 so the controls show hours.
    ''' </summary>
    Private Sub LoadWorkDays()
        'Zurücksetzen der Eingabeelemente
        Me.numWorkTime.Value = 0
        Me.txtManSunday.Text = "0"
        Me.sbtnSunday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManMonday.Text = "0"
        Me.sbtnMonday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManTuesday.Text = "0"
        Me.sbtnTuesday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManWednesday.Text = "0"
        Me.sbtnWednesday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManThursday.Text = "0"
        Me.sbtnThursday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManFriday.Text = "0"
        Me.sbtnFriday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManFriday.Text = "0"
        Me.sbtnFriday.Value = False
        Me.chkManualWorkload.Checked = False
        Me.txtManSaturday.Text = "0"
        Me.sbtnSaturday.Value = False
        Me.chkManualWorkload.Checked = False

        ' Records whether any allWeek entry was seen, because the per-day cases switch manual mode
        ' on and that must be undone for a uniform list.
        Dim uniformPattern As Boolean = False
        For Each wd As WorkDay In _workDays
            Dim WorkTime As Decimal

            'Keine Arbeitszeit => zum nächsten Tag weitergehen
            If wd.WorkTime = 0 Then Continue For


            ' Minutes to hours as Decimal, e.g. 450 / 60 = 7.5.
            WorkTime = wd.WorkTime / 60D

            ' Order matters: an allWeek entry sets numWorkTime, which rewrites all day text boxes,
            ' so ChangeWorkDays puts it first, before the per-day entries that carry the
            ' individual values.
            Select Case wd.WeekDay
                Case WorkWeekDay.allWeek

                    ' Clamped to the numeric control's range so assigning Value cannot go outside
                    ' it.
                    If WorkTime > Me.numWorkTime.Maximum Then
                        WorkTime = Me.numWorkTime.Maximum
                    ElseIf WorkTime < Me.numWorkTime.Minimum Then
                        WorkTime = Me.numWorkTime.Minimum
                    End If

                    Me.numWorkTime.Value = WorkTime
                    ' A later day entry switches manual mode back on; it is switched off again
                    ' after the loop because an allWeek entry means uniform mode.
                    Me.chkManualWorkload.Checked = False
                    uniformPattern = True
                ' Each day case shows the hours with at most two decimals (7.5 shows as "7.5", 8
                ' as "8"), turns the day's switch on, which runs its ValueChanged handler, and
                ' marks the data as manual.
                Case WorkWeekDay.Sunday
                    Me.txtManSunday.Text = WorkTime.ToString("0.##")
                    Me.sbtnSunday.Value = True
                    Me.chkManualWorkload.Checked = True
                Case WorkWeekDay.Monday
                    Me.txtManMonday.Text = WorkTime.ToString("0.##")
                    Me.sbtnMonday.Value = True
                    Me.chkManualWorkload.Checked = True
                Case WorkWeekDay.Tuesday
                    Me.txtManTuesday.Text = WorkTime.ToString("0.##")
                    Me.sbtnTuesday.Value = True
                    Me.chkManualWorkload.Checked = True
                Case WorkWeekDay.Wednesday
                    Me.txtManWednesday.Text = WorkTime.ToString("0.##")
                    Me.sbtnWednesday.Value = True
                    Me.chkManualWorkload.Checked = True
                Case WorkWeekDay.Thursday
                    Me.txtManThursday.Text = WorkTime.ToString("0.##")
                    Me.sbtnThursday.Value = True
                    Me.chkManualWorkload.Checked = True
                Case WorkWeekDay.Friday
                    Me.txtManFriday.Text = WorkTime.ToString("0.##")
                    Me.sbtnFriday.Value = True
                    Me.chkManualWorkload.Checked = True
                Case WorkWeekDay.Saturday
                    Me.txtManSaturday.Text = WorkTime.ToString("0.##")
                    Me.sbtnSaturday.Value = True
                    Me.chkManualWorkload.Checked = True
            End Select


        Next
        ' An allWeek entry means the day entries only mark which days are active, so uniform mode
        ' wins over the manual flags set in the loop.
        If uniformPattern Then Me.chkManualWorkload.Checked = False

        'Automatisch gesetzte Wochenstunden anpassen:
        If Me.chkManualWorkload.Checked Then
            Dim manulWork As New List(Of Decimal)

            If Me.sbtnMonday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Monday).WorkTime / 60D)
            End If

            If Me.sbtnTuesday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Tuesday).WorkTime / 60D)
            End If

            If Me.sbtnWednesday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Wednesday).WorkTime / 60D)
            End If

            If Me.sbtnThursday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Thursday).WorkTime / 60D)
            End If

            If Me.sbtnFriday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Friday).WorkTime / 60D)
            End If

            If Me.sbtnSaturday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Saturday).WorkTime / 60D)
            End If

            If Me.sbtnSunday.Value Then
                manulWork.Add(_workDays.Find(Function(wd) wd.WeekDay = WorkWeekDay.Sunday).WorkTime / 60D)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds _workDays from the controls by clearing and refilling the list object already held;
    ''' it reads only the controls, so they must reflect the wanted pattern first.
    ''' </summary>
    Private Sub ChangeWorkDays()
        _workDays.Clear()

        ' Decimal Nothing is 0; in uniform mode this variable keeps the same minute value for
        ' every active day below.
        Dim WorkTime As Decimal = Nothing

        'Alle Arbeitstage gleich:
        If Not chkManualWorkload.Checked Then
            ' Hours to minutes, e.g. 8 h becomes 480; the allWeek entry is added first so
            ' LoadWorkDays reads it before the day entries.
            WorkTime = Me.numWorkTime.Value * 60
            _workDays.Add(New WorkDay(WorkWeekDay.allWeek, WorkTime))
        End If

        'Sonntags:
        If sbtnSunday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                ' TryParse uses the current culture, like the "0.##" formatting that fills these
                ' boxes, and leaves 0 on unparseable text, so such a day gets no entry.
                Decimal.TryParse(txtManSunday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Sunday, WorkTime))
            End If
        End If

        'Montags:
        If sbtnMonday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                ' Reset before parsing so a previous day's value never carries over.
                WorkTime = Nothing
                Decimal.TryParse(txtManMonday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Monday, WorkTime))
            End If
        End If

        'Dienstags:
        If sbtnTuesday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                WorkTime = Nothing
                Decimal.TryParse(txtManTuesday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Tuesday, WorkTime))
            End If
        End If

        'Mittwochs:
        If sbtnWednesday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                WorkTime = Nothing
                Decimal.TryParse(txtManWednesday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Wednesday, WorkTime))
            End If
        End If

        'Donnerstags:
        If sbtnThursday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                WorkTime = Nothing
                Decimal.TryParse(txtManThursday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Thursday, WorkTime))
            End If
        End If

        'Freitags:
        If sbtnFriday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                WorkTime = Nothing
                Decimal.TryParse(txtManFriday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Friday, WorkTime))
            End If
        End If

        'Samstags:
        If sbtnSaturday.Value Then
            'Manuelle Arbeitszeit:
            If chkManualWorkload.Checked Then
                WorkTime = Nothing
                Decimal.TryParse(txtManSaturday.Text, WorkTime)
                WorkTime *= 60
            End If

            'Nur hinzufügen, wenn auch Arbeitszeit:
            If WorkTime > 0 Then
                _workDays.Add(New WorkDay(WorkWeekDay.Saturday, WorkTime))
            End If
        End If
    End Sub


#Region "Events"
    ''' <summary>
    ''' Every day switch runs the same chain: mirror the weekday in the calendar, recompute the
    ''' weekly sum, refresh icon and enabled inputs, then notify listeners.
    ''' </summary>
    Private Sub sbtnMonday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnMonday.ValueChanged
        UpdateCalendar(DayOfWeek.Monday, Me.sbtnMonday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub

    Private Sub sbtnTuesday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnTuesday.ValueChanged
        UpdateCalendar(DayOfWeek.Tuesday, Me.sbtnTuesday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub

    Private Sub sbtnWednesday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnWednesday.ValueChanged
        UpdateCalendar(DayOfWeek.Wednesday, Me.sbtnWednesday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub

    Private Sub sbtnThursday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnThursday.ValueChanged
        UpdateCalendar(DayOfWeek.Thursday, Me.sbtnThursday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub

    Private Sub sbtnFriday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnFriday.ValueChanged
        UpdateCalendar(DayOfWeek.Friday, Me.sbtnFriday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub

    Private Sub sbtnSaturday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnSaturday.ValueChanged
        UpdateCalendar(DayOfWeek.Saturday, Me.sbtnSaturday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub

    Private Sub sbtnSunday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtnSunday.ValueChanged
        UpdateCalendar(DayOfWeek.Sunday, Me.sbtnSunday.Value)
        UpdateWorkTimeLabel()
        UpdateImages()
        RaiseEvent WorkingDaysChanged()
    End Sub
#End Region

#Region "UpdateUI"
    ''' <summary>
    ''' Keeps the calendar in step with one weekday switch: switching off removes every appointment
    ''' that starts on that weekday, switching on adds one all-day appointment per matching date in
    ''' the year view.
    ''' </summary>
    Private Sub UpdateCalendar(ByVal day As DayOfWeek, ByVal active As Boolean)
        'Termine anpassen:
        If Not active Then
            'Tagestermine aus Kalender löschen:
            Dim deletionList As New List(Of Appointment)

            ' Matches are collected first and removed in a second loop so the appointments
            ' collection is not changed while it is being enumerated.
            For Each appointment As Appointment In Me.cvWorkload.CalendarModel.Appointments
                If appointment.StartTime.DayOfWeek = day Then
                    deletionList.Add(appointment)
                End If
            Next

            For Each a As Appointment In deletionList
                Me.cvWorkload.CalendarModel.Appointments.Remove(a)
            Next

        Else
            ' Walks the year view range one day at a time; with the range set to the current
            ' calendar year, switching Monday on adds 52 or 53 appointments.
            Dim cursorDate As Date = Me.cvWorkload.YearViewStartDate
            Do While cursorDate <= Me.cvWorkload.YearViewEndDate
                If cursorDate.DayOfWeek = day Then
                    'Termin erzeugen:
                    Dim AppointTmp As New Appointment(cursorDate, cursorDate.AddDays(1).AddSeconds(-1), String.Empty)
                    AppointTmp.CategoryColor = Appointment.CategoryYellow

                    Me.cvWorkload.CalendarModel.Appointments.Add(AppointTmp)
                End If
                cursorDate = cursorDate.AddDays(1)
            Loop
        End If

    End Sub


    ''' <summary>
    ''' Uniform-mode sum: daily hours times the number of active switches, e.g. 8 h on 5 days shows
    ''' "40".
    ''' </summary>
    Private Sub UpdateWeekWorkTime()

        Dim ActiveDays As Integer = 0

        If sbtnMonday.Value Then ActiveDays += 1
        If sbtnTuesday.Value Then ActiveDays += 1
        If sbtnWednesday.Value Then ActiveDays += 1
        If sbtnThursday.Value Then ActiveDays += 1
        If sbtnFriday.Value Then ActiveDays += 1
        If sbtnSaturday.Value Then ActiveDays += 1
        If sbtnSunday.Value Then ActiveDays += 1

        Dim nWorkTime As Decimal = numWorkTime.Value * ActiveDays

        Me.lblWeeklyHoursSum.Text = nWorkTime.ToString("0.##")

    End Sub

    ''' <summary>
    ''' Manual-mode sum of the hour text boxes of active days only, e.g. 8 + 8 + 6.5 shows "22.5";
    ''' unparseable text counts as 0.
    ''' </summary>
    Private Sub UpdateManWeekWorktime()

        Dim nTime As Decimal = 0

        If sbtnMonday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManMonday.Text, ztmp)
            nTime += ztmp
        End If

        If sbtnTuesday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManTuesday.Text, ztmp)
            nTime += ztmp
        End If

        If sbtnWednesday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManWednesday.Text, ztmp)
            nTime += ztmp
        End If

        If sbtnThursday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManThursday.Text, ztmp)
            nTime += ztmp
        End If

        If sbtnFriday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManFriday.Text, ztmp)
            nTime += ztmp
        End If

        If sbtnSaturday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManSaturday.Text, ztmp)
            nTime += ztmp
        End If

        If sbtnSunday.Value Then
            Dim ztmp As Decimal = Nothing
            Decimal.TryParse(txtManSunday.Text, ztmp)
            nTime += ztmp
        End If

        Me.lblWeeklyHoursSum.Text = nTime.ToString("0.##")
    End Sub


    ''' <summary>
    ''' Chooses the sum that matches the current mode, so any change to hours, switches or mode can
    ''' call this one method.
    ''' </summary>
    Private Sub UpdateWorkTimeLabel()
        If Me.chkManualWorkload.Checked Then
            UpdateManWeekWorktime()
        Else
            UpdateWeekWorkTime()
        End If
    End Sub

    ''' <summary>
    ''' Shows the work or relax icon per day and enables that day's text box and slider only while
    ''' its switch is on, so hours cannot be typed for an inactive day.
    ''' </summary>
    Private Sub UpdateImages()

        'Montags:
        If sbtnMonday.Value Then
            Me.lblMonday.Image = My.Resources.DynamicIcons.work
            Me.txtManMonday.Enabled = True
            Me.sldMonday.Enabled = True
        Else
            Me.lblMonday.Image = My.Resources.DynamicIcons.relax
            Me.txtManMonday.Enabled = False
            Me.sldMonday.Enabled = False
        End If

        'Dienstags:
        If sbtnTuesday.Value Then
            Me.lblTuesday.Image = My.Resources.DynamicIcons.work
            Me.txtManTuesday.Enabled = True
            Me.sldTuesday.Enabled = True
        Else
            Me.lblTuesday.Image = My.Resources.DynamicIcons.relax
            Me.txtManTuesday.Enabled = False
            Me.sldTuesday.Enabled = False
        End If

        'Mittwochs
        If sbtnWednesday.Value Then
            Me.lblWednesday.Image = My.Resources.DynamicIcons.work
            Me.txtManWednesday.Enabled = True
            Me.sldWednesday.Enabled = True
        Else
            Me.lblWednesday.Image = My.Resources.DynamicIcons.relax
            Me.txtManWednesday.Enabled = False
            Me.sldWednesday.Enabled = False
        End If

        'Donnerstags
        If sbtnThursday.Value Then
            Me.lblThursday.Image = My.Resources.DynamicIcons.work
            Me.txtManThursday.Enabled = True
            Me.sldThursday.Enabled = True
        Else
            Me.lblThursday.Image = My.Resources.DynamicIcons.relax
            Me.txtManThursday.Enabled = False
            Me.sldThursday.Enabled = False
        End If

        'Freitags
        If sbtnFriday.Value Then
            Me.lblFriday.Image = My.Resources.DynamicIcons.work
            Me.txtManFriday.Enabled = True
            Me.sldFriday.Enabled = True
        Else
            Me.lblFriday.Image = My.Resources.DynamicIcons.relax
            Me.txtManFriday.Enabled = False
            Me.sldFriday.Enabled = False
        End If

        'Samstags:
        If sbtnSaturday.Value Then
            Me.lblSaturday.Image = My.Resources.DynamicIcons.work
            Me.txtManSaturday.Enabled = True
            Me.sldSaturday.Enabled = True
        Else
            Me.lblSaturday.Image = My.Resources.DynamicIcons.relax
            Me.txtManSaturday.Enabled = False
            Me.sldSaturday.Enabled = False
        End If

        'Sonntags:
        If sbtnSunday.Value Then
            Me.lblSunday.Image = My.Resources.DynamicIcons.work
            Me.txtManSunday.Enabled = True
            Me.sldSunday.Enabled = True
        Else
            Me.lblSunday.Image = My.Resources.DynamicIcons.relax
            Me.txtManSunday.Enabled = False
            Me.sldSunday.Enabled = False
        End If

    End Sub
#End Region

#Region "Zeitaenderungen vornehmen"
    ''' <summary>
    ''' Copies the uniform hours into every day text box; each write runs that box's TextChanged
    ''' handler, which also moves its slider, so switching to manual mode starts from the uniform
    ''' value.
    ''' </summary>
    Private Sub numWorkTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numWorkTime.ValueChanged
        'Manuelle Arbeitszeiten updaten:
        txtManMonday.Text = Me.numWorkTime.Value.ToString("0.##")
        txtManTuesday.Text = Me.numWorkTime.Value.ToString("0.##")
        txtManWednesday.Text = Me.numWorkTime.Value.ToString("0.##")
        txtManThursday.Text = Me.numWorkTime.Value.ToString("0.##")
        txtManFriday.Text = Me.numWorkTime.Value.ToString("0.##")
        txtManSaturday.Text = Me.numWorkTime.Value.ToString("0.##")
        txtManSunday.Text = Me.numWorkTime.Value.ToString("0.##")

        UpdateWorkTimeLabel()
    End Sub
    ''' <summary>
    ''' Slider positions are quarter hours: position 30 times 0.25 gives 7.5 h.
    ''' </summary>
    Private Sub sldMonday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldMonday.ValueChanged
        ' Returns when the change came from the text box handler setting the slider, so the text
        ' the user is typing is not overwritten.
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        ' The flag stays set while the text is written, so the text box handler returns early and
        ' this handler updates the label itself.
        Me.txtManMonday.Text = (Me.sldMonday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub

    Private Sub sldTuesday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldTuesday.ValueChanged
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        Me.txtManTuesday.Text = (Me.sldTuesday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub
    Private Sub sldWednesday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldWednesday.ValueChanged
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        Me.txtManWednesday.Text = (Me.sldWednesday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub
    Private Sub sldThursday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldThursday.ValueChanged
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        Me.txtManThursday.Text = (Me.sldThursday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub
    Private Sub sldFriday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldFriday.ValueChanged
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        Me.txtManFriday.Text = (Me.sldFriday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub
    Private Sub sldSaturday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldSaturday.ValueChanged
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        Me.txtManSaturday.Text = (Me.sldSaturday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub
    Private Sub sldSunday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sldSunday.ValueChanged
        If _changingWorkValue Then Exit Sub
        _changingWorkValue = True
        Me.txtManSunday.Text = (Me.sldSunday.Value * 0.25D).ToString("0.##")
        UpdateWorkTimeLabel()
        _changingWorkValue = False
    End Sub


    ''' <summary>
    ''' Shows the per-day text boxes and sliders and locks the uniform numeric in manual mode, the
    ''' reverse otherwise, then recomputes the sum for the new mode.
    ''' </summary>
    Private Sub chkManualWorkload_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkManualWorkload.CheckedChanged
        If Me.chkManualWorkload.Checked Then
            'TextFelder
            Me.txtManMonday.Visible = True
            Me.txtManTuesday.Visible = True
            Me.txtManWednesday.Visible = True
            Me.txtManThursday.Visible = True
            Me.txtManFriday.Visible = True
            Me.txtManSaturday.Visible = True
            Me.txtManSunday.Visible = True

            'Slider
            Me.sldMonday.Visible = True
            Me.sldTuesday.Visible = True
            Me.sldWednesday.Visible = True
            Me.sldThursday.Visible = True
            Me.sldFriday.Visible = True
            Me.sldSaturday.Visible = True
            Me.sldSunday.Visible = True

            Me.numWorkTime.Enabled = False
        Else
            'TextFelder
            Me.txtManMonday.Visible = False
            Me.txtManTuesday.Visible = False
            Me.txtManWednesday.Visible = False
            Me.txtManThursday.Visible = False
            Me.txtManFriday.Visible = False
            Me.txtManSaturday.Visible = False
            Me.txtManSunday.Visible = False

            'Slider
            Me.sldMonday.Visible = False
            Me.sldTuesday.Visible = False
            Me.sldWednesday.Visible = False
            Me.sldThursday.Visible = False
            Me.sldFriday.Visible = False
            Me.sldSaturday.Visible = False
            Me.sldSunday.Visible = False

            Me.numWorkTime.Enabled = True
        End If

        UpdateWorkTimeLabel()
    End Sub

    ''' <summary>
    ''' Typed hours drive the slider: the label is updated from the text, then the slider is moved
    ''' to the matching quarter-hour position.
    ''' </summary>
    Private Sub txtManMonday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManMonday.TextChanged

        ' Returns when the text was written by the slider handler, which has already updated the
        ' label.
        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        ' The label reads the text boxes directly, so it can be updated before the slider is
        ' moved.
        UpdateWorkTimeLabel()


        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManMonday.Text, nWork)
        ' Hours to quarter-hour slider steps, e.g. 7.5 becomes 30; the slider's own ValueChanged
        ' returns early because the flag is still set.
        sldMonday.Value = nWork * 4
        _changingWorkValue = False

    End Sub

    Private Sub txtManTuesday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManTuesday.TextChanged

        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        UpdateWorkTimeLabel()


        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManTuesday.Text, nWork)
        sldTuesday.Value = nWork * 4
        _changingWorkValue = False
    End Sub

    Private Sub txtManWednesday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManWednesday.TextChanged
        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        UpdateWorkTimeLabel()
        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManWednesday.Text, nWork)

        sldWednesday.Value = nWork * 4
        _changingWorkValue = False

    End Sub
    Private Sub txtManThursday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManThursday.TextChanged

        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        UpdateWorkTimeLabel()
        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManThursday.Text, nWork)
        sldThursday.Value = nWork * 4
        _changingWorkValue = False
    End Sub
    Private Sub txtManFriday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManFriday.TextChanged

        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        UpdateWorkTimeLabel()

        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManFriday.Text, nWork)

        sldFriday.Value = nWork * 4
        _changingWorkValue = False
    End Sub
    Private Sub txtManSaturday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManSaturday.TextChanged

        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        UpdateWorkTimeLabel()

        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManSaturday.Text, nWork)
        sldSaturday.Value = nWork * 4
        _changingWorkValue = False
    End Sub
    Private Sub txtManSunday_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManSunday.TextChanged

        If _changingWorkValue Then Exit Sub

        'Arbeitszeit festlegen:
        _changingWorkValue = True

        UpdateWorkTimeLabel()

        Dim nWork As Decimal = Nothing

        Decimal.TryParse(txtManSunday.Text, nWork)

        sldSunday.Value = nWork * 4
        _changingWorkValue = False
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next weekday's text box, Monday through Sunday.
    ''' </summary>
    Private Sub txtManMonday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManMonday.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtManTuesday.Focus()
    End Sub

    Private Sub txtManTuesday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManTuesday.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtManWednesday.Focus()
    End Sub

    Private Sub txtManWednesday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManWednesday.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtManThursday.Focus()
    End Sub

    Private Sub txtManThursday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManThursday.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtManFriday.Focus()
    End Sub

    Private Sub txtManFriday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManFriday.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtManSaturday.Focus()
    End Sub

    Private Sub txtManSaturday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManSaturday.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtManSunday.Focus()
    End Sub

    Private Sub txtManSunday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtManSunday.KeyDown
        ' Sunday wraps back to Monday, closing the Enter cycle.
        If e.KeyCode = Keys.Enter Then Me.txtManMonday.Focus()
    End Sub
#End Region


    ''' <summary>
    ''' Reading rebuilds the list from the controls each time; writing replaces the held list and
    ''' reloads the controls from it.
    ''' </summary>
    Public Property WorkDays() As WorkDayList
        Get
            ' Skipped in the designer, where the controls do not reflect real data and the rebuild
            ' would clear the list.
            If Not Me.DesignMode Then ChangeWorkDays()
            If _workDays Is Nothing Then _workDays = New WorkDayList
            Return _workDays
        End Get
        Set(ByVal value As WorkDayList)
            ' A null assignment is replaced with an empty list, which LoadWorkDays shows as all
            ' days off and zero hours.
            If value Is Nothing Then
                _workDays = New WorkDayList
            Else
                _workDays = value
            End If
            LoadWorkDays()
        End Set
    End Property

    ''' <summary>
    ''' The calendar's year view is the current calendar year, January 1 to December 31, which
    ''' bounds the appointments UpdateCalendar creates.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.cvWorkload.YearViewStartDate = New Date(Date.Now.Year, 1, 1)
        ' The year range must be set before LoadWorkDays, because switching days on creates
        ' appointments only within this range.
        Me.cvWorkload.YearViewEndDate = New Date(Date.Now.Year, 12, 31)

        'Gewünschte Arbeitszeit anzeigen:
        _workDays = New WorkDayList
        ' Loading an empty list resets every input to zero and off.
        LoadWorkDays()
        ' Called explicitly so icons and enabled states match the switches, even where loading
        ' changed no switch.
        UpdateImages()
    End Sub

    ''' <summary>
    ''' Same setup as the parameterless constructor, but shows the given pattern; null is treated as
    ''' an empty list.
    ''' </summary>
    Public Sub New(ByVal workDays As WorkDayList)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.cvWorkload.YearViewStartDate = New Date(Date.Now.Year, 1, 1)
        Me.cvWorkload.YearViewEndDate = New Date(Date.Now.Year, 12, 31)


        'Gewünschte Arbeitszeit anzeigen:
        If workDays Is Nothing Then
            _workDays = New WorkDayList
        Else
            _workDays = workDays
        End If

        ' LoadWorkDays runs after the year range is set, so the appointments for the loaded days
        ' fall into the current year.
        LoadWorkDays()
        UpdateImages()
    End Sub

    ''' <summary>
    ''' Turns on double buffering with all painting done in WM_PAINT and user painting, which
    ''' reduces flicker when the many controls and calendar redraw.
    ''' </summary>
    Private Sub PanelPeriodicWorkingDay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        Me.UpdateStyles()
    End Sub

End Class
