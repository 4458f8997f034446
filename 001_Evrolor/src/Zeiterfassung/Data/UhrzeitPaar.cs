using System;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A span from a clock time to a clock time (work time or pause of a time profile). Only the
    /// time of day counts until the pair is placed on a date; a Bis before Von runs past midnight.
    /// </summary>
    public class UhrzeitPaar
    {
        public UhrzeitPaar()
        {
        }

        public UhrzeitPaar(DateTime? von, DateTime? bis)
        {
            this.Von = von;
            this.Bis = bis;
        }

        public DateTime? Von { get; set; }

        public DateTime? Bis { get; set; }

        /// <summary>
        /// True when both times are set.
        /// </summary>
        public bool IstGueltig()
        {
            return Von.HasValue && Bis.HasValue;
        }

        /// <summary>
        /// Length in minutes, 0 for a pair that is not valid. 22:00 to 06:00 gives 480.
        /// </summary>
        public decimal GetMinuten()
        {
            if (!IstGueltig())
                return 0;
            TimeSpan dauer = Bis.Value - Von.Value;
            if (dauer < TimeSpan.Zero)
                dauer += TimeSpan.FromDays(1);
            return (decimal)dauer.TotalMinutes;
        }
    }
}
