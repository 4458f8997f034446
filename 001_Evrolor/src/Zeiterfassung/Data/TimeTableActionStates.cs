namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// State of a change request on a time-table entry, stored as its number in
    /// TimeTableActions.actionState.
    /// </summary>
    public enum TimeTableActionStates
    {
        Pending = 0,
        ApprovedAL = 1,
        ApprovedHR = 2,
        Executed = 3,
        Rejected = 4,
        CancelledByRequester = 5
    }

    /// <summary>
    /// Kind of change request on a time-table entry, stored as its number in
    /// TimeTableActions.actionType.
    /// </summary>
    public enum TimeTableActionTypes
    {
    }
}
