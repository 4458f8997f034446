using System;
using Evrolor.Common.Resources;

namespace Evrolor.Common.Filter
{
    /// <summary>
    /// Filter for log entries: text contained, category ((LogKategorie)(-1) for information and
    /// warnings alike) and optional date bounds.
    /// </summary>
    public class LogFilter
    {
        public string Text { get; set; }

        public LogKategorie Kategorie { get; set; }

        public DateTime? Von { get; set; }

        public DateTime? Bis { get; set; }
    }
}
