namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A project that time is booked on (table TimeTableProject).
    /// </summary>
    public class Projekt
    {
        public int Id { get; set; }

        public string Bezeichnung { get; set; }

        public bool Aktiv { get; set; }
    }
}
