using System;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Part of the day a calendar event covers. The upper-case names are the same values under the
    /// names that the conversions from the absence manager use.
    /// </summary>
    public enum EventTimeTypes
    {
        AllDay = 0,
        MorningEntry = 1,
        AfternoonEntry = 2,
        LengthInTimeUnits = 3,
        StartEnd = 4,
        OVERTIME = 5,
        UEBERSTUNDENZAHLUNG = 6,
        ALLDAY = AllDay,
        MORNING = MorningEntry,
        AFTERNOON = AfternoonEntry
    }

    /// <summary>
    /// Class of a calendar event: One combined with a category and On (presence) or Off
    /// (absence). ZeDays and ZeTimeFromTo are the time-account absences by days and by hours.
    /// </summary>
    [Flags]
    public enum EventClass
    {
        NotSet = 0,
        One = 1,
        On = 2,
        Off = 4,
        Work = 8,
        Sick = 16,
        TimeaccountDays = 32,
        TimeaccountHours = 64,
        TIMEACCOUNT = 128,
        ZeDays = One | TimeaccountDays | Off,
        ZeTimeFromTo = One | TimeaccountHours | Off
    }
}
