''' <summary>
''' Wraps a CalendarDate for display, exposing the wrapped value, its ID and a text label built from
''' its name and its holiday date in the current year.
''' </summary>
Public Class CalendarDateComboItem

    Private _calDate As EvroLor.Utils.CalendarDate

    Public Sub New(ByVal value As EvroLor.Utils.CalendarDate)
        _calDate = value
    End Sub

    Public ReadOnly Property CalDate() As EvroLor.Utils.CalendarDate
        Get
            Return _calDate
        End Get
    End Property

    Public ReadOnly Property Text() As String
        Get
            ' The date is recomputed from DateTime.Now on every read, so the label follows the
            ' system year.
            Return _calDate.Name & _
                   " (" & _calDate.GetHolidayValue(DateTime.Now.Year()).ToShortDateString & ")"
        End Get
    End Property

    Public ReadOnly Property ID() As ULong
        Get
            Return _calDate.ID
        End Get
    End Property

End Class
