namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Search criteria for employees: active ones, hidden (passive) ones, or both.
    /// </summary>
    public class MitarbeiterSuche
    {
        public bool aktiv { get; set; }

        public bool passiv { get; set; }
    }
}
