' A dialog for creating or editing a named run of consecutive days in a Datelist. The caller sets
' DateLst, and either StartDate, EndDate and DateName for a new entry or OriginalCalendarDateRange
' for an edit, before the form loads. Saving validates the fields, removes an edited range's old
' days, and adds one FIXED_DATE entry per day. It then raises Saved with the changed list and
' closes. A red highlight from validation is cleared as soon as the user changes that field.
Imports DevComponents.DotNetBar
Imports EvroLor.Utils

Public Class FormEditDatebar
    Private _dateList As EvroLor.Utils.Datelist
    Private _startDate As DateTime
    Private _endDate As DateTime
    Private _dateName As String
    Private _originalCalendarDateRange As CalendarDateRange

    Public Event Saved(ByVal dList As EvroLor.Utils.Datelist)

    Private Sub FormEditDatebar_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Puts one entry per date into dl. The first existing entry whose DateValue equals d exactly,
    ''' time of day included, is removed before the new one is appended. The loop walks the copy in
    ''' temp so that removing from dl.Dates does not change the collection being enumerated.
    ''' </summary>
    Private Sub AddDate(ByVal dl As Datelist, name As String, d As Date, id As ULong)


        Dim temp As New CalendarDateList()
        temp.AddRange(dl.Dates)
        For Each item In temp

            If item.DateValue = d Then
                dl.Dates.Remove(item)
                Exit For
            End If

        Next

        Dim c As New CalendarDate()
        c.Name = name
        c.DateValue = d
        c.ID = id
        c.CalendarDateType = "FIXED_DATE"
        dl.Dates.Add(c)
    End Sub

    ''' <summary>
    ''' Removes every entry whose date lies in the range, with both ends inclusive. Matches are
    ''' gathered first and removed afterwards, so the list is never modified while it is being
    ''' enumerated.
    ''' </summary>
    Private Sub DeleteDateRange(ByVal dl As Datelist, startDate As DateTime, endDate As DateTime)

        Dim delDates As New CalendarDateList()

        For Each item In dl.Dates
            If item.DateValue >= startDate AndAlso item.DateValue <= endDate Then
                delDates.Add(item)
            End If

        Next

        For Each item In delDates
            dl.Dates.Remove(item)
        Next
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim hasError As Boolean = False
        If String.IsNullOrWhiteSpace(txtCaption.Text) Then
            HighlighterDateBarEntry.SetHighlightColor(txtCaption, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            hasError = True
        End If

        If dtiStart.IsEmpty Then
            HighlighterDateBarEntry.SetHighlightColor(dtiStart, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            hasError = True
        End If

        If dtiEnd.IsEmpty Then
            HighlighterDateBarEntry.SetHighlightColor(dtiEnd, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            hasError = True
        End If

        ' The order check applies only in edit mode. For a new entry, an end before start passes
        ' validation, and the loop below then adds nothing.
        If _originalCalendarDateRange IsNot Nothing AndAlso Not dtiStart.IsEmpty AndAlso Not dtiEnd.IsEmpty AndAlso dtiEnd.Value < dtiStart.Value Then
            HighlighterDateBarEntry.SetHighlightColor(dtiEnd, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            hasError = True
        End If

        If hasError = False Then
            If _originalCalendarDateRange IsNot Nothing Then
                ' The old days are removed before the new ones are added. If a range of 1 to 5 Mar
                ' is shortened to 1 to 3 Mar, the entries for 4 and 5 Mar would otherwise remain
                ' in the list.
                DeleteDateRange(_dateList, _originalCalendarDateRange.StartDate.DateValue, _originalCalendarDateRange.EndDate.DateValue)

            End If

            Dim date_tmp As DateTime = dtiStart.Value
            Dim cd As CalendarDate = Nothing
            ' Both ends are inclusive: start 3 Mar and end 5 Mar add three entries (3, 4, 5). If
            ' end is before start, nothing is added; such an edit is rejected by the validation
            ' above.
            While date_tmp <= dtiEnd.Value
                cd = New CalendarDate()
                ' Every day of an edited range reuses the ID of the original start entry, while
                ' new entries all get 0.
                Dim _tmpID As ULong = 0
                If _originalCalendarDateRange IsNot Nothing Then
                    _tmpID = _originalCalendarDateRange.StartDate.ID
                End If
                ' AddDate also replaces an entry on this date that belongs to a different range.
                ' For example, a saved 3 to 5 Mar range overwrites an existing 4 Mar entry with
                ' this caption.
                AddDate(_dateList, txtCaption.Text.Trim(), date_tmp, _tmpID)
                date_tmp = date_tmp.AddDays(1)


            End While

            ' Raised only after all removals and additions have been applied to _dateList.
            RaiseEvent Saved(_dateList)
            Me.Close()

        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the controls from the edit range when one is set; otherwise it uses StartDate, EndDate
    ''' and DateName. Both branches read _dateList.DateListName, so a DateLst that is Nothing raises
    ''' a NullReferenceException on load.
    ''' </summary>
    Private Sub LoadData()

        If _originalCalendarDateRange Is Nothing Then

            Me.Text = Me.Text + " | " + _dateList.DateListName
            dtiStart.Value = _startDate
            dtiEnd.Value = _endDate
            If _dateName Is Nothing Then
                txtCaption.Text = String.Empty
            Else
                txtCaption.Text = _dateName

            End If
        Else
            Me.Text = Me.Text + " | " + _dateList.DateListName
            dtiStart.Value = _originalCalendarDateRange.StartDate.DateValue
            dtiEnd.Value = _originalCalendarDateRange.EndDate.DateValue
            txtCaption.Text = _originalCalendarDateRange.StartDate.Name
        End If

    End Sub

    Public Property DateLst() As Datelist
        Get
            Return _dateList
        End Get
        Set(ByVal value As Datelist)
            _dateList = value
        End Set
    End Property

    Public Property StartDate() As DateTime
        Get
            Return _startDate
        End Get
        Set(ByVal value As DateTime)
            _startDate = value
        End Set
    End Property
    Public Property EndDate() As DateTime
        Get
            Return _endDate
        End Get
        Set(ByVal value As DateTime)
            _endDate = value
        End Set
    End Property

    Public Property DateName() As String
        Get
            Return _dateName
        End Get
        Set(ByVal value As String)
            _dateName = value
        End Set
    End Property


    Public Property OriginalCalendarDateRange() As CalendarDateRange
        Get
            Return _originalCalendarDateRange
        End Get
        Set(ByVal value As CalendarDateRange)
            _originalCalendarDateRange = value
        End Set
    End Property

    ''' <summary>
    ''' Handlers for the date and caption controls remove the red mark that btnSave_Click set. The
    ''' user therefore sees an error only until the field is edited again.
    ''' </summary>
    Private Sub dtiStart_ValueChanged(sender As Object, e As EventArgs) Handles dtiStart.ValueChanged
        HighlighterDateBarEntry.SetHighlightColor(dtiStart, DevComponents.DotNetBar.Validator.eHighlightColor.None)
    End Sub

    Private Sub dtiEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtiEnd.ValueChanged
        HighlighterDateBarEntry.SetHighlightColor(dtiEnd, DevComponents.DotNetBar.Validator.eHighlightColor.None)
    End Sub

    Private Sub txtCaption_TextChanged(sender As Object, e As EventArgs) Handles txtCaption.TextChanged
        HighlighterDateBarEntry.SetHighlightColor(txtCaption, DevComponents.DotNetBar.Validator.eHighlightColor.None)
    End Sub

    ''' <summary>
    ''' Shared by both date pickers to supply resource texts for the calendar's Clear and Today
    ''' buttons. Any other key is left unhandled, so the control's default text is kept.
    ''' </summary>
    Private Sub localizeDateTimePickers(sender As Object, e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiEnd.LocalizeString, dtiStart.LocalizeString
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
