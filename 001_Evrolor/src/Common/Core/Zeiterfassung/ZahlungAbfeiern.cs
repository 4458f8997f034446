/*
 * Overtime taken from an account comes in two kinds: Abfeiern for time off and Zahlung for
 * payment. The abstract base holds the data both kinds share, such as employee, day, hours,
 * account type, linked calendar entry and approval. It leaves only the two kind flags to the
 * subclasses, and each subclass returns fixed values for them.
 */
using System;
using Evrolor.Common.Core.Zeiterfassung.Interfaces;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Overtime;

namespace Evrolor.Common.Core.Zeiterfassung
{
    /// <summary>
    /// The members of an overtime withdrawal that time off and payment share.
    /// </summary>
    public abstract class ZahlungAbfeiern : IZahlungAbfeiern
    {
        public ulong Id { get; set; }

        public Mitarbeiter Mitarbeiter { get; set; }

        public string MitarbeiterFullName { get; set; }

        public DateTime Tag { get; set; }

        public TimeSpan Stunden { get; set; }

        public TimeSpan TempKontostand { get; set; }

        public UeberstundenkontoTyp Kontotyp { get; set; }

        public EventTimeTypes ZeitTyp { get; set; }

        public ulong CalEntryId { get; set; }

        public bool Genehmigt { get; set; }

        public string Genehmiger { get; set; }

        public DateTime GenehmigtAm { get; set; }

        public string GenehmigungKommentar { get; set; }

        /// <summary>
        /// Each subclass shown returns true for exactly one of IsFreizeitausgleich and IsZahlung,
        /// so either flag alone tells the kind; a new subclass should keep them opposite.
        /// </summary>
        public abstract bool IsFreizeitausgleich { get; }

        public abstract bool IsZahlung { get; }
    }

    /// <summary>
    /// Overtime taken as time off (Freizeitausgleich) on a calendar entry.
    /// </summary>
    public class Abfeiern : ZahlungAbfeiern
    {
        public override bool IsFreizeitausgleich
        {
            get { return true; }
        }

        public override bool IsZahlung
        {
            get { return false; }
        }
    }

    /// <summary>
    /// Overtime paid out.
    /// </summary>
    public class Zahlung : ZahlungAbfeiern
    {
        public override bool IsFreizeitausgleich
        {
            get { return false; }
        }

        public override bool IsZahlung
        {
            get { return true; }
        }
    }
}
