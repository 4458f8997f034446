using System;

namespace Evrolor.Zeiterfassung.Data.Einstellungen
{
    /// <summary>
    /// The automatic start of work time (table TimeSettingAutoWorktime): the clock time von,
    /// valid from gueltigVon.
    /// </summary>
    public class AutoWorktimeDefinition
    {
        public long id { get; set; }

        public TimeSpan von { get; set; }

        public DateTime gueltigVon { get; set; }
    }
}
