using System.Collections.Generic;
using Evrolor.Zeiterfassung.Data;

namespace Evrolor.Common.Core
{
    /// <summary>
    /// Planned work time of an employee on a day from the shift model: the minutes, null when no
    /// shift applies, and the shifts they come from.
    /// </summary>
    public class WorktimeInfo
    {
        public decimal? Worktime { get; set; }

        public List<Schicht> Schichten { get; } = new List<Schicht>();
    }
}
