using System;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A time profile (table Zeitprofil): the work time of each weekday and up to two pauses.
    /// Times that are not set are empty pairs.
    /// </summary>
    public class Zeitprofil : IKontext
    {
        public KontextTyp KtxTyp { get; set; } = KontextTyp.Zeitprofil;

        public ulong KtxId { get; set; }

        public ulong ZeitprofilId { get; set; }

        public string Bezeichnung { get; set; }

        public string Kurzbezeichnung { get; set; }

        public string Kommentar { get; set; }

        public bool Aktiv { get; set; }

        /// <summary>
        /// False for profiles that stand for time off rather than work time.
        /// </summary>
        public bool Arbeitszeit { get; set; }

        public bool VorrangFeiertage { get; set; }

        public bool VorrangSonntag { get; set; }

        public UhrzeitPaar AZMontag { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar AZDienstag { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar AZMittwoch { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar AZDonnerstag { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar AZFreitag { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar AZSamstag { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar AZSonntag { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar Pause { get; set; } = new UhrzeitPaar();

        public UhrzeitPaar Pause2 { get; set; } = new UhrzeitPaar();

        public int? Dauer { get; set; }

        public int ZeitprofilPrio { get; set; }

        /// <summary>
        /// The work time pair of that weekday.
        /// </summary>
        internal UhrzeitPaar GetArbeitszeit(DayOfWeek tag)
        {
            switch (tag)
            {
                case DayOfWeek.Monday: return AZMontag;
                case DayOfWeek.Tuesday: return AZDienstag;
                case DayOfWeek.Wednesday: return AZMittwoch;
                case DayOfWeek.Thursday: return AZDonnerstag;
                case DayOfWeek.Friday: return AZFreitag;
                case DayOfWeek.Saturday: return AZSamstag;
                default: return AZSonntag;
            }
        }
    }
}
