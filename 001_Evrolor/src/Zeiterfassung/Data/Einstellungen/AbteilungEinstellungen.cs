using System;

namespace Evrolor.Zeiterfassung.Data.Einstellungen
{
    /// <summary>
    /// The time-tracking settings of a department, with the window of its net time.
    /// </summary>
    public class AbteilungEinstellungen : AbstractEinstellungen
    {
        public TimeSpan NettoZeitVon { get; set; }

        public TimeSpan NettoZeitBis { get; set; }
    }
}
