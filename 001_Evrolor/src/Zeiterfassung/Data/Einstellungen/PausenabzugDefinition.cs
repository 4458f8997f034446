using System;

namespace Evrolor.Zeiterfassung.Data.Einstellungen
{
    /// <summary>
    /// A stage of the automatic pause deduction (table TimeSettingAutoPausen): for a daily work
    /// time above azVon up to azBis hours, pausenabzug hours are deducted. Valid from gueltigVon.
    /// </summary>
    public class PausenabzugDefinition
    {
        public long id { get; set; }

        public double? azVon { get; set; }

        public double? azBis { get; set; }

        public double pausenabzug { get; set; }

        /// <summary>
        /// The deduction of the stage read before this one.
        /// </summary>
        public double pausenabzugStufeVorher { get; set; }

        public DateTime gueltigVon { get; set; }
    }

    /// <summary>
    /// The group of pause deductions, stored as its number in TimeSettingAutoPausen.gruppe:
    /// standard employees or young workers.
    /// </summary>
    public enum PausenabzugArt
    {
        Standard = 0,
        Jugendlich = 1
    }
}
