' Shows a dialog in which one or more absence entries are set up through the embedded panel
' pnlSetCalendarEntry, and writes them through Program.UM4. The constructor fills in a missing
' entry and user list, reloads alias users and deputies, and hands everything to the panel. The
' panel can swap itself for a serial-entry panel and back; a confirmed series is kept in _serial,
' and that field decides which save branch runs. On save, checks run first, then each request is
' written as a create or change call plus an optional status call, and the collected entries are
' raised through SaveClicked. Closing without a finished save raises CancelClicked.
Imports DevComponents.DotNetBar
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports DevComponents.DotNetBar.Schedule

Imports Evrolor.Zeiterfassung
Imports Evrolor.Zeiterfassung.Data

Public Class FormSetCalendarEntry

    ''' <summary>
    ''' Stays Nothing until the serial panel reports OK; once set, every later save takes the series
    ''' branch.
    ''' </summary>
    Private _serial As CalendarEntrySerial
    Private _calEntry As CalendarEntry
    Private _users As List(Of AbsenceUser)

    ''' <summary>
    ''' Created on the first request for the series view and reused afterwards, so its handlers are
    ''' attached once and its DayTime and StartDate come from that first opening only.
    ''' </summary>
    Private _eSerials As PanelSerialEntries

    Public Event SaveClicked(ByVal cl As CalendarEntryList)
    ''' <summary>
    ''' Set just before SaveClicked is raised, so the Closing handler that runs when the form closes
    ''' does not also raise CancelClicked.
    ''' </summary>
    Private _saveClicked As Boolean = False

    Public Event CancelClicked()

    Public Sub New(Optional ByVal calEntry As CalendarEntry = Nothing, Optional ByVal users As List(Of AbsenceUser) = Nothing, Optional ByVal disableAbsenceSelection As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Program.UM4.ClearActionMessageList()
        ' Add any initialization after the InitializeComponent() call.
        _calEntry = calEntry
        _users = users

        If _calEntry Is Nothing Then
            ' A blank entry that starts and ends at the current time takes the place of a missing
            ' one, so the panel always receives an entry.
            _calEntry = New CalendarEntry(DateTime.Now, DateTime.Now, 0, Nothing, Nothing, "", True, Nothing, Nothing, 0, Nothing, "")
        End If

        ' Only an entry with a positive ID gets a title built from its type, user name and date
        ' range.
        If _calEntry.ID > 0 Then
            Me.Text = calEntry.Type.AbsName + ": " + _calEntry.User.FirstName + " " + _calEntry.User.SurName + " / " + _calEntry.EntryStart.ToShortDateString + " - " + _calEntry.EntryEnd.ToShortDateString
        End If

        If _users Is Nothing Then
            _users = New List(Of AbsenceUser)
        End If

        ' With no users passed in and a logged user whose ID is not 0, the list falls back to that
        ' user, freshly loaded.
        If _users.Any = False AndAlso Program.UM4.LoggedUser.ID <> 0 Then
            _users.Add(Program.UM4.GetUser(Program.UM4.LoggedUser.ID, True, True, True, False))
        End If

        ' Stellvertreteraccounts im Mitarbeiter auf Stellvertreter im Organisationsmodell prüfen
        For i As Integer = 0 To _users.Count - 1
            Dim user As AbsenceUser = _users(i)
            ' Alias accounts are replaced in the list by the record loaded under their ID, and the
            ' deputy check below then runs on the loaded record.
            If user.UserType = UnitUserType.UAlias Then
                user = Program.UM4.GetUser(user.ID, True, True, True, False)
                _users(i) = user
            End If

            ' A deputy is reloaded only when it is set and has a positive ID. The load flags
            ' differ from those used for the user itself.
            If Not user.DefaultDeputy Is Nothing AndAlso user.DefaultDeputy.ID > 0 Then
                user.DefaultDeputy = Program.UM4.GetUser(user.DefaultDeputy.ID, False, False, True, False)
            End If
        Next

        ' übergeben der Eigenschaften
        Me.pnlSetCalendarEntry.CalEntry = _calEntry
        Me.pnlSetCalendarEntry.Users = _users
        Me.pnlSetCalendarEntry.DisableAbsenceSelection = disableAbsenceSelection
    End Sub

    ''' <summary>
    ''' Zeige Serienübersicht
    ''' </summary>
    ''' <param name="calDayTime">Formular Tageszeit</param>
    ''' <param name="startDate">Startdatum für Serie</param>
    Private Sub pnlSetCalendarEntry_ShowSerials(calDayTime As CalendarEntryDayTime, startDate As Date) Handles pnlSetCalendarEntry.ShowSerials
        ' Clearing the controls only detaches the entry panel. It stays in its field and is added
        ' back by OnSerialCancel or OnSerialOK, so what was typed into it is kept.
        Me.Controls.Clear()


        ' On a reused serial panel, the day time and start date from later calls are not applied.
        If _eSerials Is Nothing Then
            _eSerials = New PanelSerialEntries
            AddHandler _eSerials.ClickedOnCancel, AddressOf OnSerialCancel
            AddHandler _eSerials.ClickedOnOK, AddressOf OnSerialOK

            _eSerials.DayTime = calDayTime
            _eSerials.StartDate = startDate
        End If

        Me.Controls.Add(_eSerials)
        ' Mono lays out a panel added to a shown form only when asked.
        _eSerials.PerformLayout()

    End Sub

    ''' <summary>
    ''' Cancel restores the entry panel without touching _serial, so a series confirmed earlier
    ''' remains in effect.
    ''' </summary>
    Private Sub OnSerialCancel()
        Me.Controls.Clear()
        Me.Controls.Add(Me.pnlSetCalendarEntry)
    End Sub

    ''' <summary>
    ''' Keeps the confirmed series for the save branch and passes it, with its day time and start
    ''' date, to the restored entry panel.
    ''' </summary>
    Private Sub OnSerialOK(serials As CalendarEntrySerial, calDayTime As CalendarEntryDayTime, startDate As Date)
        _serial = serials
        Me.Controls.Clear()
        Me.Controls.Add(Me.pnlSetCalendarEntry)
        Me.pnlSetCalendarEntry.Serial = _serial
        Me.pnlSetCalendarEntry.SetSerialDayTime(calDayTime)
        Me.pnlSetCalendarEntry.SetDate(startDate)
    End Sub

    ''' <summary>
    ''' Closing the form here also triggers the Closing handler below.
    ''' </summary>
    Private Sub pnlSetCalendarEntry_CloseSetEntries() Handles pnlSetCalendarEntry.CloseSetEntries
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close. A save that returned early after a failed check leaves _saveClicked
    ''' False, so closing afterwards still raises CancelClicked.
    ''' </summary>
    Private Sub pnlSetCalendarEntry_Close() Handles Me.Closing
        If Not _saveClicked Then
            RaiseEvent CancelClicked()
        End If
    End Sub

    Private Sub pnlSetCalendarEntry_SaveClicked(calEntries As List(Of CalendarEntryCreationRequest), status As String, exceeds As Boolean, userFieldValues As Dictionary(Of CustomField, String)) Handles pnlSetCalendarEntry.SaveClicked
        Dim cl As New CalendarEntryList
        ' Maximum is the number of requests, and Value moves up by one per written request; the
        ' text shows Value + 1, so with 3 requests the second one reads 2 of 3.
        Dim progDlg As FormSingleProgress = New FormSingleProgress()
        progDlg.CurrentText = ""
        progDlg.Heading = My.Resources.Resources.MSG_SavingEntriesInDatabase
        progDlg.Maximum = calEntries.Count()
        progDlg.Value = 0
        progDlg.Show()
        ' Lets the progress dialog paint before the blocking database calls start.
        Application.DoEvents()


        ' This check covers all requests before anything is written. If it fails, the progress
        ' dialog closes and the method returns with nothing stored and the form still open.
        Dim msg As String = ValidateZETyp(calEntries)

        If msg IsNot Nothing Then
            MessageBox.Show(msg, "Fehler/Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            progDlg.Close()
            Return
        End If

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'Einfügung Zeiterfassung, Vorprüfung "Monat abgeschlossen"?
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If _serial Is Nothing Then ''Einzel-Termine
            For Each createReq As CalendarEntryCreationRequest In calEntries
                progDlg.CurrentText = String.Format(My.Resources.Resources.MSG_SavingEntryXoutofY, progDlg.Value + 1, calEntries.Count)
                Application.DoEvents()
                'setup the entry
                Dim entry As CalendarEntry = createReq.CreationEntry


                ' Applies only while time tracking is active and the type class matches. The
                ' balances of the compensation account and the additional account are built for
                ' the entry's user and start month; if either month is closed, saving stops.
                ' Requests handled earlier in this loop have already been written by then.
                If Program.ZEIsActive AndAlso entry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                    Dim suk As New Overtime.UeberstundenStandDesMitarbeiters
                    suk.KontoTyp = Overtime.UeberstundenkontoTyp.Kompens
                    suk.MitarbeiterId = entry.User.ID
                    suk.Monat = entry.EntryStart

                    Dim suz As New Overtime.UeberstundenStandDesMitarbeiters
                    suz.KontoTyp = Overtime.UeberstundenkontoTyp.Zusatz
                    suz.MitarbeiterId = entry.User.ID
                    suz.Monat = entry.EntryStart

                    ''jetzt überprüfen ob dieser monat bereits abgeschlossen ist
                    If (Program.ZEFacade.IsMonatAbgeschlossen(suk) OrElse Program.ZEFacade.IsMonatAbgeschlossen(suz)) Then
                        ' Month name and four-digit year in the current culture, used in both
                        ' halves of the bilingual message.
                        Dim monatString As String = entry.EntryStart.ToString("MMMM yyyy")

                        Dim textDe As String = "Keine Eintragsanlage möglich - Monat (" & monatString & ") bereits abgeschlossen / " _
                                               & "Entry creating is not possible - Month (" & monatString & ") has already been closed"

                        MessageBox.Show(textDe, "Fehler/Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        progDlg.CurrentText = textDe
                        Application.DoEvents()
                        progDlg.Close()
                        Return
                    End If
                End If


                ' Checked per entry inside the loop. A message here also stops the save after
                ' earlier requests were already written.
                msg = ValidateFeiertagsabhaengigkeiten(entry, createReq)

                If msg IsNot Nothing Then
                    MessageBox.Show(msg, "Fehler/Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    progDlg.Close()
                    Return
                End If

                ' Colliding entries are adjusted against the new entry before the entry itself is
                ' written. A nonzero returned ID means an adjusted entry exists; it is reloaded
                ' and collected for the event.
                If createReq.AdjustedCollidingEntries IsNot Nothing Then
                    For Each coll As CalendarEntryCollision In createReq.AdjustedCollidingEntries
                        Dim adjID As UInt64 = Program.UM4.AdjustCollidingEntry(coll.CollidedEntry, entry)

                        If adjID <> 0 Then
                            cl.Add(Program.UM4.GetCalendarEntryByID(adjID))
                        End If
                    Next
                End If

                ' For a new entry (ID 0), CREATE runs first and the status call follows with the
                ' exceeds flag and custom field values. For an existing entry the status call
                ' comes first and CHANGE last. The thread pauses 250 ms between the two calls, and
                ' each call's return value replaces entry.ID.
                If entry.ID = 0 Then
                    'create
                    entry.ID = Program.UM4.SetCalendarEntry(entry, "CREATE", True, "", False, "", Nothing, False)
                    Threading.Thread.Sleep(250)
                    If (status <> String.Empty) Then
                        entry.ID = Program.UM4.SetCalendarEntry(entry, status, True, "", exceeds, "", userFieldValues, False)
                    End If
                Else
                    'change
                    If (status <> String.Empty) Then
                        entry.ID = Program.UM4.SetCalendarEntry(entry, status, True, "", False, "", userFieldValues, False)
                    End If
                    Threading.Thread.Sleep(250)
                    entry.ID = Program.UM4.SetCalendarEntry(entry, "CHANGE", True, "", False, "", Nothing, False)
                End If
                progDlg.Value += 1
            Next
        Else ''Serien-Termine

            'die serie zuerst ins diary eintragen, sonst haben wir keine ID!

            _serial.ID = Program.UM4.SetSerialCalendarEntry(_serial)

            For Each createReq As CalendarEntryCreationRequest In calEntries
                progDlg.CurrentText = String.Format(My.Resources.Resources.MSG_SavingEntryXoutofY, progDlg.Value + 1, calEntries.Count)
                Application.DoEvents()

                Dim entry As CalendarEntry = createReq.CreationEntry
                entry.SerialID = _serial.ID

                If entry.ID = 0 Then
                    'create
                    entry.ID = Program.UM4.SetCalendarEntry(entry, "CREATE", True, "", False, "", Nothing, False)
                    Threading.Thread.Sleep(250)
                    If (status <> String.Empty) Then
                        entry.ID = Program.UM4.SetCalendarEntry(entry, status, True, "", False, "", userFieldValues,
                                                                _serial.NoNotificationMail)
                    End If
                Else
                    'change
                    If (status <> String.Empty) Then
                        entry.ID = Program.UM4.SetCalendarEntry(entry, status, True, "", False, "", userFieldValues,
                                                                _serial.NoNotificationMail)
                    End If
                    Threading.Thread.Sleep(250)
                    entry.ID = Program.UM4.SetCalendarEntry(entry, "CHANGE", True, "", False, "", Nothing, False)
                End If

                ' Entries that came back with a positive ID are also linked to the series through
                ' a separate UM4 call.
                If entry.ID > 0 Then
                    Program.UM4.SetCalendarEntrySerialID(entry, _serial.ID)
                    entry.SerialID = _serial.ID
                End If

                progDlg.Value += 1
            Next

        End If

        progDlg.Close()


        ' The list handed to listeners is built from the request objects, whose entries now carry
        ' the IDs assigned above, plus each request's colliding entries.
        For Each createReq As CalendarEntryCreationRequest In calEntries
            cl.Add(createReq.CreationEntry)
            If createReq.AdjustedCollidingEntries IsNot Nothing Then
                cl.AddRange((From coll In createReq.AdjustedCollidingEntries Select coll.CollidedEntry))
            End If
        Next

        ' Set before raising, so a close triggered by a listener is not treated as a cancel.
        _saveClicked = True
        RaiseEvent SaveClicked(cl)
    End Sub

    ''' <summary>
    ''' Validiert Zeiterfassung-Typen
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidateZETyp(calEntries As List(Of CalendarEntryCreationRequest)) As String
        ' Nothing means every request passed; the first failing request ends the scan and sets the
        ' message.
        Dim msg As String = Nothing

        For Each createReq As CalendarEntryCreationRequest In calEntries
            Dim ce As CalendarEntry = createReq.CreationEntry
            ' Compares full date and time, so a same-day entry from 08:00 to 12:00 also counts as
            ' multi-day (end is later than start), while an entry whose end equals its start does
            ' not.
            Dim isMultiDayEntry As Boolean = DateTime.Compare(ce.EntryEnd, ce.EntryStart) > 0

            If Program.ZEIsActive AndAlso ce.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                If isMultiDayEntry Then
                    msg = "Keine mehrtägige Einträge von Typ '" & ce.Type.AbsName & "' erlaubt. Stattdessen machen Sie bitte mehrere Tageseinträge!"
                    Exit For
                End If
            End If
        Next

        Return msg
    End Function

    ''' <summary>
    ''' Validiert Feiertagssabhängigkeiten
    ''' </summary>

    Private Function ValidateFeiertagsabhaengigkeiten(ce As CalendarEntry, entryRequest As CalendarEntryCreationRequest) As String
        ' The caller treats Nothing as passed and any text as a message to show before stopping.
        Dim msg As String = Nothing
        Dim m As Mitarbeiter = New Mitarbeiter()
        m.ID = ce.User.ID
        m.KtxId = ce.User.ID
        m.KtxTyp = KontextTyp.Mitarbeiter


        If (False) Then ''Für feiertagsabhängigkeit gibt es keine überprüfung mehr

            If ce.EntryEnd.Ticks - ce.EntryStart.Ticks = 0 Then
                If ce.Type.CalClass = "LEAVESUB_ABSENCE" Then
                    If Not Program.ZEFacade.IstSchichtbetriebAmTag(ce.EntryStart, m) Then 'Schichtbetrieb, d.h. Vacationsubstraction ist bereits auf 0
                        For Each h As CalendarDate In ce.User.ActualRegionHolidays
                            If (New DateTime(ce.EntryStart.Year, h.DateValue.Month, h.DateValue.Day, h.DateValue.Hour, h.DateValue.Minute, h.DateValue.Second).Ticks = ce.EntryStart.Ticks) Then
                                If (h.VacationSubtractionValue = 0.5D AndAlso ce.EntryDayTime.ID = "ALL_DAY") Then
                                    ''Keinen Tageskalender
                                    msg = "Am halben Feiertag ist nur halber Urlaubsabzug (Vormittags oder Nachmittags) erlaubt"
                                    Exit For
                                End If
                                If (h.VacationSubtractionValue <> 0) Then
                                    Exit For
                                End If
                                msg = "Am Feiertag ist kein Urlaubsabzug erlaubt"
                                Exit For
                            End If
                        Next
                    End If

                End If
            End If
        End If
        Return msg
    End Function

    ''' <summary>
    ''' Skips entries with ID 0 and looks only at those starting before the current year. Among
    ''' these it keeps the first entry with the smallest start year; for start years Y-2, Y-4 and
    ''' Y-4 in that order, it keeps the first Y-4 entry.
    ''' </summary>
    Private Sub RecalculatePreviousYears(calEntries As CalendarEntryList)
        ' Alte Aufrufe von Program.UM4.MarkCalendarStartYearOutdated verursachten sehr große Last auf
        ' der Datenbank, während Javascript rechnet. Dazu wird die neu Javascript-Berechnung in 
        ' einer Sitzung durchgeführt, in der dann Recalculate aufgerufen wird.
        ' Zusätzlich werden dann auch Resturlaube neu berechnet.
        Dim earliestCalEntry As CalendarEntry = Nothing

        For Each entry As CalendarEntry In calEntries

            If entry.ID = 0 Then
                Continue For
            End If

            If entry.EntryStart.Year < Date.Today.Year Then
                If Not IsNothing(earliestCalEntry) Then
                    ' The comparison uses >=, so on equal years the entry found first is kept.
                    If entry.EntryStart.Year >= earliestCalEntry.EntryStart.Year Then
                        Continue For
                    End If
                End If

                earliestCalEntry = entry
                Continue For
            End If
        Next

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Ende Zeiterfassungs-Vor-Prüfungen
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

End Class
