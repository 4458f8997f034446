namespace EvroLor.Common
{
    /// <summary>
    /// DateList.dateListTypeID as the import tool writes it; the values are those of
    /// EvroLor.Utils.DateListType.
    /// </summary>
    public enum CalendarDateListType
    {
        RegionCalendar = EvroLor.Utils.DateListType.RegionCalendar
    }
}
