using System;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A time profile assigned to a group: the shift that the group's employees work while the
    /// assignment is valid.
    /// </summary>
    public class Schicht : GruppenKontext
    {
        private readonly Zeitprofil zeitprofil;

        public Schicht(Zeitprofil zeitprofil)
            : base(KontextTyp.Zeitprofil, zeitprofil.KtxId)
        {
            this.zeitprofil = zeitprofil;
        }

        public bool Arbeitszeit
        {
            get { return zeitprofil.Arbeitszeit; }
        }

        public bool VorrangFeiertage
        {
            get { return zeitprofil.VorrangFeiertage; }
        }

        public UhrzeitPaar Pause
        {
            get { return zeitprofil.Pause; }
        }

        public UhrzeitPaar Pause2
        {
            get { return zeitprofil.Pause2; }
        }

        public int ZeitprofilPrio
        {
            get { return zeitprofil.ZeitprofilPrio; }
        }

        /// <summary>
        /// A copy of the profile's work time on the weekday of tag, or null when the profile sets
        /// none for that day.
        /// </summary>
        public UhrzeitPaar GetZeitdefinition(DateTime tag)
        {
            UhrzeitPaar paar = zeitprofil.GetArbeitszeit(tag.DayOfWeek);
            return paar != null && paar.IstGueltig() ? new UhrzeitPaar(paar.Von, paar.Bis) : null;
        }
    }
}
