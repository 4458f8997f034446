/*
 * Implements the time-tracking facade as one shared instance, and most of its calls go straight to
 * static data access classes such as UeberstundenDB, MitarbeiterDB and EinstellungenDB. The shared
 * state lives in other singletons: the connection string is held in SingletoneDBConnection, and a
 * change of it sets SingletoneUM and DBCache to null. Two methods do work of their own. One parses
 * text-valued global settings into typed properties, and the other combines last month's account
 * balance with this month's withdrawals.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using Evrolor.Common;
using Evrolor.Common.Core;
using Evrolor.Common.Core.Zeiterfassung;
using Evrolor.Common.Core.Zeiterfassung.Interfaces;
using Evrolor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Einstellungen;
using Evrolor.Zeiterfassung.Data.Overtime;
using EvroLor.AbsenceManagement;
using EvroLor.CommonDatabase;
using EvroLor.Utils;

namespace Evrolor.Zeiterfassung.Logic
{
    /// <summary>
    /// The facade of the time tracking, one per program, working through the data access classes
    /// of EvroLor.CommonDatabase and the absence manager that they share.
    /// </summary>
    public class SingletonBusinessFacade : AbstractBusinessFacade
    {
        /// <summary>
        /// Created by the static initializer, so Instance never returns null.
        /// </summary>
        private static readonly SingletonBusinessFacade instance = new SingletonBusinessFacade();

        private SingletonBusinessFacade()
        {
        }

        public static SingletonBusinessFacade Instance
        {
            get { return instance; }
        }

        /// <summary>
        /// Setting it points the data access classes at the database; a different database gets a
        /// new absence manager and an empty cache on next use.
        /// </summary>
        public override string ConnectionString
        {
            get { return SingletoneDBConnection.Instance.connectionString; }
            set
            {
                // Assigning the same string again does nothing, so the manager and the cache
                // survive repeated assignments.
                if (value == SingletoneDBConnection.Instance.connectionString)
                    return;
                SingletoneDBConnection.Instance.connectionString = value;
                // Nulling both drops the state that belongs to the old database. UM4Manager reads
                // SingletoneUM.Instance again on its next call.
                SingletoneUM.Instance = null;
                DBCache.Instance = null;
            }
        }

        public override AbsenceManager UM4Manager
        {
            get { return SingletoneUM.Instance.am; }
        }

        /// <summary>
        /// The company-wide settings valid now, read back in the form that
        /// EinstellungenDB.GlobaleEinstellungenSpeichern writes them.
        /// </summary>
        public override GlobaleEinstellungen ErmittleGlobaleEinstellungen()
        {
            // Id 0 with KontextTyp.Global selects the company-wide context, with the values valid
            // at this moment.
            StringHashMap werte = EinstellungenDB.GetEinstellungenFuerKontext(0, KontextTyp.Global, DateTimeOffset.Now);
            // Every setting is read as text. Convert.ToString turns null into an empty string, and
            // the helpers below treat an empty string as not set.
            Func<string, string> text = key => Convert.ToString(werte.Value(key));
            // Only the text True, in any letter case, counts as set. An empty string or any other
            // text gives false.
            Func<string, bool> ja = key => text(key).Equals(bool.TrueString, StringComparison.OrdinalIgnoreCase);
            // Empty text gives null. Any other text must parse, so a malformed stored value throws
            // FormatException here. Example: 08:30 becomes 8 h 30 min.
            Func<string, TimeSpan?> zeit = key => text(key) == "" ? (TimeSpan?)null : TimeSpan.Parse(text(key));
            // Empty text gives null. Other text is parsed with the number format of the current
            // culture.
            Func<string, decimal?> zahl = key => text(key) == "" ? (decimal?)null : decimal.Parse(text(key));

            // Setting keys and property names differ in places, for example UeberstundenMax feeds
            // UeberstundenMonatMax. Unset nullable settings stay null, while UeberstundenVerfall
            // and Ruestzeit fall back to 0. The int cast drops any fraction, so 2.7 becomes 2.
            // IstNettoZeitGlobalAktiviert is null only when its text is empty.
            GlobaleEinstellungen einstellungen = new GlobaleEinstellungen
            {
                ZeiterfassungAktiv = ja("ZeiterfassungAktiv"),
                UebergeordneteEinstellungenVerwenden = ja("UebergeordnetVerwenden"),
                UeberstundenkontoMax = (double?)zahl("UeberstundenKontoMax"),
                UeberstundenMonatMax = (double?)zahl("UeberstundenMax"),
                UeberstundenVerfall = (double)(zahl("UeberstundenVerfall") ?? 0),
                MinusstundenVerrechnen = ja("MinusstundenVerrechnen"),
                Ruestzeit = zeit("Ruestzeit") ?? TimeSpan.Zero,
                Kernarbeitszeit1Von = zeit("Kernarbeitszeit1Start"),
                Kernarbeitszeit1Bis = zeit("Kernarbeitszeit1Ende"),
                Kernarbeitszeit2Von = zeit("Kernarbeitszeit2Start"),
                Kernarbeitszeit2Bis = zeit("Kernarbeitszeit2Ende"),
                NachtarbeitVon = zeit("NachtarbeitStart"),
                NachtarbeitBis = zeit("NachtarbeitEnde"),
                NachtarbeitKennzeichnen = ja("NachtarbeitKennzeichnen"),
                SonntagsarbeitKennzeichnen = ja("SonntagsarbeitKennzeichnen"),
                MaximallohnGeringfBeschaeftigung = zahl("MaximallohnGeringfBesch"),
                Mindestlohn = zahl("Mindestlohn"),
                BerechnungsverfAutomPausenabzug = (int?)zahl("BerechnungsverfAutomPausenabzug"),
                AktTagImSaldoBeruecksichtigen = ja("AktTagImSaldoBeruecksichtigen"),
                IstNettoZeitGlobalAktiviert = text("NettozeitAktiviert") == "" ? (bool?)null : ja("NettozeitAktiviert")
            };

            // Stored with "u", that is in UTC; read back as the same instant in local time.
            if (text("ZeiterfassungAktivSeit") != "")
            {
                // The u pattern ends in Z, and AssumeUniversal gives an offset of zero.
                // ToLocalTime moves the value into the machine's time zone without changing the
                // instant.
                einstellungen.ZeiterfassungAktivSeit = DateTimeOffset.ParseExact(text("ZeiterfassungAktivSeit"), "u", CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal).ToLocalTime();
            }
            return einstellungen;
        }

        public override bool IsMonatAbgeschlossen(UeberstundenStandDesMitarbeiters stand)
        {
            return UeberstundenDB.IsMonatAbgeschlossen(stand);
        }

        public override void UeberstundenAntragSpeichern(UeberstundenAntrag antrag, bool direktgenehmigung)
        {
            UeberstundenDB.UeberstundenAntragSpeichern(antrag, direktgenehmigung);
        }

        public override bool IstSchichtbetriebAmTag(DateTime tag, Mitarbeiter mitarbeiter)
        {
            // Derived from GetWorkTimeOnDay, so it also follows the SHIFT_MODULE switch, which is
            // read again on every call.
            return GetWorkTimeOnDay(tag, mitarbeiter).Schichten.Count > 0;
        }

        /// <summary>
        /// Shifts count only while the shift module (global parameter SHIFT_MODULE) is on.
        /// </summary>
        public override WorktimeInfo GetWorkTimeOnDay(DateTime tag, Mitarbeiter mitarbeiter)
        {
            // The parameter is read on every call, and only the exact text 1 turns shifts on. Any
            // other value, including an empty one, leaves them off.
            bool schichtenModulAktiv = SQLResourcesDB.GetGlobalParameter(EnumUtil.Description(UM4GlobaleEinstellung.SHIFT_MODULE)) == "1";
            return MitarbeiterDB.GetWorktime(tag, mitarbeiter, schichtenModulAktiv);
        }

        /// <summary>
        /// The balance of the standard account at the end of last month, less what was taken off
        /// or paid out of it this month.
        /// </summary>
        public override UserAccountStats GetCurrentUserAccountStats(ZeiterfassungUser user, Dictionary<DateTime, TimeSpan> kontostaende)
        {
            // The first day of the current month. AddMonths(-1) crosses the year boundary, so
            // January leads to December of the year before.
            DateTime monat = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            StringHashMap vormonat = UeberstundenDB.GetUeberstundenkontoStandDesMitarbeitersZumMonat(user.ID, monat.AddMonths(-1));
            // An id of 0 means no balance is stored for last month, so null is returned and
            // kontostaende is left unchanged. The value must be a boxed long, because unboxing to
            // any other type throws.
            if ((long)vormonat.Value("id") == 0)
                return null;

            TimeSpan kontostand = (TimeSpan)vormonat.Value("kontostand");
            // The caller's dictionary receives last month's balance under that month's first day.
            // An existing key is overwritten.
            kontostaende[monat.AddMonths(-1)] = kontostand;
            TimeSpan entnommen = UeberstundenDB.GetUeberstundenGenommenStandardkonto(user.ID, monat)
                                 + UeberstundenDB.GetUeberstundenAusgezahltStandardkonto(user.ID, monat);
            // Example: 10 h at the end of last month, with 2 h taken off and 3 h paid out this
            // month, gives 10 − (2 + 3) = 5 h.
            return new UserAccountStats { AccumulatedWorkTimeBalance = kontostand - entnommen };
        }

        public override ObservableCollection<IZahlungAbfeiern> GetPaymentsAndLeisureBalancing(Mitarbeiter mitarbeiter, int art, DateTime? von, DateTime? bis,
            string sortierung, ListSortDirection richtung, bool sortieren)
        {
            // Filtering by employee, kind and period happens in UeberstundenDB. Sorting, when
            // sortieren asks for it, happens here in memory.
            ObservableCollection<IZahlungAbfeiern> eintraege = UeberstundenDB.GetPaymentsAndLeisureBalancing(mitarbeiter, art, von, bis);
            if (!sortieren)
                return eintraege;

            // The sort key is looked up by name among the properties of IZahlungAbfeiern, with Tag
            // when sortierung is null. The name must be one of those properties.
            PropertyDescriptor eigenschaft = TypeDescriptor.GetProperties(typeof(IZahlungAbfeiern))[sortierung ?? "Tag"];
            Func<IZahlungAbfeiern, object> wert = e => eigenschaft.GetValue(e);
            // OrderBy is stable, so entries with equal keys keep the order they came in. The
            // result is a new collection, not the one read from the database.
            return new ObservableCollection<IZahlungAbfeiern>(richtung == ListSortDirection.Ascending
                ? eintraege.OrderBy(wert) : eintraege.OrderByDescending(wert));
        }

        public override void LoeschenZahlungOderFreizeitausgleich(ulong id)
        {
            UeberstundenDB.LoeschenZahlungOderFreizeitausgleich(id);
        }

        public override ulong? GetUeberstundeneintragMitCalEntry(ulong calEntryId)
        {
            return UeberstundenDB.GetUeberstundeneintragMitCalEntry(calEntryId);
        }

        public override ArbeitszeitDefinition ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(ulong mitarbeiterId, DateTime tag)
        {
            // Passes the current connection string explicitly, so the lookup uses whichever
            // database ConnectionString last selected.
            return ArbeitszeitUtil.ErmittleArbeitszeitDefinition(mitarbeiterId, tag, ConnectionString);
        }
    }
}
