/*
 * Adds the settings that only the company level has: the night-work window and its marking, Sunday
 * marking, wage bounds, the pause-deduction method and the net-time switch.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Einstellungen
{
    /// <summary>
    /// The company-wide time-tracking settings (context KontextTyp.Global).
    /// </summary>
    public class GlobaleEinstellungen : AbstractEinstellungen
    {
        /// <summary>
        /// The night-work window is given as two times of day; both bounds are nullable, so no
        /// window may be set.
        /// </summary>
        public TimeSpan? NachtarbeitVon { get; set; }

        public TimeSpan? NachtarbeitBis { get; set; }

        public bool NachtarbeitKennzeichnen { get; set; }

        public bool SonntagsarbeitKennzeichnen { get; set; }

        public decimal? MaximallohnGeringfBeschaeftigung { get; set; }

        public decimal? Mindestlohn { get; set; }

        public int? BerechnungsverfAutomPausenabzug { get; set; }

        public bool AktTagImSaldoBeruecksichtigen { get; set; }

        /// <summary>
        /// Nullable, so the net-time switch can also be left unset, which is distinct from false.
        /// </summary>
        public bool? IstNettoZeitGlobalAktiviert { get; set; }
    }
}
