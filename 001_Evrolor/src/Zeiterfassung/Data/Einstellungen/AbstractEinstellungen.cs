using System;

namespace Evrolor.Zeiterfassung.Data.Einstellungen
{
    /// <summary>
    /// Time-tracking settings that the whole company, a department and an employee each have
    /// (table TimeSetting). Hours are given as decimal hours.
    /// </summary>
    public abstract class AbstractEinstellungen
    {
        public bool ZeiterfassungAktiv { get; set; }

        public DateTimeOffset? ZeiterfassungAktivSeit { get; set; }

        /// <summary>
        /// True when the settings of the level above apply instead of these.
        /// </summary>
        public bool UebergeordneteEinstellungenVerwenden { get; set; }

        public double? UeberstundenkontoMax { get; set; }

        public double? UeberstundenMonatMax { get; set; }

        public double UeberstundenVerfall { get; set; }

        public bool MinusstundenVerrechnen { get; set; }

        public TimeSpan Ruestzeit { get; set; }

        public TimeSpan? Kernarbeitszeit1Von { get; set; }

        public TimeSpan? Kernarbeitszeit1Bis { get; set; }

        public TimeSpan? Kernarbeitszeit2Von { get; set; }

        public TimeSpan? Kernarbeitszeit2Bis { get; set; }
    }
}
