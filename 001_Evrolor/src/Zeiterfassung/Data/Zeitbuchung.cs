/*
 * Holds one time booking: start and end as DateTimeOffset with their own ids, plus time type,
 * project, customer and employee references. It also carries comments, billing, export and
 * deletion flags, correction data, and creator and modifier audit fields. dauer is computed from
 * bis minus von on every read, and IsPause reads the Abwesenheit flag of zeittyp.
 */
using System;
using Evrolor.Zeiterfassung.Data;

namespace Evrolor.Zeiterfassung.Data
{
    public class Zeitbuchung
    {
        public ulong id { get; set; }

        public DateTimeOffset von { get; set; }

        public ulong vonId { get; set; }

        public DateTimeOffset bis { get; set; }

        public ulong bisId { get; set; }

        public ZeitTyp zeittyp { get; set; }

        public int zeittypId { get; set; }

        public int projektId { get; set; }

        public string projekt { get; set; }

        public ulong kundeId { get; set; }

        public ulong mitarbeiterId { get; set; }

        public string mitarbeiter { get; set; }

        public string kommentar { get; set; }

        public ulong wawiIdArtikel { get; set; }

        public ulong wawiIdKunde { get; set; }

        public bool abgerechnet { get; set; }

        public bool exportiert { get; set; }

        public bool geloescht { get; set; }

        public bool AutoWorktime { get; set; }

        public bool korrekturbuchung { get; set; }

        public string kommentarKorrekturbuchung { get; set; }

        public bool wochenende { get; set; }

        public bool feiertag { get; set; }

        public User ersteller { get; set; }

        public DateTime erstellung { get; set; }

        public User aenderer { get; set; }

        public DateTime aenderung { get; set; }

        /// <summary>
        /// Recomputed on every read and stored in _dauer. DateTimeOffset subtraction compares UTC
        /// instants: von 08:00+01:00 and bis 16:30+01:00 give 8h30, while a bis left at its default
        /// gives a negative value.
        /// </summary>
        public TimeSpan dauer { 

            get {
                _dauer = bis.Subtract(von);
                return _dauer;
            }
        }

        private TimeSpan _dauer;

        private TimeSpan _pausendauerIncl;

        /// <summary>
        /// Requires zeittyp to be set. Any time type with Abwesenheit true counts as a pause here.
        /// </summary>
        public bool IsPause
        {
            get
            {
                return zeittyp.Abwesenheit;
            }
        }
    }
}
