using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using Evrolor.Common;
using Evrolor.Common.Core;
using Evrolor.Common.Core.Zeiterfassung;
using Evrolor.Common.Core.Zeiterfassung.Interfaces;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Einstellungen;
using Evrolor.Zeiterfassung.Data.Overtime;
using EvroLor.AbsenceManagement;

namespace Evrolor.Zeiterfassung.Logic
{
    /// <summary>
    /// What the leave manager and its controls ask of the time tracking: its settings, closed
    /// months, overtime withdrawals and the planned work time of employees.
    /// </summary>
    public abstract class AbstractBusinessFacade
    {
        /// <summary>
        /// The database of the time tracking and of the absence manager.
        /// </summary>
        public abstract string ConnectionString { get; set; }

        /// <summary>
        /// The absence manager that works on that database.
        /// </summary>
        public abstract AbsenceManager UM4Manager { get; }

        public abstract GlobaleEinstellungen ErmittleGlobaleEinstellungen();

        /// <summary>
        /// True when the month of stand.Monat is closed on the account of stand.KontoTyp.
        /// </summary>
        public abstract bool IsMonatAbgeschlossen(UeberstundenStandDesMitarbeiters stand);

        public abstract void UeberstundenAntragSpeichern(UeberstundenAntrag antrag, bool direktgenehmigung);

        /// <summary>
        /// True when a shift of the shift model applies to the employee on that day.
        /// </summary>
        public abstract bool IstSchichtbetriebAmTag(DateTime tag, Mitarbeiter mitarbeiter);

        /// <summary>
        /// The employee's planned minutes on that day from the shift model; Worktime is null when
        /// no shift applies.
        /// </summary>
        public abstract WorktimeInfo GetWorkTimeOnDay(DateTime tag, Mitarbeiter mitarbeiter);

        /// <summary>
        /// The user's overtime balance; null when his account holds no month yet. kontostaende
        /// receives the month balances it is built from.
        /// </summary>
        public abstract UserAccountStats GetCurrentUserAccountStats(ZeiterfassungUser user, Dictionary<DateTime, TimeSpan> kontostaende);

        /// <summary>
        /// Approved overtime withdrawals (art 1 time off, 2 payment, 0 both) of the employee, or of
        /// all when mitarbeiter is null, from von to bis; sorted by the named property when
        /// sortieren is set.
        /// </summary>
        public abstract ObservableCollection<IZahlungAbfeiern> GetPaymentsAndLeisureBalancing(Mitarbeiter mitarbeiter, int art, DateTime? von, DateTime? bis,
            string sortierung, ListSortDirection richtung, bool sortieren);

        public abstract void LoeschenZahlungOderFreizeitausgleich(ulong id);

        /// <summary>
        /// The overtime withdrawal that belongs to the calendar entry; null when there is none.
        /// </summary>
        public abstract ulong? GetUeberstundeneintragMitCalEntry(ulong calEntryId);

        /// <summary>
        /// The employee's work time on the weekday of tag from his historical working week valid
        /// on that day.
        /// </summary>
        public abstract ArbeitszeitDefinition ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(ulong mitarbeiterId, DateTime tag);
    }
}
