namespace Evrolor.Zeiterfassung.Data.Einstellungen
{
    /// <summary>
    /// The time-tracking settings of an employee.
    /// </summary>
    public class MitarbeiterEinstellungen : AbstractEinstellungen
    {
        public bool Jugendlicher { get; set; }

        public bool Mutter { get; set; }

        public bool Sozialversicherungspflicht { get; set; }

        public bool NettoZeitAktiv { get; set; }
    }
}
