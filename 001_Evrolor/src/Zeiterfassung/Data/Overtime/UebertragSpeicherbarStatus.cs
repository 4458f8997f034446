/*
 * Result holder: a success flag plus an UebertragSpeicherbarStatusFehler value.
 */
namespace Evrolor.Zeiterfassung.Data.Overtime
{
    public class UebertragSpeicherbarStatus
    {
        public bool Erfolgreich { get; set; }

        public UebertragSpeicherbarStatusFehler Fehler { get; set; }
    }
}
