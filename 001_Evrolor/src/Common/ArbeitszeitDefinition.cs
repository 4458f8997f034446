using System;
using EvroLor.Utils;

namespace Evrolor.Common
{
    /// <summary>
    /// An employee's work time on a weekday valid from a date on (historized work times): WorkTime
    /// in hours, of which Prozentual percent count.
    /// </summary>
    public class ArbeitszeitDefinition
    {
        public ulong userID { get; set; }

        public WorkWeekDay WeekDay { get; set; }

        public DateTime ValidFrom { get; set; }

        public bool HistArbeitszeitDef { get; set; }

        public double WorkTime { get; set; }

        public int Prozentual { get; set; }

        /// <summary>
        /// The work time in minutes: 7.5 hours give 450.
        /// </summary>
        public decimal Minuten()
        {
            return (decimal)WorkTime * 60;
        }

        /// <summary>
        /// The minutes that count at Prozentual percent: 450 at 50 percent give 225.
        /// </summary>
        public decimal BerechnetTimeInMinuten()
        {
            return Minuten() * Prozentual / 100;
        }
    }
}
