''' <summary>
''' Date helpers that the panels call on plain numbers.
''' </summary>
Public Module DateExtensions

    ''' <summary>
    ''' Easter Sunday of the year.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetEasterOfYear(ByVal year As Integer) As Date
        Return CalendarDate.EasterSunday(year)
    End Function

End Module
