/*
 * Gathers fixed report strings in one class: two folder names, report template file names ending
 * in .mrt, temporary PDF names and key strings grouped by prefix, such as METADATEN_ and
 * MOB_SPALTE_. Only constants are declared, so there is no state and no call order. The compiler
 * copies each const value into every assembly that reads it, so a changed value reaches other
 * assemblies only after they are rebuilt. Values repeat across groups and casing varies, so a
 * value can't be derived from its constant's name.
 */
using System;


namespace Evrolor.Common.Core.Zeiterfassung.Berichte
{
    /// <summary>
    /// Const fields are implicitly static, so they are read as BerichtConst.NAME, and an instance
    /// of this class carries nothing.
    /// </summary>
    public class BerichtConst
    {
        /// <summary>
        /// Neuer Berichtsordner. "C:\ProgramData\Evrolor4\Zeiterfassung\Reports\ZEReports\Berichte"
        /// </summary>
        public const string ZEREPORTS_SUBDIR = "ZEReports";
        /// <summary>
        /// Unterordnerstruktur zur Productstruktur
        /// </summary>
        public const string SUITE_REPORT_SUBDIR = "Berichte";

        #region Dateinamen_Zeiterfassung
        /// <summary>
        /// These are bare file names with no folder, so a caller has to join each one with a path,
        /// for example Path.Combine(folder, STANDARD_MONATSBERICHT_FILENAME). Three of the eighteen
        /// start with "report" and the rest don't, so the names follow no common pattern.
        /// </summary>
        public const string STANDARD_MONATSBERICHT_FILENAME = "StandardMonatsbericht.mrt";
        public const string STANDARD_ABTEILUNGSBERICHT_FILENAME = "StandardAbteilungsbericht.mrt";
        public const string JAHRESVERLAUF_MITARBEITER_BERICHT_FILENAME = "JahresverlaufKontostaende.mrt";
        public const string JAHRESVERLAUF_ABTEILUNGEN_BERICHT_FILENAME = "JahresverlaufAbteilungenKontostaende.mrt";
        public const string ZAHLUNGSUEBERSICHT_BERICHT_FILENAME = "Zahlungsuebersicht.mrt";
        public const string MONATLICH_ANWESENHEIT_ABWESEHEIT_BERICHT_FILENAME = "MonatlichAnwesenheitAbwesenheit.mrt";
        public const string WOCHENTLICH_KLEINSTARBEITNEHMER_FILENAME = "WochentlichKleinstarbeitnehmer.mrt";
        public const string BERICHT_PROTOKOLLE_FILENAME = "Protokolle.mrt";
        public const string BERICHT_KAPAZITAETSPLANUNG_FILENAME = "Kapazitaetsplanung.mrt";
        public const string BERICHT_ANTRAGSFORMULAR_FILENAME = "reportAntragsformular.mrt";
        public const string BERICHT_KRANKHEITSTAGE_FILENAME = "Krankheitstage.mrt";
        public const string BERICHT_GEBURTSTAG_FILENAME = "Geburtstagsliste.mrt";
        public const string BERICHT_JUBILAEUM_FILENAME = "Jubilaeumsliste.mrt";
        public const string BERICHT_STAMMDATEN_FILENAME = "Stammdaten.mrt";
        public const string BERICHT_MITARBEITERLISTE_FILENAME = "reportMitarbeiterliste.mrt";
        public const string BERICHT_RESTURLAUB_FILENAME = "reportResturlaub.mrt";
        public const string BERICHT_URLAUBSUEBERSICHT_FILENAME = "Urlaubsuebersicht.mrt";
        /// <summary>
        /// This constant is spelled SELEKTIONEINTRAGE, while the column keys at the end use
        /// SELEKTIONEINTRAEGE_, so a text search for one spelling misses the other.
        /// </summary>
        public const string BERICHT_SELEKTIONEINTRAGE_FILENAME = "SelektionEintraege.mrt";
        #endregion Dateinamen_Zeiterfassung

        /// <summary>
        /// Name Pdf Temporär
        /// </summary>
        public const string TMP_PDF_NAME = "TmpMonatsbericht.pdf";
        /// <summary>
        /// Like TMP_PDF_NAME, this is a fixed name, so two outputs written to the same folder share
        /// one file name unless the caller varies the folder.
        /// </summary>
        public const string TMP_ZAHLUNGSUEBERSICHT_PDF_NAME = "TmpZahlungsuebersicht.pdf";

        public const string TMP_MONATLICH_ABW_ANW_PDF_NAME = "TmpMonatlichAbwAnw.pdf";
        /// <summary>
        /// Unlike the other temporary names, this one has no Tmp prefix, and it equals
        /// WOCHENTLICH_KLEINSTARBEITNEHMER_FILENAME except for .pdf in place of .mrt.
        /// </summary>
        public const string TMP_WOCHENTLICH_KLEINSTARBEITNEHMER_PDF_NAME = "WochentlichKleinstarbeitnehmer.pdf";
        public const string TMP_MONATS_KALENDAR_PDF_NAME = "TmpMonatsKalendar.pdf";


        /// <summary>
        /// Casing is mixed: most values are PascalCase, but METADATEN_KW is "kw" and METADATEN_JAHR
        /// is "jahr". string.Equals and Dictionary&lt;string, T&gt; compare case-sensitively by
        /// default, so the exact value matters.
        /// </summary>
        public const string METADATEN_VON = "BerichtVon";
        public const string METADATEN_BIS = "BerichtBis";
        public const string METADATEN_DRUCKDATUM = "Druckdatum";
        public const string METADATEN_ERSTELLER = "Ersteller";
        public const string METADATEN_MITARBEITER = "Mitarbeiter";
        public const string METADATEN_PRODUKT = "Produkt";
        public const string METADATEN_FIRMA = "Firma";
        public const string METADATEN_VERSION = "Version";
        public const string METADATEN_SUMME = "Summe";
        public const string METADATEN_KW = "kw";
        public const string METADATEN_JAHR = "jahr";

        /// <summary>
        /// These three keys, like the block from METADATEN_PERSONALNUMMER on, are camelCase.
        /// </summary>
        public const string METADATEN_MAID = "mitarbeiterId";
        public const string METADATEN_NAME = "name";
        public const string METADATEN_ERSTERTAG = "ersterTag";
        public const string METADATEN_URLAUBVJ = "UrlaubVJ";
        public const string METADATEN_URLAUBJ = "UrlaubJ";
        /// <summary>
        /// The SUMME, MITTEL and PROZENT blocks each hold eleven keys with the same eleven
        /// suffixes, from URLAUBVJ to RESTURLAUB, and the same suffixes name eleven RESTURLAUB_
        /// constants below.
        /// </summary>
        public const string METADATEN_SUMMEURLAUBVJ = "UrlaubssummeVorjahr";
        public const string METADATEN_SUMMEURLAUBAJ = "UrlaubssummeJahr";
        public const string METADATEN_SUMMESONDERU = "SUsumme";
        public const string METADATEN_SUMMEAUSGEZAHLTVV = "AusgezahltVorjahr";
        public const string METADATEN_SUMMEAUSGEZAHLTNV = "AusgezahltJahr";
        public const string METADATEN_SUMMEANSPRUCH = "GesamturlaubAnspruch";
        public const string METADATEN_SUMMEKRANK = "GesamtKrank";
        public const string METADATEN_SUMMEGENOMMEN = "GesamturlaubGenommen";
        public const string METADATEN_SUMMEBEANTRAGT = "GesamturlaubBeantragt";
        public const string METADATEN_SUMMEVERFALLEN = "GesamtVerfallen";
        public const string METADATEN_SUMMERESTURLAUB = "GesamtResturlaub";

        public const string METADATEN_MITTEL_SUMMEURLAUBVJ = "MittelwerturlaubVorjahr";
        /// <summary>
        /// This value and METADATEN_MITTEL_SUMMEAUSGEZAHLTNV contain a space, as do their PROZENT
        /// counterparts, so they are not single identifiers.
        /// </summary>
        public const string METADATEN_MITTEL_SUMMEURLAUBAJ = "Mittelwerturlaubaktuelles Jahr";
        public const string METADATEN_MITTEL_SUMMESONDERU = "MittelwertSonderurlaub";
        public const string METADATEN_MITTEL_SUMMEAUSGEZAHLTVV = "MittelwertAusgezahltVorjahr";
        public const string METADATEN_MITTEL_SUMMEAUSGEZAHLTNV = "MittelwertAusgezahltaktuelles Jahr";
        public const string METADATEN_MITTEL_SUMMEANSPRUCH = "MittelwertAnspruch";
        public const string METADATEN_MITTEL_SUMMEKRANK = "MittelwertKrank";
        public const string METADATEN_MITTEL_SUMMEGENOMMEN = "MittelwertGenommen";
        public const string METADATEN_MITTEL_SUMMEBEANTRAGT = "MittelwertBeantragt";
        public const string METADATEN_MITTEL_SUMMEVERFALLEN = "MittelwertVerfallen";
        /// <summary>
        /// The value is "Mittelwerturlaub" and does not end in Resturlaub like its block's pattern,
        /// so read the key from here and don't infer it from the constant name.
        /// </summary>
        public const string METADATEN_MITTEL_SUMMERESTURLAUB = "Mittelwerturlaub";
        public const string METADATEN_PROZENT_SUMMEURLAUBVJ = "ProzentUrlaubVorjahr";
        public const string METADATEN_PROZENT_SUMMEURLAUBAJ = "ProzentUrlaubaktuelles Jahr";
        public const string METADATEN_PROZENT_SUMMESONDERU = "ProzentSonderurlaub";
        public const string METADATEN_PROZENT_SUMMEAUSGEZAHLTVV = "ProzentUrlaubAusgezahltVorjahr";
        public const string METADATEN_PROZENT_SUMMEAUSGEZAHLTNV = "ProzentUrlaubAusgezahltaktuelles Jahr";
        public const string METADATEN_PROZENT_SUMMEANSPRUCH = "ProzentUrlaubAnspruch";
        public const string METADATEN_PROZENT_SUMMEKRANK = "ProzentKrank";
        public const string METADATEN_PROZENT_SUMMEGENOMMEN = "ProzentUrlaubGenommen";
        public const string METADATEN_PROZENT_SUMMEBEANTRAGT = "ProzentUrlaubBeantragt";
        public const string METADATEN_PROZENT_SUMMEVERFALLEN = "ProzentUrlaubVerfallen";
        public const string METADATEN_PROZENT_SUMMERESTURLAUB = "ProzentUrlaubResturlaub";

        /// <summary>
        /// This value is lower case, while the other "Personalnummer" keys start with a capital, so
        /// the two differ under case-sensitive comparison.
        /// </summary>
        public const string METADATEN_PERSONALNUMMER = "personalnummer";
        public const string METADATEN_ABTEILUNG = "abteilung";
        public const string METADATEN_ISTAZ = "istArbeitszeit";
        public const string METADATEN_SOLLAZ = "sollArbeitszeit";
        public const string METADATEN_DIFFAZ = "diffArbeitszeit";
        public const string METADATEN_FEIERTAGE = "feiertage";
        public const string METADATEN_AUTOM_PAUSENABZUEGE = "automPausenabzuege";
        public const string METADATEN_IST_ABGESCHLOSSEN = "abgeschlossen";
        public const string METADATEN_ABGESCHLOSSEN_AM = "abgeschlossenAm";

        /// <summary>
        /// Nineteen camelCase column keys follow. Several come in pairs where the second extends
        /// the first, such as anwesenheit with anwesenheitDetail and zeittyp with zeittypText.
        /// </summary>
        public const string MOB_SPALTE_TAG = "tag";
        public const string MOB_SPALTE_TAGESSUMME = "tagessumme";
        public const string MOB_SPALTE_TAGESSOLL = "tagessoll";
        public const string MOB_SPALTE_TAGESDIFF = "tagesdiff";
        public const string MOB_SPALTE_KEINE_AZ = "keineArbeitszeitGeplant";
        public const string MOB_SPALTE_FEIERTAG = "feiertag";
        public const string MOB_SPALTE_ANWESENHEIT = "anwesenheit";
        public const string MOB_SPALTE_ANW_DETAIL = "anwesenheitDetail";
        public const string MOB_SPALTE_ABWESENHEIT = "abwesenheit";
        public const string MOB_SPALTE_ABW_DETAIL = "abwesenheitDetail";
        public const string MOB_SPALTE_VON = "von";
        public const string MOB_SPALTE_BIS = "bis";
        public const string MOB_SPALTE_DAUER = "dauer";
        public const string MOB_SPALTE_ZEITTYP = "zeittyp";
        public const string MOB_SPALTE_ZEITTYP_TEXT = "zeittypText";
        public const string MOB_SPALTE_KOMMENTAR = "kommentar";
        public const string MOB_SPALTE_KORREKTUR = "korrektur";
        public const string MOB_SPALTE_KOMMENTAR_KORREKTUR = "kommentarKorrektur";
        public const string MOB_SPALTE_AUTOM_PAUSENABZUG_DAUER = "automPausenabzugDauer";

        /// <summary>
        /// These keys match BERICHT_PROTOKOLLE_FILENAME by name, and all are PascalCase.
        /// </summary>
        public const string PROTOKOLLE_TEXT = "Text";
        public const string PROTOKOLLE_KATEGORIE = "Kategorie";
        public const string PROTOKOLLE_TYP = "Typ";
        public const string PROTOKOLLE_BENUTZER = "Benutzer";
        public const string PROTOKOLLE_KONTEXT_ID = "KontextId";
        public const string PROTOKOLLE_DATUM = "Datum";

        /// <summary>
        /// KAPAZITAETSPLANUNG_NAME and KAPAZITAETSPLANUNG_PERSONALNUMMER share values with keys in
        /// the KRANKHEITSTAGE_ and STAMMDATEN_ groups, so one collection keyed by these strings
        /// can't hold the groups' entries apart.
        /// </summary>
        public const string KAPAZITAETSPLANUNG_NAME = "Name";
        public const string KAPAZITAETSPLANUNG_PERSONALNUMMER = "Personalnummer";
        public const string KAPAZITAETSPLANUNG_IST_ABTEILUNG = "IstAbteilung";
        public const string KAPAZITAETSPLANUNG_KAPAZITAET = "Kapazitaet";
        public const string KAPAZITAETSPLANUNG_RESTKAPAZITAET = "RestKapazitaet";
        public const string KAPAZITAETSPLANUNG_ABW_SUMME = "AbwSumme";

        /// <summary>
        /// KRANKHEITSTAGE_MITARBEITER holds "Name", not "Mitarbeiter" as the GEBURTSTAG_ and
        /// JUBILAEUM_ keys with the same suffix do.
        /// </summary>
        public const string KRANKHEITSTAGE_MITARBEITER = "Name";
        public const string KRANKHEITSTAGE_PERSONALNUMMER = "Personalnummer";
        public const string KRANKHEITSTAGE_KRANKTAGE = "Kranktage";

        public const string GEBURTSTAG_MITARBEITER = "Mitarbeiter";
        public const string GEBURTSTAG_ABTEILUNG = "Abteilung";
        public const string GEBURTSTAG_GEBURTSTAG = "Geburtstag";
        public const string GEBURTSTAG_STERNZEICHEN = "Sternzeichen";
        public const string GEBURTSTAG_WOCHENTAG = "Wochentag";
        public const string GEBURTSTAG_ALTER = "Alter";

        /// <summary>
        /// JUBILAEUM_EINTRITTSDATUM equals STAMMDATEN_EINTRITTSDATUM, and JUBILAEUM_DATUM equals
        /// PROTOKOLLE_DATUM.
        /// </summary>
        public const string JUBILAEUM_MITARBEITER = "Mitarbeiter";
        public const string JUBILAEUM_EINTRITTSDATUM = "Eintrittsdatum";
        public const string JUBILAEUM_JUBILAEUM = "Jubilaeum";
        public const string JUBILAEUM_DATUM = "Datum";

        public const string STAMMDATEN_NAME = "Name";
        public const string STAMMDATEN_ABTEILUNG = "Abteilung";
        public const string STAMMDATEN_REGION = "Region";
        public const string STAMMDATEN_PASSWORT = "Passwort";
        public const string STAMMDATEN_GEBURTSTAG = "Geburtstag";
        public const string STAMMDATEN_EMAIL = "EMail";
        public const string STAMMDATEN_POSITION = "Position";
        public const string STAMMDATEN_PERSONALNUMMER = "Personalnummer";
        public const string STAMMDATEN_RUFNUMMER = "Rufnummer";
        public const string STAMMDATEN_KINDER = "Kinder";
        public const string STAMMDATEN_FAMILIENSTAND = "Familienstand";
        public const string STAMMDATEN_VOLLZEITMITARBEITER = "Vollzeitmitarbeiter";
        public const string STAMMDATEN_EXTERNERMITARBEITER = "ExternerMitarbeiter";
        public const string STAMMDATEN_EINTRITTSDATUM = "Eintrittsdatum";
        public const string STAMMDATEN_AUSTRITTSDATUM = "Austrittsdatum";
        public const string STAMMDATEN_VERFALLSDATUM = "AbweichendesVerfallsdatum";
        public const string STAMMDATEN_STELLVERTRETER = "Stellvertreter";
        public const string STAMMDATEN_JAHRESURLAUB = "Jahresurlaub";
        public const string STAMMDATEN_ARBEITSZEITART = "Arbeitszeitart";

        /// <summary>
        /// These are ordered Monday to Sunday, but System.DayOfWeek numbers Sunday 0 and Monday 1.
        /// Picking a key by DayOfWeek therefore needs a mapping, such as DayOfWeek.Sunday to
        /// STAMMDATEN_SONNTAG, not to the first key.
        /// </summary>
        public const string STAMMDATEN_MONTAG = "ArbeitstagMontag";
        public const string STAMMDATEN_DIENSTAG = "ArbeitstagDienstag";
        public const string STAMMDATEN_MITTWOCH = "ArbeitstagMittwoch";
        public const string STAMMDATEN_DONNERSTAG = "ArbeitstagDonnerstag";
        public const string STAMMDATEN_FREITAG = "ArbeitstagFreitag";
        public const string STAMMDATEN_SAMSTAG = "ArbeitstagSamstag";
        public const string STAMMDATEN_SONNTAG = "ArbeitstagSonntag";

        public const string MITARBEITERLISTE_ABTEILUNG = "Abteilung";
        public const string MITARBEITERLISTE_VORNAME = "Vorname";
        public const string MITARBEITERLISTE_NACHNAME = "Nachname";
        public const string MITARBEITERLISTE_GEBURTSTAG = "Geburtstag";
        public const string MITARBEITERLISTE_GESCHLECHT = "Geschlecht";
        /// <summary>
        /// This key is "E-Mail" with a hyphen, while STAMMDATEN_EMAIL is "EMail", so they are
        /// different keys.
        /// </summary>
        public const string MITARBEITERLISTE_EMAIL = "E-Mail";

        /// <summary>
        /// RESTURLAUB_ and URLAUBSUEBERSICHT_ share twelve values. They differ in the year keys,
        /// UrlaubVorjahr and UralaubJahr here against BeforeStartYear and StartYear there, and in
        /// the labels Gesamt, Mittelwert and Mittelwert%, which only this group has.
        /// </summary>
        public const string RESTURLAUB_PERSONALNUMMER = "Personalnummer";
        public const string RESTURLAUB_MITARBEITER = "Mitarbeiter";
        public const string RESTURLAUB_ABTEILUNG = "Abteilung";
        public const string RESTURLAUB_URLAUBVJ = "UrlaubVorjahr";
        public const string RESTURLAUB_URLAUBAJ = "UralaubJahr";
        public const string RESTURLAUB_SONDERU = "Sonderurlaub";
        public const string RESTURLAUB_AUSGEZAHLTVV = "Ausgezahlt v.V.";
        public const string RESTURLAUB_AUSGEZAHLTNV = "Ausgezahlt n.V.";
        public const string RESTURLAUB_ANSPRUCH = "Anspruch";
        public const string RESTURLAUB_KRANK = "Krank";
        public const string RESTURLAUB_GENOMMEN = "Genommen";
        public const string RESTURLAUB_BEANTRAGT = "Beantragt";
        public const string RESTURLAUB_VERFALLEN = "Verfallen";
        public const string RESTURLAUB_RESTURLAUB = "Resturlaub";
        public const string RESTURLAUB_GESAMT = "Gesamt";
        public const string RESTURLAUB_MITTELWERT = "Mittelwert";
        /// <summary>
        /// "Mittelwert%" is the only value here with a percent sign.
        /// </summary>
        public const string RESTURLAUB_MITTELWERTPROZENT = "Mittelwert%";

        public const string URLAUBSUEBERSICHT_PERSONALNUMMER = "Personalnummer";
        public const string URLAUBSUEBERSICHT_MITARBEITER = "Mitarbeiter";
        public const string URLAUBSUEBERSICHT_ABTEILUNG = "Abteilung";
        public const string URLAUBSUEBERSICHT_BEFORESTARTYEAR = "BeforeStartYear";
        public const string URLAUBSUEBERSICHT_STARTYEAR = "StartYear";
        public const string URLAUBSUEBERSICHT_SONDERU = "Sonderurlaub";
        public const string URLAUBSUEBERSICHT_AUSGEZAHLTVV = "Ausgezahlt v.V.";
        public const string URLAUBSUEBERSICHT_AUSGEZAHLTNV = "Ausgezahlt n.V.";
        public const string URLAUBSUEBERSICHT_ANSPRUCH = "Anspruch";
        public const string URLAUBSUEBERSICHT_KRANK = "Krank";
        public const string URLAUBSUEBERSICHT_GENOMMEN = "Genommen";
        public const string URLAUBSUEBERSICHT_BEANTRAGT = "Beantragt";
        public const string URLAUBSUEBERSICHT_VERFALLEN = "Verfallen";
        public const string URLAUBSUEBERSICHT_RESTURLAUB = "Resturlaub";

        /// <summary>
        /// ZEITRAUM_START and ZEITRAUM_END contain spaces, and AN_ABWESENHEIT contains an
        /// underscore. ARBEITSTAGE and WOCHENTAGE each have a _SUMME key whose value appends
        /// "Summe", as in "Arbeitstage" and "ArbeitstageSumme".
        /// </summary>
        public const string SELEKTIONEINTRAEGE_NR = "Nr";
        public const string SELEKTIONEINTRAEGE_ZEITRAUM_START = "Zeitraum Start";
        public const string SELEKTIONEINTRAEGE_ZEITRAUM_END = "Zeitraum End";
        public const string SELEKTIONEINTRAEGE_AN_ABWESENHEIT = "An_abwesenheit";
        public const string SELEKTIONEINTRAEGE_STATUS = "Status";
        public const string SELEKTIONEINTRAEGE_ARBEITSTAGE = "Arbeitstage";
        public const string SELEKTIONEINTRAEGE_WOCHENTAGE = "Wochentage";
        public const string SELEKTIONEINTRAEGE_ARBEITSTAGE_SUMME = "ArbeitstageSumme";
        public const string SELEKTIONEINTRAEGE_WOCHENTAGE_SUMME = "WochentageSumme";
    }
}
