using System;
using System.Collections.Generic;

namespace Evrolor.Zeiterfassung.Data.Import
{
    /// <summary>
    /// What an import has written: the IDs of the new time stamps by day.
    /// </summary>
    public class ImportSyncInfo
    {
        public Dictionary<DateTimeOffset, List<long>> zeitstempel { get; set; } = new Dictionary<DateTimeOffset, List<long>>();
    }
}
