using System.Collections.Generic;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A department (organisational unit) with the employees loaded into it.
    /// </summary>
    public class Abteilung
    {
        public int ID { get; set; }

        public string Bezeichnung { get; set; }

        public List<Mitarbeiter> Mitarbeiter { get; } = new List<Mitarbeiter>();
    }
}
