namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// The reserved time-table type IDs (TimeTableType.CHECKIN_CHECKOUT_TYPE_VALUE and
    /// PAUSE_TYPE_VALUE).
    /// </summary>
    public enum TimeTableTypes
    {
        Work = TimeTableType.CHECKIN_CHECKOUT_TYPE_VALUE,
        Pause = TimeTableType.PAUSE_TYPE_VALUE
    }
}
