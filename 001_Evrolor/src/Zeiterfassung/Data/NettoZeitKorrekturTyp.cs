namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// How a time-table entry was corrected by the net-time rule (settings NettozeitVon /
    /// NettozeitBis).
    /// </summary>
    public enum NettoZeitKorrekturTyp
    {
    }
}
