using System;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Overtime;

namespace Evrolor.Common.Core.Zeiterfassung.Interfaces
{
    /// <summary>
    /// Overtime taken out of an account: as time off (on a calendar entry) or paid out.
    /// </summary>
    public interface IZahlungAbfeiern
    {
        ulong Id { get; set; }

        Mitarbeiter Mitarbeiter { get; set; }

        string MitarbeiterFullName { get; set; }

        DateTime Tag { get; set; }

        TimeSpan Stunden { get; set; }

        TimeSpan TempKontostand { get; set; }

        UeberstundenkontoTyp Kontotyp { get; set; }

        EventTimeTypes ZeitTyp { get; set; }

        ulong CalEntryId { get; set; }

        bool Genehmigt { get; set; }

        string Genehmiger { get; set; }

        DateTime GenehmigtAm { get; set; }

        string GenehmigungKommentar { get; set; }

        bool IsFreizeitausgleich { get; }

        bool IsZahlung { get; }
    }
}
