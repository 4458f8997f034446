using System;
using Evrolor.Common.Resources;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A log entry of the time tracking (table TimeLog), with the context it is about and the user
    /// who wrote it.
    /// </summary>
    public class Protokoll
    {
        public string Text { get; set; }

        public LogKategorie Kategorie { get; set; }

        public LogKontextTyp KontextTyp { get; set; }

        public ulong KontextId { get; set; }

        public ulong Benutzer { get; set; }

        public DateTime Datum { get; set; }
    }
}
