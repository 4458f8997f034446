namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A group of employees or shifts (table Gruppe).
    /// </summary>
    public class Gruppe
    {
        public ulong Id { get; set; }

        public GruppenTyp Typ { get; set; }

        public bool Aktiv { get; set; }

        public string Bezeichnung { get; set; }

        public string Kommentar { get; set; }
    }

    /// <summary>
    /// Kind of a group, stored as its number in Gruppe.typId.
    /// </summary>
    public enum GruppenTyp
    {
    }
}
