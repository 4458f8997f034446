Imports EvroLor.Utils

''' <summary>
''' Saved tells the caller whether anything was written. It stays False on cancel, and also when
''' User is Nothing.
''' </summary>
Public Class FormSetExpirationDate
    Private _user As AbsenceUser
    Private _startdate As Date
    Private _defaultExpiryDate As Date
    Public Saved As Boolean = False

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' User and StartDate must be set before the form is shown, because Load reads both and only
    ''' the year of StartDate is used.
    ''' </summary>
    Private Sub FormSetExpirationDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim CalRange As DevComponents.Editors.DateTimeAdv.MonthCalendarItem = Me.dtiExpirationDate.MonthCalendar

        ' only allow dates from setting year
        dtiExpirationDate.MinDate = New Date(_startdate.Year, 1, 1)
        ' The input and its popup calendar each get the same range, so only dates in the setting
        ' year can be picked.
        dtiExpirationDate.MaxDate = New Date(_startdate.Year, 12, 31)

        CalRange.MinDate = New Date(_startdate.Year, 1, 1)
        CalRange.MaxDate = New Date(_startdate.Year, 12, 31)

        ' get existing (or default) entry to prefill Dialog form
        _defaultExpiryDate = UM4.GetDefaultVacationExpiryDate(_user)

        Dim dateConfigExpiry As Date
        ' A manual entry for this year wins over the employee's default. Otherwise the default is
        ' shown disabled, with the checkbox ticked.
        If UM4.IsManualVacationExpiryDate(_user, _startdate.Year) Then
            ' there is a manual expiry date, load it and show it clearly

            dateConfigExpiry = UM4.GetLeaveExpiration(_user, _startdate.Year)
            ' 2200-01-01 is the value this form stores for "no expiry". It is shown as an empty
            ' input.
            If dateConfigExpiry = New Date(2200, 1, 1) Then
                dtiExpirationDate.Value = Date.MinValue 'set empty
            Else
                ' Only month and day are kept and moved into the setting year. For example, a
                ' stored 2013-03-31 with setting year 2015 shows as 2015-03-31.
                Dim newExpiryDate = New Date(_startdate.Year, dateConfigExpiry.Month, dateConfigExpiry.Day)

                dtiExpirationDate.Value = newExpiryDate 'show manual date
            End If

        Else

            ' pre-set the default one and show it in grey
            chkUseUserDefault.Checked = True
            dtiExpirationDate.Enabled = False

            If _defaultExpiryDate = New Date(2200, 1, 1) Then
                dtiExpirationDate.Value = Date.MinValue 'set empty
            Else
                Dim newExpiryDate = New Date(_startdate.Year, _defaultExpiryDate.Month, _defaultExpiryDate.Day)

                dtiExpirationDate.Value = newExpiryDate
            End If

        End If
    End Sub

    Public Property User As AbsenceUser
        Get
            Return _user
        End Get
        Set(value As AbsenceUser)
            _user = value
        End Set
    End Property

    Public Property StartDate As Date
        Get
            Return _startdate
        End Get
        Set(value As Date)
            _startdate = value
        End Set
    End Property


    ''' <summary>
    ''' Without a user nothing is written and Saved stays False, but the form still closes.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim dateConfigExpiry As Date

        If _user IsNot Nothing Then
            If chkUseUserDefault.Checked Then
                ' set automatic from user config (will wipe out a previously set manual exp. date)
                UM4.SetAnnualLeaveExpiration(_user, _startdate.Year, UM4.GetDefaultVacationExpiryDate(_user))
            Else

                ' New Date(1, 1, 1) equals Date.MinValue, the empty value set on load.
                If dtiExpirationDate.Value <> New Date(1, 1, 1) Then  ' not an empty string
                    ' set manual expiry date
                    dateConfigExpiry = New Date(_startdate.Year, dtiExpirationDate.Value.Month, dtiExpirationDate.Value.Day)

                    UM4.SetAnnualLeaveExpiration(_user, _startdate.Year, dateConfigExpiry)
                Else
                    ' delete annual leave expiration
                    UM4.SetAnnualLeaveExpiration(_user, _startdate.Year, New Date(2200, 1, 1))
                End If

            End If

            ' update over the full period
            UM4.UpdateCarriedLeaveForUser(_user, StartDate.Year + 1)

            Saved = True

        End If

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub chkUseUserDefault_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseUserDefault.CheckedChanged
        ' Unchecking leaves the default date in place as the starting point for a manual edit.
        dtiExpirationDate.Enabled = Not chkUseUserDefault.Checked

        If chkUseUserDefault.Checked Then 'pre-set the default one
            If _defaultExpiryDate = New Date(2200, 1, 1) Then
                dtiExpirationDate.Value = Date.MinValue 'set empty
            Else
                Dim newExpiryDate = New Date(_startdate.Year, _defaultExpiryDate.Month, _defaultExpiryDate.Day)

                dtiExpirationDate.Value = newExpiryDate
            End If
        End If
    End Sub

    Private Sub localizeDateTimePickers(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiExpirationDate.LocalizeString
        Select Case e.Key
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = My.Resources.Resources.WORD_Clear
                e.Handled = True
            Case DevComponents.DotNetBar.LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = My.Resources.Resources.WORD_Today
                e.Handled = True
        End Select
    End Sub
End Class
