/*
 * Holds a single time-tracking stamp: user, customer, project and type ids, the instant, whether
 * it starts or ends an interval, and correction details with comments and status.
 */
using System;

namespace Evrolor.Zeiterfassung.Data
{
    public class ZeiterfassungZeitstempel
    {
        public long Id { get; set; }

        public ulong UserId { get; set; }

        public ulong KundeId { get; set; }

        public int ProjektId { get; set; }

        public int TimeTableTypeId { get; set; }

        public TimeTableProject Projekt { get; set; }

        public DateTimeOffset TimeStamp { get; set; }

        public bool IstStart { get; set; }

        /// <summary>
        /// Derived from KorrigiertVon: any non-zero id marks the stamp as corrected and 0 means
        /// uncorrected, so a correction must set KorrigiertVon for this to turn true.
        /// </summary>
        public bool IstKorrigiert
        {
            get
            {
                return KorrigiertVon != 0;
            }
        }


        public ulong KorrigiertVon { get; set; }

        public DateTimeOffset KorrekturDatum { get; set; }


        public string Kommentar { get; set; }


        public string KorrekturKommentar { get; set; }


        /// <summary>
        /// Nullable, so a stamp can carry no correction status at all.
        /// </summary>
        public TimeTableActionStates? KorrekturStatus { get; set; }

        public string KorrekturMitarbeiter { get; set; }

        public bool AutoWorktime { get; set; }
    }
}
