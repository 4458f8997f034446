namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A customer whose projects time is booked on (table TimeKunde); WawiID is its number in the
    /// merchandise management.
    /// </summary>
    public class Kunde
    {
        public long ID { get; set; }

        public long WawiID { get; set; }

        public string Bezeichnung { get; set; }

        public bool Aktiv { get; set; }
    }
}
