namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A time-table type offered as an article: with article number and merchandise management ID
    /// when it was imported from there.
    /// </summary>
    public class Artikel : TimeTableType
    {
        public string ArtikelNummer { get; set; }

        public long WawiID { get; set; }
    }
}
