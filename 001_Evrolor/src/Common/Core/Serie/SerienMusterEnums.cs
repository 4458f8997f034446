namespace Evrolor.Common.Core.Serie
{
    /// <summary>
    /// Recurrence pattern of a serial entry (CalendarEntrySeriaDefinition.SerienMuster).
    /// </summary>
    public enum SerienMusterEnum
    {
    }

    /// <summary>
    /// Sub-choice of the daily pattern.
    /// </summary>
    public enum EveryDayEnum
    {
    }

    /// <summary>
    /// Sub-choice of the monthly pattern.
    /// </summary>
    public enum OnMonthlyByEnum
    {
    }

    /// <summary>
    /// How the end of a series is given.
    /// </summary>
    public enum EndDateTypCalculateEnum
    {
    }
}
