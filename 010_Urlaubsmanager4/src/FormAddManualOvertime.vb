' A dialog that records a manual overtime amount, positive or negative, for one user on one date.
' It either creates a new calendar entry or updates one assigned to Calentry beforehand, with User
' set by the caller. Saving converts hours to minutes, passes the entry to
' UM4.SetManualOverTimeEntry, raises SavedOvertime and closes. The optional from/to time fields
' recompute the hours value while keeping its sign, and a shared flag stops the paired time
' handlers from recalculating when one writes to the other's controls.
Imports EvroLor.Utils
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.DotNetBarManager

Public Class FormAddManualOvertime

    Private _user As AbsenceUser
    Private _calentry As CalendarEntry

    ''' <summary>
    ''' Set by one time handler just before it writes to the opposite pair of time controls, so that
    ''' the next time handler to fire exits once without recalculating.
    ''' </summary>
    Private skipNextTimeAdjust As Boolean = False


    Public Event SavedOvertime()

    Private Sub FormAddManualOvertime_QueryAccessibilityHelp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.QueryAccessibilityHelpEventArgs) Handles Me.QueryAccessibilityHelp
    End Sub

    Private Sub btnSaveManualOvertime_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveManualOvertime.Click
        ' The default entry starts and ends on the picked date and is used only when no existing
        ' entry was supplied.
        Dim NewEntry As New CalendarEntry(dtiManualDate.Value, dtiManualDate.Value, 0, Nothing, Nothing, String.Empty, True, Nothing, Nothing, 0, Nothing, String.Empty)
        Dim Overtime As Boolean = False
        Dim eventtype As String = "CREATE"
        If Not _calentry Is Nothing Then
            ' The existing entry keeps its other fields; only its dates move to the picked day.
            NewEntry = _calentry
            NewEntry.EntryStart = dtiManualDate.Value
            NewEntry.EntryEnd = dtiManualDate.Value
        End If
        NewEntry.User = _user
        ' The type passed on is APPROVAL whether the entry is new or existing.
        eventtype = "APPROVAL"

        'negative Urlaubszeit soll auch möglich sein!
        If numOverTimeHours.Value >= 0 Then
            ' Zero or positive hours are flagged as overtime, and negative hours are not.
            Overtime = True
        End If
        ' The sign is kept: 1.5 h becomes 90 minutes, and -2 h becomes -120.
        NewEntry.OverTimeMinutes = numOverTimeHours.Value * 60
        NewEntry.Comment = txtComment.Text

        UM4.SetManualOverTimeEntry(NewEntry, Overtime, eventtype)
        ' Listeners are notified before the form closes. Unlike Cancel, Save does not call
        ' Dispose.
        RaiseEvent SavedOvertime()
        Me.Close()
    End Sub

    Private Sub btnCancelManualOvertime_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelManualOvertime.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Public Property User() As AbsenceUser
        Get
            Return _user
        End Get
        Set(value As AbsenceUser)
            _user = value
        End Set
    End Property

    Public Property Calentry() As CalendarEntry
        Get
            Return _calentry
        End Get
        Set(value As CalendarEntry)
            _calentry = value
        End Set
    End Property

    Private Sub chkShowTimeInComment_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowTimeInComment.CheckedChanged
        lblManualTime.Visible = chkShowTimeInComment.Checked
        ' The time handlers below react only while this box is checked.
        pnlFromTo.Visible = chkShowTimeInComment.Checked
    End Sub

    Private Sub manualTimeStart_ValueChanged(sender As Object, e As EventArgs) Handles numFromMinute.ValueChanged, numFromHour.ValueChanged
        If chkShowTimeInComment.Checked Then
            If skipNextTimeAdjust Then
                skipNextTimeAdjust = False
                Exit Sub
            End If

            ' A fixed dummy date means only the time of day is compared. For example, 08:30 to
            ' 12:00 gives 3.5 hours.
            Dim ManualStart As New DateTime(2100, 1, 1, numFromHour.Value, numFromMinute.Value, 0)
            Dim ManualEnd As New DateTime(2100, 1, 1, numToHour.Value, numToMinute.Value, 0)
            If ManualEnd < ManualStart Then
                ' An end earlier than the start is raised to the start, which gives 0 hours.
                skipNextTimeAdjust = True
                numToHour.Value = numFromHour.Value
                numToMinute.Value = numFromMinute.Value
                ManualEnd = ManualStart
            End If

            ' The sign comes from the current hours value, so a value of -1 becomes -3.5 for a
            ' 3.5-hour span. Zero counts as positive.
            Dim sign As Integer = If(numOverTimeHours.Value >= 0, 1, -1)
            numOverTimeHours.Value = Math.Abs((ManualEnd - ManualStart).TotalHours) * sign
        End If
    End Sub

    Private Sub manualTimeEnd_ValueChanged(sender As Object, e As EventArgs) Handles numToMinute.ValueChanged, numToHour.ValueChanged
        If chkShowTimeInComment.Checked Then
            If skipNextTimeAdjust Then
                skipNextTimeAdjust = False
                Exit Sub
            End If

            Dim ManualStart As New DateTime(2100, 1, 1, numFromHour.Value, numFromMinute.Value, 0)
            Dim ManualEnd As New DateTime(2100, 1, 1, numToHour.Value, numToMinute.Value, 0)
            ' Mirrors the start handler: a start later than the end is lowered to the end.
            If ManualStart > ManualEnd Then
                skipNextTimeAdjust = True
                numFromHour.Value = numToHour.Value
                numFromMinute.Value = numToMinute.Value
                ManualStart = ManualEnd
            End If

            Dim sign As Integer = If(numOverTimeHours.Value >= 0, 1, -1)
            numOverTimeHours.Value = Math.Abs((ManualEnd - ManualStart).TotalHours) * sign
        End If
    End Sub

    Private Sub localizeDateTimePickers(sender As Object, e As LocalizeEventArgs) _
        Handles dtiManualDate.LocalizeString

        ' Supplies localized texts for the calendar's Clear and Today buttons. Other keys keep
        ' DotNetBar's defaults.
        Select Case e.Key
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = Global.Urlaubsmanager4.My.Resources.Resources.WORD_Clear
                e.Handled = True
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = Global.Urlaubsmanager4.My.Resources.Resources.WORD_Today
                e.Handled = True
        End Select
    End Sub



End Class
