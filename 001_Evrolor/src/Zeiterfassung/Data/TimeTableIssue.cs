namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Severity of a time-table issue, derived from its number by TimeTableIssuesExtensions.
    /// </summary>
    public enum IssueLevel
    {
        Other,
        None,
        Information,
        BusinessWarning,
        BusinessError,
        SystemWarning,
        SystemError
    }

    /// <summary>
    /// Issue found on a time-table entry; its number falls in the band of its IssueLevel.
    /// </summary>
    public enum TimeTableIssue
    {
    }

    /// <summary>
    /// Issue found on a time-table day; numbered in the same bands as TimeTableIssue.
    /// </summary>
    public enum TimeTableDayIssue
    {
    }
}
