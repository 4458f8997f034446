/*
 * Plain data holder for an overtime request: the employee and logged-in user ids, date, account
 * type, a temporary balance, entry kind, hours, comment, time of day and an optional calendar
 * entry id.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Overtime
{
    public class UeberstundenAntrag
    {
        public ulong MitarbeiterId { get; set; }
        public ulong MitarbeiterAngemeldetId { get; set; }
        public DateTime Datum { get; set; }       // Datum des Antrages
        public UeberstundenkontoTyp KontoTyp { get; set; }  // Auswahl aus Standard oder Sonder
        public TimeSpan TempKontostand { get; set; }
        public UberstundenEintragArt EntnahmeArt { get; set; }

        public TimeSpan Stunden { get; set; }
        public string Kommentar { get; set; }

        public EventTimeTypes Tageszeit { get; set; }
        /// <summary>
        /// Nullable, so a request can exist without a linked calendar entry.
        /// </summary>
        public ulong? CalendarEntryId { get; set; }
    }
}
