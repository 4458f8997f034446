' Provides manual triggers for leave recalculations through UM4: carried leave for a chosen year,
' the calendar entries of one chosen day, and the default annual leave for current and future
' employment years. Each button handler shows a wait cursor and calls DoEvents so the cursor
' repaints. It then does all its work synchronously on the UI thread, restores the cursor and
' reports completion. The handlers share no state beyond the form's input controls.
Imports EvroLor.Utils
Public Class FormRecalculate
#Region "Properties"
    Private Sub btnStartCarried_Click(sender As Object, e As EventArgs) Handles btnStartCarried.Click
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' The year and the force-manual choice come straight from the form controls.
        UM4.RecalculateAllCarriedLeaveAndCreateYears(numSelectedYear.Value, chkForceManual.Checked)
        Me.Cursor = Cursors.Default
        MessageBox.Show(My.Resources.MSG_RECALCULATIONDONE)
    End Sub
    Private Sub btnStartEntries_Click(sender As Object, e As EventArgs) Handles btnStartEntries.Click


        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Dim UserList = UM4.GetUserList(2)
        ' Start and end are both the selected date, so only entries touching that single day are
        ' fetched.
        Dim calendarEntries As CalendarEntryList = UM4.GetCalendarEntriesOfUsers(UserList, dtiSelectedDate.Value.Date, dtiSelectedDate.Value.Date, False, True, True, False)
        For Each ce In calendarEntries
            UM4.RecalculateCalendarEntry(ce)
        Next
        ' Carried leave is recalculated only after every entry of that day has been recalculated.
        UM4.RecalculateAllCarriedLeave(numSelectedYear.Value, False)

        Me.Cursor = Cursors.Default
        MessageBox.Show(My.Resources.MSG_RECALCULATIONDONE)
    End Sub
    Private Sub FormRecalculate_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Defaults to next year.
        numSelectedYear.Value = DateTime.Now.Year + 1
    End Sub

    ''' <summary>
    ''' Supplies localized text for the picker's Clear and Today buttons; other keys keep the
    ''' control's default text.
    ''' </summary>
    Private Sub localizeDateTimePickers(sender As Object, e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiSelectedDate.LocalizeString
        Select Case e.Key
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = My.Resources.WORD_CLEAR
                e.Handled = True
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = My.Resources.WORD_TODAY
                e.Handled = True
        End Select
    End Sub

    Private Sub btnApplyDefaults_Click(sender As Object, e As EventArgs) Handles btnApplyDefaults.Click
        If MessageBox.Show(My.Resources.MSG_APPLYINGYEARDEFAULTS, Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()


            Dim UserList = UM4.GetUserList(2)
            For Each drUser In UserList
                'apply annual leave
                Dim employmentyears = UM4.GetUsersYearsList(drUser, False)
                ' Only years from the current calendar year onward are overwritten; past years
                ' stay unchanged.
                For Each currentyear In (From year In employmentyears Where year >= Date.Now.Year)
                    ' With a default of 30, entry on 2025-07-01 and no 2025 retirement, the
                    ' fraction is 184/365 ≈ 0.504, giving 15.12, which rounds to 15.
                    Dim newAnnualLeave As Decimal = RoundToNearestHalfOrWhole(drUser.DefaultAnnualLeave * EmploymentYearPercentage(drUser.EntryDate, drUser.RetirementDate, currentyear))
                    UM4.SetAnnualLeave(drUser, currentyear, newAnnualLeave, False)
                    UM4.SetAnnualLeaveExpiration(drUser, currentyear, UM4.GetDefaultVacationExpiryDate(drUser))
                Next
            Next

            Me.Cursor = Cursors.Default
            MessageBox.Show(My.Resources.MSG_RECALCULATIONDONE)
        End If
    End Sub
    ''' <summary>
    ''' Doubling, rounding and halving snaps to 0.5 steps: 2.3 → 4.6 → 5 → 2.5, and 2.25 → 4.5 → 5 →
    ''' 2.5 because midpoints round away from zero.
    ''' </summary>
    Public Function RoundToNearestHalfOrWhole(d As Decimal) As Decimal
        'Runden auf halbe bzw. volle Tage
        Return Decimal.Divide(Decimal.Round(2 * d, MidpointRounding.AwayFromZero), 2)
    End Function
    ''' <summary>
    ''' A date in any other year than referenceYear is clamped to that year's bounds. The result is
    ''' the days from entry up to the retirement date, excluding the retirement day itself, divided
    ''' by the year length.
    ''' </summary>
    Private Function EmploymentYearPercentage(entryDate As Date, retirementDate As Date, referenceYear As Integer) As Double
        If entryDate.Year <> referenceYear Then entryDate = New Date(referenceYear, 1, 1)
        If retirementDate.Year <> referenceYear Then retirementDate = New Date(referenceYear + 1, 1, 1)

        Return (retirementDate.Subtract(entryDate).TotalDays) / If(Date.IsLeapYear(referenceYear), 366, 365)
    End Function
#End Region

End Class
