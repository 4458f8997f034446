' Handles the main window's timeline events, ribbon buttons and closing. Most handlers open a
' modal dialog preloaded with the timeline's range, year or selection, and hook the dialog's
' events back into this form. Status changes (approve, dismiss, cancel, apply, cancel series) go
' through UM4.SetCalendarEntry, whose nonzero result counts as success, and then refresh the entry
' view, the timeline graphics and the employee panel. For the absence-days class, an overtime
' booking in ZEFacade is also saved or deleted. _windowUserID limits the closing save to the user
' the window was created for.
Option Explicit On
Option Strict Off
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports DevComponents.DotNetBar
Imports EvroLor.AbsenceManagement
Imports EvroLor.Controls
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports Microsoft.Exchange.WebServices.Autodiscover
Imports Microsoft.Exchange.WebServices.Data
Imports System.Windows.Forms.VisualStyles
Imports System.Security.Principal
Imports EvroLor.Reports
Imports EvroLor.Common
Imports DevComponents.DotNetBar.Schedule
Imports EvroLor.Controls.TimeLine
Imports EvroLor.Utils.DateTimeUtils

Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Kalender"
    ''' <summary>
    ''' Eintrag wurde durch absences verändert
    ''' </summary>
    Private Sub CalendarEntryChanged(ByVal calEntries As CalendarEntryList)
        ' Entries are replaced by ID. Each entry whose ID is in calEntries is removed from the
        ' timeline list and from every user's ActualCalendarEntries, and then the new versions are
        ' added. Example: a dialog reports entries 5 and 7 as changed; the stale 5 and 7 leave
        ' both places and fresh copies go back in, so neither is shown twice.
        timeLineMain.CalEntries.RemoveAll(Function(ce) calEntries.Any(Function(calEntry) calEntry.ID = ce.ID))
        For Each u As EvroLor.Utils.AbsenceUser In timeLineMain.Users
            u.ActualCalendarEntries.RemoveAll(Function(ce) calEntries.Any(Function(calEntry) calEntry.ID = ce.ID))
        Next

        For Each entry As CalendarEntry In calEntries
            ' If calEntries holds the same ID twice, the timeline list still takes it only once.
            If Not timeLineMain.CalEntries.IDExists(entry.ID) Then
                timeLineMain.CalEntries.Add(entry)
            End If
        Next

        For Each u As EvroLor.Utils.AbsenceUser In timeLineMain.Users
            For Each calEntry As CalendarEntry In calEntries
                ' An entry goes only to the loaded user with a matching ID. An entry of a user not
                ' in timeLineMain.Users lands in the timeline list but in no user's list.
                If calEntry.User.ID = u.ID Then
                    u.ActualCalendarEntries.Add(calEntry)
                End If
            Next

        Next
        ' The refresh calls come after both lists agree, and the timeline is told of the change
        ' last.
        pnlEmployeeInformation.RefreshInformation()
        UpdateCurrentEntryView()
        Me.timeLineMain.SetCalendarEntryChanged()
    End Sub
    ''' <summary>
    ''' Eintrag wurde gelöscht
    ''' </summary>
    Private Sub CalendarEntryCanceled()
        Me.timeLineMain.SetCalendarEntryCanceled()
    End Sub
    ''' <summary>
    ''' Update View
    ''' </summary>
    Private Sub UpdateView()
        ' Reloads the range currently shown without moving it, then redraws.
        UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, True)
        timeLineMain.RefreshGraphics()
    End Sub

    Private Sub timeLineMain_GetUserAvailability(ul As List(Of AbsenceUser), startDate As Date, endDate As Date) Handles timeLineMain.GetUseravailability
        Dim f As New FormAvailability
        f.StartDate = startDate
        f.EndDate = endDate
        f.UserList = ul
        f.ShowDialog()
    End Sub

    Private Sub timeLineMain_OpenUserEntries(u As AbsenceUser, mode As String) Handles timeLineMain.OpenUserEntries
        Dim f As New FormEntryOverview
        f.User = u
        f.Text = My.Resources.WORD_EntryOverView
        ' Only the exact string "SUBSTITUTION" switches the overview to substitutions; any other
        ' mode shows ordinary entries.
        f.ShowSubstitutions = (mode = "SUBSTITUTION")
        f.Year = timeLineMain.StartDate.Year
        ' The handlers let edits made inside the dialog update the employee panel and flow through
        ' CalendarEntryChanged.
        AddHandler f.YearDataChanged, AddressOf pnlEmployeeInformation.RefreshInformation
        AddHandler f.EntriesChanged, AddressOf CalendarEntryChanged
        f.ShowDialog()
    End Sub

    Private Sub timeLineMain_PrintCalendar(u As AbsenceUser, year As Integer) Handles timeLineMain.PrintCalendar
        Dim f As New FormPrintYearOptions
        f.SelectedYear = year
        ' The user is passed only when something is selected; otherwise the print dialog opens
        ' without a preselected user.
        If timeLineMain.SelectedUsers.Count > 0 Then f.SelUser = u
        f.ShowDialog()
        Me.Activate()
    End Sub

    Private Sub timeLineMain_ShowOvertimeDetails(u As AbsenceUser) Handles timeLineMain.ShowOvertimeDetails
        Dim selUs = u
        Dim f As New FormOvertimeDetails
        f.Text = My.Resources.WORD_OverTime & " - " & selUs.UserFullName
        f.User = u
        f.SelectedYear = timeLineMain.StartDate.Year
        f.ShowDialog()
        Application.DoEvents()
    End Sub

    Private Sub timeLineMain_PrintApplicationForm() Handles timeLineMain.PrintApplicationForm

        Dim f As New FormReportViewer
        f.ReportResource = "BlancApplicationForm.rdlc"
        f.Show()
    End Sub

    Private Sub timeLineMain_AddNewUserToUnit(unit As OrganisationalUnit) Handles timeLineMain.AddNewUserToUnit
        Dim f As New FormSetUser
        AddHandler f.Saved, AddressOf UserSavedInUnit
        ' The unit is looked up again by ID in the same AuthOrgUnits trees that supply the
        ' available units, so the preselection is an instance from that list rather than the
        ' timeline's own object.
        f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
        f.SelectedOrgUnit = UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(unit.ID)
        Me.Cursor = Cursors.Default
        f.ShowDialog()
    End Sub

    Private Sub UserSavedInUnit(u As User)
        ' The new user is added to the tree panel under its own OrgUnit, which may differ from the
        ' unit the dialog started with.
        pnlOrganisationTreeview_AddedNewUserToUnit(u, u.OrgUnit)
    End Sub

    Private Sub timeLineMain_DeleteUserFromUnit(unit As OrganisationalUnit) Handles timeLineMain.DeleteUserFromUnit
        Dim f As New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.standard)
        AddHandler f.Saved, AddressOf DeleteEmployee
        ' FilterUnit together with SingleUnit limits the selection to the unit that was clicked.
        f.FilterUnit = unit
        f.SingleUnit = True
        f.ShowDialog()
    End Sub
    Private Sub DeleteEmployee(ByVal ul As List(Of AbsenceUser))
        ' One confirmation covers the whole selection; answering No deletes nobody.
        If MessageBox.Show(My.Resources.MSG_UserDeletion, String.Empty, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            For Each u As User In ul
                ' Only users whose deletion returns True leave the tree; failed ones stay visible.
                If UM4.DeleteUser(u) Then
                    pnlOrganisationTreeview_UserDeleted(u)
                End If
            Next
        End If
    End Sub

    Private Sub timeLineMain_ShowUnitProperties(unit As OrganisationalUnit) Handles timeLineMain.ShowUnitProperties
        Dim f As New FormSetOrganisationalUnit
        f.OrgUnit = unit
        AddHandler f.Saved, AddressOf UnitChanged
        f.ShowDialog()
    End Sub

#End Region

#Region "Entries"

    Private Sub timeLineMain_ApproveEntry(ByVal entry As CalendarEntry) Handles timeLineMain.ApproveEntry
        ' ShowEntryMessages runs whatever the result, so failures are reported too; a zero result
        ' skips the entry view update.
        Dim val As ULong = UM4.SetCalendarEntry(entry, "APPROVAL", True)
        ShowEntryMessages()
        If val > 0 Then
            'Zeiterfassung Überstunden Eintrag
            If ZEIsActive AndAlso entry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                Dim ueberstunden As Evrolor.Zeiterfassung.Data.Overtime.UeberstundenAntrag = UMLib.EntryService.GetUeberstundenEntry(entry, ZEIsActive, UM4, ZEFacade, Nothing)
                If ueberstunden Is Nothing Then
                    ' Nothing to save; the entry view, graphics and employee panel are refreshed before returning.
                    UpdateCurrentEntryView()
                    timeLineMain.RefreshGraphics()
                    pnlEmployeeInformation.RefreshInformation()
                    Return
                End If

                'ZE Automatische Genehmigung einer Überstunden Abgeltung
                If ZEIsActive AndAlso entry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                    Try
                        ' If saving the overtime request throws, the error is shown and the method
                        ' leaves without refreshing, while the approval already set through UM4
                        ' remains.
                        ZEFacade.UeberstundenAntragSpeichern(ueberstunden, True)
                    Catch zEx As Exception
                        MessageBox.Show(zEx.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
            End If
            UpdateCurrentEntryView()
        End If
        ' Graphics and panel are redrawn even when the approval failed.
        timeLineMain.RefreshGraphics()
        pnlEmployeeInformation.RefreshInformation()
    End Sub

    Private Sub timeLineMain_DismissEntry(ByVal entry As CalendarEntry) Handles timeLineMain.DismissEntry
        Dim val As ULong = UM4.SetCalendarEntry(entry, "DISAPPROVAL", True)
        ShowEntryMessages()
        If val > 0 Then
            UpdateCurrentEntryView()
        End If
        timeLineMain.RefreshGraphics()
        pnlEmployeeInformation.RefreshInformation()
    End Sub
    Private Sub timeLineMain_CancelEntry(ByVal entry As CalendarEntry) Handles timeLineMain.CancelEntry
        Dim val As ULong = 0
        Dim cancelApplication As Boolean = False
        ' An entry already in CANCELATION skips every status call and is only removed from the
        ' timeline below.
        If entry.ActualStatus <> "CANCELATION" Then
            ' A result of "CANCELATION" means a direct cancellation; any other result leads to the
            ' cancel-application path.
            If UM4.CheckIfCancelOrCancelApplication(entry) = "CANCELATION" Then
                If ZEIsActive AndAlso entry.Type.CalClass.Equals("ZE_MOD_ABSENCE_DAYS") Then
                    ' Both overtime accounts are checked for the month of EntryStart; if either
                    ' month is closed, the cancellation is refused.
                    Dim konto1 As New Evrolor.Zeiterfassung.Data.Overtime.UeberstundenStandDesMitarbeiters()
                    konto1.KontoTyp = Evrolor.Zeiterfassung.Data.Overtime.UeberstundenkontoTyp.AbgegoltenUeberstunden
                    konto1.MitarbeiterId = entry.User.ID
                    konto1.Monat = entry.EntryStart

                    Dim konto2 As New Evrolor.Zeiterfassung.Data.Overtime.UeberstundenStandDesMitarbeiters()
                    konto2.KontoTyp = Evrolor.Zeiterfassung.Data.Overtime.UeberstundenkontoTyp.DurchFreizeitgeltendgemachteUeberstunden
                    konto2.MitarbeiterId = entry.User.ID
                    konto2.Monat = entry.EntryStart

                    ' This check comes before the status change, so a refused cancellation leaves
                    ' the entry untouched.
                    If ZEFacade.IsMonatAbgeschlossen(konto1) OrElse ZEFacade.IsMonatAbgeschlossen(konto2) Then
                        ' "MMMM yyyy" yields the full month name and year in the current culture
                        ' for the message.
                        Dim dtMonth As String = entry.EntryStart.ToString("MMMM yyyy")
                        MessageBox.Show("Keine Stornierung möglich - Monat (" & dtMonth & ") bereits abgeschlossen / Cancellation not possible - Month (" & dtMonth & ") has already been closed", "Fehler/Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If

                    val = UM4.SetCalendarEntry(entry, "CANCELATION", True)
                    ShowEntryMessages()
                    ' If the status change fails, the overtime data is not touched.
                    If val = 0 Then Exit Sub

                    'Zeiterfassung
                    Dim idUeberstundeneintrag As Nullable(Of ULong) = ZEFacade.GetUeberstundeneintragMitCalEntry(entry.ID)
                    If idUeberstundeneintrag.HasValue Then
                        ZEFacade.LoeschenZahlungOderFreizeitausgleich(idUeberstundeneintrag.Value)
                    Else
                        MessageBox.Show("Kein passendes ZE-Eintrag für Entry (" & CStr(entry.ID) & ") gefunden / No suitable ZE-Entry for UM Entry (" & CStr(entry.ID) & ") found", "Fehler/Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    val = UM4.SetCalendarEntry(entry, "CANCELATION", True)
                    ShowEntryMessages()
                End If

            Else
                ' OrElse stops early: a pending cancel application leaves without asking.
                ' Otherwise the user must answer Yes before the application is sent.
                If entry.ActualStatus = "CANCELAPPLICATION" OrElse MsgBox(My.Resources.MSG_CancelApplicationQuestion, MsgBoxStyle.YesNo, "UrlaubsManager 4") <> MsgBoxResult.Yes Then Exit Sub
                val = UM4.SetCalendarEntry(entry, "CANCELAPPLICATION", True)
                ShowEntryMessages()
                ' The flag makes the method leave at the check below, so an entry with a cancel
                ' application stays on the timeline.
                cancelApplication = True

            End If
            If val = 0 OrElse cancelApplication Then
                Exit Sub
            End If
        End If
        ' Removal is reached only for an entry that was already cancelled or a successful direct
        ' cancellation.
        timeLineMain.CalEntries.Remove(entry)
        timeLineMain.RefreshGraphics()
        pnlEmployeeInformation.RefreshInformation()

    End Sub

    Private Sub timeLineMain_SendApplication(ByVal entry As CalendarEntry) Handles timeLineMain.SendApplication
        Dim val As ULong = UM4.SetCalendarEntry(entry, "APPLICATION", True)
        ShowEntryMessages()
        ' On success only the entry lists are reloaded; graphics and panel are refreshed in every
        ' case.
        If val > 0 Then
            pnlCurrentEntryList.RefreshEntryLists()
        End If
        timeLineMain.RefreshGraphics()
        pnlEmployeeInformation.RefreshInformation()
    End Sub
    Private Sub timeLineMain_CancelSeries(ByVal entry As CalendarEntry) Handles timeLineMain.CancelSeries
        ' A series is handled only when the clicked entry has no pending cancel application and
        ' direct cancellation is allowed; otherwise nothing happens and no message is shown.
        If entry.ActualStatus <> "CANCELAPPLICATION" Then
            If UM4.CheckIfCancelOrCancelApplication(entry) = "CANCELATION" Then
                ' Matching entries are collected into a separate list first, so removing them from
                ' timeLineMain.CalEntries does not change the collection being enumerated.
                Dim ceList As New CalendarEntryList
                For Each ce As CalendarEntry In timeLineMain.CalEntries
                    If ce.SerialID = entry.SerialID Then
                        ceList.Add(ce)
                    End If
                Next

                ' An ID that occurs several times is sent once, but every copy is removed. The
                ' individual results are not checked, and messages are shown once after the loop.
                Dim processedIDs As New List(Of ULong)
                For Each ce As CalendarEntry In ceList
                    If Not processedIDs.Contains(ce.ID) Then
                        UM4.SetCalendarEntry(ce, "CANCELATION", True)
                        processedIDs.Add(ce.ID)
                    End If
                    timeLineMain.CalEntries.Remove(ce)
                Next

                ShowEntryMessages()
                ' The timeline is then reloaded for the unchanged range before redrawing.
                UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, False)
                timeLineMain.RefreshGraphics()
                pnlEmployeeInformation.RefreshInformation()
            End If
        End If
    End Sub
#End Region

#Region "Timeline"

    Private Sub timeLineMain_DateRangeChanged(startDate As Date, endDate As Date) Handles timeLineMain.DateRangeChanged
        ' Timeline, entries and users are cleared first so nothing from the old range survives.
        ' Then come the reload, full reload, sort and redraw, in that order.
        timeLineMain.Clear()
        timeLineMain.CalEntries.Clear()
        timeLineMain.Users.Clear()
        UpdateTimeLine(startDate, endDate, False, True)
        timeLineMain.FullReload()
        SortTimeLine()
        timeLineMain.RefreshGraphics()
        pnlEmployeeInformation.RefreshInformation()
    End Sub
    Private Sub timeLineMain_SelectedUserChanged(u As AbsenceUser) Handles timeLineMain.SelectedUserChanged
        ' The visible range is handed to the panel before the user is assigned.
        pnlEmployeeInformation.SetRangeForCalc(timeLineMain.StartDate, timeLineMain.EndDate)
        Try
            pnlEmployeeInformation.SelectedUser = u
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.MSG_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' If assigning the user fails, the buttons keep their previous state and no redraw
            ' happens.
            Exit Sub
        End Try
        Dim usr As Boolean = Not u Is Nothing
        ' Full rights mean logged user ID 0 or lacking "UM_USR_RESTRICTED_TIMELINE". For example,
        ' a restricted user selecting anyone gets both buttons disabled, and so does every user
        ' when nothing is selected.
        Dim rights As Boolean = UM4.LoggedUser.ID = 0 OrElse Not UM4.LoggedUser.HasAuthorisation("UM_USR_RESTRICTED_TIMELINE")

        btnEntries.Enabled = usr And rights
        btnSubstituteAppointments.Enabled = usr And rights

        Application.DoEvents()
        timeLineMain.RefreshGraphics()
    End Sub
#End Region

#Region "Office 2007 Navigations Bar"

    Private Sub btnSwitchUser_Click(sender As System.Object, e As System.EventArgs) Handles btnSwitchUser.Click
        ' The window is closed only after the next user has logged on, so its settings are stored
        ' for its own user now.
        SaveSettings()
        SaveCheckedUnits()
        SaveExpandedUnits()
        RaiseEvent SwitchUser()
    End Sub

    Private Sub btnDateBars_Click(sender As System.Object, e As System.EventArgs) Handles btnDateBars.Click
        Dim f As New FormDatebars
        AddHandler f.RefreshDateLists, AddressOf RefreshDateLists
        f.ShowDialog()
        Activate()
    End Sub

    ''' <summary>
    ''' This overload has the FormClosed handler signature so it can be attached to FormDatebars'
    ''' RefreshDateLists event; both overloads reload the date bars.
    ''' </summary>
    Private Sub RefreshDateLists(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        RefreshDateLists()
    End Sub

    Private Sub RefreshDateLists()
        timeLineMain.ReloadDateBars()
    End Sub

    Private Sub btnEntries_Click(sender As Object, e As System.EventArgs) Handles btnEntries.Click
        Dim f As New FormEntryOverview
        ' Without a selection the overview opens with no user set.
        If timeLineMain.SelectedUsers.Count > 0 Then

            f.User = timeLineMain.SelectedUsers(0)

        End If
        f.Text = My.Resources.WORD_EntryOverView
        f.Year = timeLineMain.StartDate.Year
        AddHandler f.EntriesChanged, AddressOf CalendarEntryChanged
        f.ShowDialog()
    End Sub

    Private Sub btnShowUser_Click(sender As Object, e As System.EventArgs) Handles btnShowUser.Click
        Dim f As New FormHiddenEmployees
        f.ShowDialog()
        Activate()
    End Sub

    'Print-----------------------------------
    Private Sub btnPrintYear_Click(sender As Object, e As System.EventArgs) Handles btnPrintYear.Click
        Dim f As New FormPrintYearOptions
        f.SelectedYear = timeLineMain.StartDate.Year
        If timeLineMain.SelectedUsers.Count > 0 Then f.SelUser = timeLineMain.SelectedUsers(0)

        f.ShowDialog()
        Me.Activate()
    End Sub

    Private Sub btnPrintMonth_Click(sender As Object, e As System.EventArgs) Handles btnPrintMonth.Click
        Dim f As New FormMonthOverViewOptions
        f.StartDate = timeLineMain.StartDate
        f.ShowDialog()
        Activate()
    End Sub

    Private Sub ribControlMain_LocalizeString(sender As Object, e As LocalizeEventArgs) Handles ribControlMain.LocalizeString
        ' Only the quick access toolbar's customize tooltip is replaced; Handled stays False for
        ' all other keys, so the control keeps its own texts.
        If e.Key = LocalizationKeys.QatCustomizeTooltip Then
            e.LocalizedValue = "Symbolleiste für den Schnellzugriff anpassen"
            e.Handled = True
        End If


    End Sub



#End Region

#Region "Info"
    Private Sub btnAbout_Click(sender As System.Object, e As System.EventArgs) Handles btnAbout.Click
        Dim f As New FormAbout
        f.ShowDialog()
        Activate()
    End Sub

    Private Sub btnDatabaseInfo_Click(sender As System.Object, e As System.EventArgs) Handles btnDatabaseInfo.Click
        Dim f As New FormDatabaseInfo
        f.ShowDialog()
        Activate()
    End Sub
#End Region

#Region "Position Timeline"
    ''' <summary>
    ''' Three per-user flags are checked in order: business year, current month, January. The first
    ''' one stored as True decides and returns. A flag that cannot be parsed is filled from
    ''' My.Settings.UM4_CalendarStart (0, 1 or 2) and written back. Example: no flags stored and
    ''' UM4_CalendarStart = 1 stores False for business year, jumps to today and stores True for
    ''' current month, leaving January unset. If all three are False, no jump happens.
    ''' </summary>
    Private Sub SetTimeLinePosition()
        Dim bBusYear As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_StartByBusinessYear"), bBusYear) Then
            If bBusYear Then
                ' START_OF_BUSINESS_YEAR is parsed as a month number. For example, "4" jumps to 1
                ' April of the timeline's start year; a non-numeric value makes Integer.Parse
                ' throw.
                timeLineMain.JumpToDate(New Date(timeLineMain.StartDate.Year, Integer.Parse(UM4.GetGlobalParameter("START_OF_BUSINESS_YEAR")), 1), False)
                Return
            End If
        Else
            If My.Settings.UM4_CalendarStart = 0 Then
                timeLineMain.JumpToDate(New Date(timeLineMain.StartDate.Year, Integer.Parse(UM4.GetGlobalParameter("START_OF_BUSINESS_YEAR")), 1), False)
                UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_StartByBusinessYear", True.ToString())
                Return
            Else
                UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_StartByBusinessYear", False.ToString())
            End If
        End If
        Dim bCurMonth As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_StartByCurrentMonth"), bCurMonth) Then
            If bCurMonth Then
                timeLineMain.JumpToDate(Date.Today)
                Return
            End If
        Else
            If My.Settings.UM4_CalendarStart = 1 Then
                timeLineMain.JumpToDate(Date.Today)
                UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_StartByCurrentMonth", True.ToString())
                Return
            Else
                UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_StartByCurrentMonth", False.ToString())
            End If
        End If
        Dim bJan As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_StartByJanuary"), bJan) Then
            If bJan Then
                timeLineMain.JumpToDate(New Date(timeLineMain.StartDate.Year, 1, 1), False)
                Return
            End If
        Else
            If My.Settings.UM4_CalendarStart = 2 Then
                timeLineMain.JumpToDate(New Date(timeLineMain.StartDate.Year, 1, 1), False)
                UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_StartByJanuary", True.ToString())
                Return
            Else
                UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_StartByJanuary", False.ToString())
            End If
        End If


    End Sub

#End Region

#Region "Form OnClose Event"

    ''' <summary>
    ''' Captured from the logged user when this form instance is created.
    ''' </summary>
    Private ReadOnly _windowUserID As ULong = UM4.LoggedUser.ID

    Private Sub FormUrlaubsmanager_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A different logged user means a user switch took place. Closing then skips saving and
        ' synchronisation, so the new user's settings are not overwritten with this window's
        ' state.
        If UM4.LoggedUser.ID <> _windowUserID Then Return

        SaveSettings()
        SaveCheckedUnits()
        SaveExpandedUnits()

        Dim syncMessages As Boolean
        ' A missing or unparsable setting is stored as False, and syncMessages stays False, so no
        ' synchronisation happens on this close.
        If Boolean.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_SynchronizeMessages"), syncMessages) Then
        Else
            UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_SynchronizeMessages", False.ToString())
        End If
        If syncMessages = True Then
            ' Synchronisation runs only when GLOBAL_SYNCHRONIZATION is "0" and the user confirms
            ' sending; the wait cursor covers the whole step.
            If UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") = "0" Then
                Me.Cursor = Cursors.WaitCursor
                If CheckUnsyncedEntries() = True Then
                    SyncOutlook()
                End If
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Function CheckUnsyncedEntries() As Boolean
        Dim msgList As List(Of UserMessage) = UM4.GetUnsentMessagesOfUser(UM4.LoggedUser.ID)
        Dim itemsToSent As Integer = msgList.Count

        ' Returns True only when unsent messages exist and the user answers Yes. With zero
        ' messages there is no question and the result is False. For example, 3 unsent messages
        ' put 3 into the MSG_EmailsToSent text.
        If itemsToSent > 0 Then
            If MessageBox.Show(String.Format(My.Resources.MSG_EmailsToSent, itemsToSent), My.Resources.MSG_Mailsystem, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function

    Private Sub btnReload_Click(sender As System.Object, e As System.EventArgs) Handles btnReload.Click
        ' The timer is stopped for the whole reload and restarted at the end, so it raises no
        ' ticks meanwhile. DoEvents lets the loading indicator paint before the blocking
        ' UpdateTimeLine call.
        tmrUpdate.Stop()
        Cursor = Cursors.AppStarting
        eStatusBar.ShowLoadingIndicator()
        eStatusBar.Refresh()
        Application.DoEvents()
        ' Called with True, False, unlike UpdateView's False, True, for the same unchanged range.
        UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, True, False)
        timeLineMain.RefreshGraphics()
        eStatusBar.HideLoadingIndicator()
        eStatusBar.Refresh()

        Application.DoEvents()
        Cursor = Cursors.Default
        tmrUpdate.Start()
    End Sub
#End Region

End Class
