''' <summary>
''' Holds a calendar entry ID together with a flag telling whether that entry counts as overtime.
''' </summary>
Friend Class ImportedEntryInfo
    Public CalendarEntryID As ULong
    Public IsOvertime As Boolean

    Sub New(entryID As ULong, isOvertimeEntry As Boolean)
        Me.CalendarEntryID = entryID
        Me.IsOvertime = isOvertimeEntry
    End Sub
End Class
