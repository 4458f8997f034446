/*
 * Holds the name of the TimeSetting table, the keys for individual time settings, and the names of
 * two overtime tables as string constants. Code that reads or writes settings can reference these
 * constants instead of repeating the literals.
 */
using System;

namespace Evrolor.CommonDatabase.Core
{
    /// <summary>
    /// Every member is a const, so the compiler copies its value into each assembly that references
    /// it. Changing a value therefore takes effect only after those assemblies are rebuilt.
    /// </summary>
    public class DBConst
    {
        #region Items in TimeSetting

        /// <summary>
        /// The EINSTELLUNG_ constants in this region are key strings, so each must match the stored
        /// key character for character.
        /// </summary>
        public const String TABLE_EINSTELLUNG = "TimeSetting";

        public const String EINSTELLUNG_UEBERGEORDNETE_EINSTELLUNGEN_VERWENDEN = "UebergeordnetVerwenden";
        public const String EINSTELLUNG_UEBERSTUNDEN_MAXIMAL = "UeberstundenMax";
        public const String EINSTELLUNG_UEBERSTUNDEN_VERFALL = "UeberstundenVerfall";
        public const String EINSTELLUNG_UEBERSTUNDEN_KONTO_MAXIMAL = "UeberstundenKontoMax";
        public const String EINSTELLUNG_MINUSSTUNDEN_VERRECHNEN = "MinusstundenVerrechnen";
        public const String EINSTELLUNG_AKT_TAG_IM_SALDO_BERUECKSICHTIGEN = "AktTagImSaldoBeruecksichtigen";
        public const String EINSTELLUNG_JUGENDLICHER = "Jugendlicher";
        public const String EINSTELLUNG_MUTTER = "Mutter";
        public const String EINSTELLUNG_SOZIALVERSICHERUNGSPFLICHT = "Sozialversicherungspflicht";
        public const String EINSTELLUNG_MINDESTLOHNPFLICHT = "Mindestlohnpflicht";
        public const String EINSTELLUNG_KLEINSTARBEITNEHMER = "Kleinstarbeitnehmer";
        public const String EINSTELLUNG_RUESTZEIT = "Ruestzeit";
        public const String EINSTELLUNG_ZEITERFASSUNG_AKTIV = "ZeiterfassungAktiv";
        public const String EINSTELLUNG_ZEITERFASSUNG_AKTIV_SEIT = "ZeiterfassungAktivSeit";
        public const String EINSTELLUNG_NACHTARBEIT_START = "NachtarbeitStart";
        public const String EINSTELLUNG_NACHTARBEIT_ENDE = "NachtarbeitEnde";
        public const String EINSTELLUNG_NACHTARBEIT_KENNZ = "NachtarbeitKennzeichnen";
        public const String EINSTELLUNG_SONNTAGSARBEIT_KENNZ = "SonntagsarbeitKennzeichnen";
        public const String EINSTELLUNG_MAXIMALLOHN_GERINGF_BESCH = "MaximallohnGeringfBesch";
        public const String EINSTELLUNG_MINDESTLOHN = "Mindestlohn";

        /// <summary>
        /// Unlike the keys around it, these two constants are table names.
        /// </summary>
        public const String TABLE_UEBERSTUNDEN = "TimeUeberstunden";
        public const String TABLE_UEBERSTUNDEN_SONDERKONTO = "TimeUeberstundenSonderkonto";

        /// <summary>
        /// Grouped with the table names but prefixed like the setting keys above, so it is read as
        /// a setting key.
        /// </summary>
        public const String EINSTELLUNG_LETZTE_NAECHTLICHE_PRUEFUNG = "LetzteNachtpruefung";
        public const String EINSTELLUNG_KERNARBEITSZEIT_1_START = "Kernarbeitszeit1Start";
        public const String EINSTELLUNG_KERNARBEITSZEIT_1_ENDE = "Kernarbeitszeit1Ende";
        public const String EINSTELLUNG_KERNARBEITSZEIT_2_START = "Kernarbeitszeit2Start";
        public const String EINSTELLUNG_KERNARBEITSZEIT_2_ENDE = "Kernarbeitszeit2Ende";
        public const String EINSTELLUNG_BERECHNUNGSVERF_AUTOM_PAUSENABZUG = "BerechnungsverfAutomPausenabzug";
        public const String EINSTELLUNG_NETTOZEIT_AKTIV = "NettozeitAktiv";
        public const String EINSTELLUNG_NETTOZEIT_VON = "NettozeitVon";
        public const String EINSTELLUNG_NETTOZEIT_BIS = "NettozeitBis";
        public const String EINSTELLUNG_NETTOZEIT_IST_GLOBAL_AKTIVIERT = "NettozeitAktiviert";

        #endregion
    }
}
