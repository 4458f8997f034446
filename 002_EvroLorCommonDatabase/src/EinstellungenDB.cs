/*
 * Reads and writes time-recording settings in SQL Server for three levels: global (context id 0),
 * departments and employees. Key/value settings go through EinstellungSpeichern, which reads the
 * versions valid today through GetEinstellungenFuerKontext and then updates or inserts a
 * TimeSetting row. The typed save methods only turn each property into a string and pass it on.
 * Break-deduction rules and automatic work-start times have their own tables, are read ordered by
 * gueltigVon, and are saved by comparing the given list with the stored rows by id inside one
 * transaction. SystemException and ApplicationException here are the project's exception types,
 * brought in by using aliases.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Reflection;

using log4net;
using System.Collections.ObjectModel;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Einstellungen;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Evrolor.Common;
using Evrolor.Common.Core.Zeiterfassung;
using EvroLor.CommonDatabase;
using SystemException = Evrolor.Zeiterfassung.Data.Exceptions.SystemException;
using ApplicationException = Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException;

namespace Evrolor.CommonDatabase
{
    /// <summary>
    /// Every member is static, so the class is used without instances and holds no state besides
    /// the logger. BaseDB supplies AddTrackingDataInsert and AddTrackingDataUpdate, which the
    /// writers call to fill the creator and changer parameters.
    /// </summary>
    public class EinstellungenDB : BaseDB
    {

        public const string SQL_SELECT_EINSTELLUNGEN_FUER_KONTEXT =
                                        "SELECT kontextTypID, kontextID, setting, value, gueltigVon " +
                                        "FROM TimeSetting " +
                                        "WHERE kontextID = @KONTEXT_ID AND kontextTypID = @KONTEXT_TYP_ID " +
                                        "AND gueltigVon <= @GUELTIG_AM ORDER BY gueltigVon DESC ";
        /// <summary>
        /// Adds one dated version of a setting. InsertEinstellung sets the context, setting, value
        /// and gueltigVon parameters itself and leaves the erstellt and geaendert parameters named
        /// here to BaseDB.AddTrackingDataInsert.
        /// </summary>
        public const string SQL_SELECT_INSERT_EINSTELLUNG_FUER_KONTEXT =
                                        "INSERT INTO TimeSetting (kontextTypID, kontextID, setting, value, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm, gueltigVon) " +
                                        "VALUES (@KONTEXT_TYP_ID, @KONTEXT_ID, @SETTING, @VALUE, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM, @GUELTIG_VON)";
        /// <summary>
        /// Matches only context type, context id and setting, not gueltigVon. It therefore rewrites
        /// the value and change stamp of every stored version of that setting for the context. The
        /// version date itself is never changed by this statement.
        /// </summary>
        public const string SQL_SELECT_UPDATE_EINSTELLUNG_FUER_KONTEXT =
                                        "UPDATE TimeSetting " +
                                        "SET value = @VALUE, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
                                        "WHERE kontextTypID = @KONTEXT_TYP_ID AND kontextID = @KONTEXT_ID AND setting = @SETTING";

        // ========= Pausenabzuege =========
        public const string SQL_SELECT_ALL_PAUSENABZUEGE =
                                        "SELECT * FROM TimeSettingAutoPausen " +
                                        "WHERE deleted = 0 AND gruppe = @GRUPPE_ID AND kontextTypID = @KONTEXTTYP_ID AND kontextID = @KONTEXT_ID " +
                                        "ORDER BY gueltigVon ASC";


        /// <summary>
        /// Soft delete: the row is flagged with deleted = 1 and not removed. Both SELECTs on this
        /// table filter on deleted = 0, so a flagged rule drops out of every read in this class.
        /// </summary>
        public const string SQL_PAUSENABZUG_DEF_LOESCHEN =
                                        "UPDATE TimeSettingAutoPausen " +
                                        "SET deleted = 1, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
                                        "WHERE id = @ID";
        /// <summary>
        /// Rewrites the bounds, duration and validity date of one rule by primary key, while
        /// context and group stay as inserted. azVon, azBis and pausendauer hold tick counts, and
        /// the two bounds may be NULL.
        /// </summary>
        public const string SQL_PAUSENABZUG_DEF_AENDERN =
                                        "UPDATE TimeSettingAutoPausen " +
                                        "SET azVon = @VON, azBis = @BIS, pausendauer = @PAUSENDAUER, gueltigVon = @GUELTIG_VON, " +
                                            "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
                                        "WHERE id = @ID";

        public const string SQL_PAUSENABZUG_DEF_INSERT =
                                        "INSERT INTO TimeSettingAutoPausen " +
                                        "(kontextTypID, kontextID, gruppe, azVon, azBis, pausendauer, gueltigVon, deleted, "+
                                        "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
                                        "VALUES (@KONTEXT_TYP_ID, @KONTEXT_ID, @GRUPPE, @VON, @BIS, @PAUSENDAUER, @GUELTIG_VON, " +
                                        "0, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        public const string SQL_SELECT_PAUSENABZUG =
            "SELECT * FROM TimeSettingAutoPausen " +
            "WHERE deleted = 0 AND gruppe = @GRUPPE_ID AND kontextTypID = @KONTEXTTYP_ID AND kontextID = @KONTEXT_ID AND gueltigVon <= @GUELTIG_AM " +
            "ORDER BY gueltigVon DESC";

        // ========= Arbeitszeiten =========
        public const string SQL_SELECT_ALL_EINSTELLUNG_AUTOWORK =
                                        "SELECT * " +
                                        "FROM TimeSettingAutoWorktime " +
                                        "WHERE deleted = 0 AND kontextTypID = @KONTEXTTYP_ID AND kontextID = @KONTEXT_ID " +
                                        "ORDER BY gueltigVon ASC";


        /// <summary>
        /// Soft delete for automatic work-time definitions. SQL_SELECT_ALL_EINSTELLUNG_AUTOWORK
        /// filters on deleted = 0 and so hides every row flagged here.
        /// </summary>
        public const string SQL_AUTOWORK_DEF_LOESCHEN =
                                        "UPDATE TimeSettingAutoWorktime " +
                                        "SET deleted = 1, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
                                        "WHERE id = @ID";
        /// <summary>
        /// Changes the start time and validity date of one definition by id. von is a SQL time
        /// value written from a TimeSpan.
        /// </summary>
        public const string SQL_AUTOWORK_DEF_AENDERN =
                                        "UPDATE TimeSettingAutoWorktime " +
                                        "SET von = @VON, gueltigVon = @GUELTIG_VON, " +
                                            "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
                                        "WHERE id = @ID";

        /// <summary>
        /// Inserts a definition for the given context with deleted fixed to 0. The creator and
        /// changer parameters come from BaseDB.AddTrackingDataInsert.
        /// </summary>
        public const string SQL_AUTOWORK_DEF_INSERT =
                                        "INSERT INTO TimeSettingAutoWorktime " +
                                        "(kontextTypID, kontextID, von, gueltigVon, deleted, "+
                                        "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
                                        "VALUES (@KONTEXT_TYP_ID, @KONTEXT_ID, @VON, @GUELTIG_VON, " +
                                        "0, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";


        /// <summary>
        /// A single log4net logger for the class, named after the declaring type, which reflection
        /// finds when the type is initialised.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        // ================= BEGIN Einstellunge allgemein =================

        public static bool GlobaleEinstellungenSpeichern(GlobaleEinstellungen einstellungen)
        {
            // The global level is stored as context id 0 with KontextTyp.Global.
            // ErmittleDauerAutoPausenabzug queries the same pair for the global break rules.
            ulong globalId = 0;
            KontextTyp kontextTyp = KontextTyp.Global;

            // Writes the settings shared with the department and employee levels first, then the
            // global-only keys below. Each EinstellungSpeichern call reads and writes on its own
            // connections with no shared transaction, so if a later key fails, the keys already
            // written stay stored and the exception propagates.
            GemeinsamenEinstellungenSpeichern(globalId, kontextTyp, einstellungen);

            // Ist die Zeiterfassung aktiviert?
            EinstellungSpeichern(globalId, kontextTyp, "ZeiterfassungAktiv", einstellungen.ZeiterfassungAktiv.ToString());

            // Wenn ja, seit wann
            if (einstellungen.ZeiterfassungAktivSeit.HasValue)
            {
                // Format "u" writes the universal sortable pattern ending in Z, which
                // DateTimeOffset.Parse can read back unchanged.
                EinstellungSpeichern(globalId, kontextTyp, "ZeiterfassungAktivSeit", einstellungen.ZeiterfassungAktivSeit.Value.ToString("u"));
            }
            else
            {
                // An unset nullable is stored as an empty string, not by removing the row. The key
                // stays present with an empty value, and an earlier value is overwritten.
                EinstellungSpeichern(globalId, kontextTyp, "ZeiterfassungAktivSeit", "");
            }

            // Wann darf Nachtarbeit geleistet werden?
            if (einstellungen.NachtarbeitVon.HasValue)
            {
                // The start and end of the night window are saved as two separate keys. Either one
                // can be empty while the other is set.
                EinstellungSpeichern(globalId, kontextTyp, "NachtarbeitStart", einstellungen.NachtarbeitVon.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(globalId, kontextTyp, "NachtarbeitStart", "");
            }
            if (einstellungen.NachtarbeitBis.HasValue)
            {
                EinstellungSpeichern(globalId, kontextTyp, "NachtarbeitEnde", einstellungen.NachtarbeitBis.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(globalId, kontextTyp, "NachtarbeitEnde", "");
            }

            // Nachtarbeit kennzeichnen
            EinstellungSpeichern(globalId, kontextTyp, "NachtarbeitKennzeichnen", einstellungen.NachtarbeitKennzeichnen.ToString());

            // Sonntagsarbeit kennzeichnen
            EinstellungSpeichern(globalId, kontextTyp, "SonntagsarbeitKennzeichnen", einstellungen.SonntagsarbeitKennzeichnen.ToString());


            // Same pattern as the keys above: a value writes its default string form, and null
            // writes an empty string.
            if (einstellungen.MaximallohnGeringfBeschaeftigung.HasValue)
            {
                EinstellungSpeichern(globalId, kontextTyp, "MaximallohnGeringfBesch", einstellungen.MaximallohnGeringfBeschaeftigung.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(globalId, kontextTyp, "MaximallohnGeringfBesch", "");
            }

            if (einstellungen.Mindestlohn.HasValue)
            {
                EinstellungSpeichern(globalId, kontextTyp, "Mindestlohn", einstellungen.Mindestlohn.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(globalId, kontextTyp, "Mindestlohn", "");
            }

            if (einstellungen.BerechnungsverfAutomPausenabzug.HasValue)
            {
                EinstellungSpeichern(globalId, kontextTyp, "BerechnungsverfAutomPausenabzug", einstellungen.BerechnungsverfAutomPausenabzug.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(globalId, kontextTyp, "BerechnungsverfAutomPausenabzug", "");
            }

            // Written unconditionally, with no null handling.
            EinstellungSpeichern(globalId, kontextTyp, "AktTagImSaldoBeruecksichtigen", einstellungen.AktTagImSaldoBeruecksichtigen.ToString());

            // Unlike the other nullable settings, a null here writes nothing at all, so the
            // NettozeitAktiviert value already stored stays as it is.
            if (einstellungen.IstNettoZeitGlobalAktiviert.HasValue)
            {
                EinstellungSpeichern(globalId, kontextTyp, "NettozeitAktiviert", einstellungen.IstNettoZeitGlobalAktiviert.Value.ToString());
            }

            // The method always returns true. Failures surface as exceptions from
            // EinstellungSpeichern, never as a false result.
            return true;
        }

        public static bool AbteilungEinstellungenSpeichern(AbteilungEinstellungen einstellungen,
                                List<Abteilung> abteilungen)
        {
            // The same settings object is written for each department in turn. An empty list saves
            // nothing and still returns true. abt.ID is cast to ulong to match the context-id
            // parameter of the save methods.
            foreach (Abteilung abt in abteilungen)
            {
                GemeinsamenEinstellungenSpeichern((ulong)abt.ID, KontextTyp.Abteilung, einstellungen);

                // NettozeitVon and NettozeitBis are written only at department level,
                // unconditionally and after the shared settings.
                EinstellungSpeichern((ulong)abt.ID, KontextTyp.Abteilung, "NettozeitVon", einstellungen.NettoZeitVon.ToString());
                EinstellungSpeichern((ulong)abt.ID, KontextTyp.Abteilung, "NettozeitBis", einstellungen.NettoZeitBis.ToString());
            }

            return true;
        }

        public static bool MitarbeiterEinstellungenSpeichern(MitarbeiterEinstellungen einstellungen,
                                List<Mitarbeiter> mitarbeiter)
        {
            // Applies one MitarbeiterEinstellungen object to every listed employee. Each employee
            // gets the shared settings plus the employee flags, each as its own key/value row, and
            // an empty list writes nothing.
            foreach (Mitarbeiter mit in mitarbeiter)
            {
                GemeinsamenEinstellungenSpeichern(mit.ID, KontextTyp.Mitarbeiter, einstellungen);

                // Each flag is stored as the text its ToString() produces, so readers have to
                // parse that same form.
                EinstellungSpeichern(mit.ID, KontextTyp.Mitarbeiter, "Jugendlicher", einstellungen.Jugendlicher.ToString());
                EinstellungSpeichern(mit.ID, KontextTyp.Mitarbeiter, "Mutter", einstellungen.Mutter.ToString());
                EinstellungSpeichern(mit.ID, KontextTyp.Mitarbeiter, "Sozialversicherungspflicht", einstellungen.Sozialversicherungspflicht.ToString());
                EinstellungSpeichern(mit.ID, KontextTyp.Mitarbeiter, "Mindestlohnpflicht", einstellungen.Sozialversicherungspflicht.ToString());
                EinstellungSpeichern(mit.ID, KontextTyp.Mitarbeiter, "NettozeitAktiv", einstellungen.NettoZeitAktiv.ToString());
            }

            return true;
        }

        /// <summary>
        /// Records when the night check last ran for one employee. The "u" format lets
        /// GetMitarbeiterEinstellungLetzteNachtpruefung parse the value back with its instant
        /// intact.
        /// </summary>
        public static bool MitarbeiterEinstellungLetzteNachtpruefungSpeichern(ulong MitarbeiterId, DateTimeOffset Zeitpunkt)
        {
            Log.Debug("Letzte durchgef. Nachtpruefung für Mitarbeiter '" + MitarbeiterId + "' auf '" + Zeitpunkt + "' gesetzt.");

            return EinstellungSpeichern(MitarbeiterId, KontextTyp.Mitarbeiter, "LetzteNachtpruefung", Zeitpunkt.ToString("u"));
        }

        /// <summary>
        /// Hole den Zeitstempel der letzen Durchführung der Nachtpruefung des Mitarbeiter
        /// Wenn nicht gefunden, wird  DateTimeOffset.MinValue zurückgegeben
        /// </summary>
        public static DateTimeOffset GetMitarbeiterEinstellungLetzteNachtpruefung(ulong MitarbeiterId)
        {
            // Returned when the employee has no LetzteNachtpruefung key yet.
            DateTimeOffset letzte = DateTimeOffset.MinValue;

            // Reads the versions valid now. If several versions exist, the row read first is the
            // one with the latest gueltigVon.
            StringHashMap einstellungen = GetEinstellungenFuerKontext(MitarbeiterId, KontextTyp.Mitarbeiter, DateTimeOffset.Now);
            if (einstellungen.ContainsKey("LetzteNachtpruefung"))
            {
                // DateTimeOffset.ToString("u") converts to UTC, so the stored text ends in Z and
                // parses with a zero offset. ToLocalTime then moves it to the machine's local
                // offset without changing the instant. Fractions of a second are not in the "u"
                // format and come back as zero.
                letzte = DateTimeOffset.Parse((string)einstellungen.Value("LetzteNachtpruefung"));

                // Machen wir daraus eine korrekte .NET-DateTimeOffset --> Zeitzone vom aktuellen Betriebssystem holen
                letzte = letzte.ToLocalTime();
            }
            return letzte;
        }

        /// <summary>
        /// Public variant that writes only the activation flag, its start date and
        /// UebergeordnetVerwenden. The overtime, setup-time and core-time keys are left untouched.
        /// </summary>
        public static void GemeinsamenEinstellungenSpeichernGrundeinstellungen(ulong kontextId, KontextTyp kontextTyp, AbstractEinstellungen einstellungen)
        {
            // Ist die Zeiterfassung aktiviert?
            EinstellungSpeichern(kontextId, kontextTyp, "ZeiterfassungAktiv", einstellungen.ZeiterfassungAktiv.ToString());

            // Wenn ja, seit wann
            if (einstellungen.ZeiterfassungAktivSeit.HasValue)
            {
                EinstellungSpeichern(kontextId, kontextTyp, "ZeiterfassungAktivSeit", einstellungen.ZeiterfassungAktivSeit.Value.ToString("u"));
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "ZeiterfassungAktivSeit", "");
            }

            EinstellungSpeichern(kontextId, kontextTyp, "UebergeordnetVerwenden", einstellungen.UebergeordneteEinstellungenVerwenden.ToString());
        }

        /// <summary>
        /// Writes the keys that every context level shares. Numbers are rounded to two decimals,
        /// and optional values that are missing are written as empty strings, so an older stored
        /// value is overwritten and not kept.
        /// </summary>
        private static void GemeinsamenEinstellungenSpeichern(ulong kontextId, KontextTyp kontextTyp,
                                                              AbstractEinstellungen einstellungen)
        {
            // Ist die Zeiterfassung aktiviert?
            EinstellungSpeichern(kontextId, kontextTyp, "ZeiterfassungAktiv", einstellungen.ZeiterfassungAktiv.ToString());

            // Wenn ja, seit wann
            if (einstellungen.ZeiterfassungAktivSeit.HasValue)
            {
                EinstellungSpeichern(kontextId, kontextTyp, "ZeiterfassungAktivSeit", einstellungen.ZeiterfassungAktivSeit.Value.ToString("u"));
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "ZeiterfassungAktivSeit", "");
            }

            if (einstellungen.UeberstundenkontoMax.HasValue)
            {
                // Rounded to two decimals before it becomes text, for example 7.456 becomes 7.46.
                double value = Math.Round((double)einstellungen.UeberstundenkontoMax, 2);

                EinstellungSpeichern(kontextId, kontextTyp, "UeberstundenKontoMax", value.ToString());
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "UeberstundenKontoMax", "");
            }

            // Im Monat max.
            if (einstellungen.UeberstundenMonatMax.HasValue)
            {
                // The monthly overtime cap is rounded the same way and stored under the key
                // UeberstundenMax.
                double value = Math.Round((double)einstellungen.UeberstundenMonatMax, 2);

                EinstellungSpeichern(kontextId, kontextTyp, "UeberstundenMax", value.ToString());
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "UeberstundenMax", "");
            }

            // Overtime expiry has no null case here, so it is always written, rounded like the
            // caps.
            double ueberstundenverfall = Math.Round(einstellungen.UeberstundenVerfall, 2);
            EinstellungSpeichern(kontextId, kontextTyp, "UeberstundenVerfall", ueberstundenverfall.ToString());

            EinstellungSpeichern(kontextId, kontextTyp, "MinusstundenVerrechnen", einstellungen.MinusstundenVerrechnen.ToString());

            // Weitere Einstellungen
            EinstellungSpeichern(kontextId, kontextTyp, "UebergeordnetVerwenden", einstellungen.UebergeordneteEinstellungenVerwenden.ToString());
            // Setup time is written in its default string form without rounding.
            EinstellungSpeichern(kontextId, kontextTyp, "Ruestzeit", einstellungen.Ruestzeit.ToString());

            // There are two core-time windows, each with separate start and end keys. An unset
            // value is stored as an empty string regardless of its partner key.
            if (einstellungen.Kernarbeitszeit1Von.HasValue)
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit1Start", einstellungen.Kernarbeitszeit1Von.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit1Start", "");
            }
            if (einstellungen.Kernarbeitszeit1Bis.HasValue)
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit1Ende", einstellungen.Kernarbeitszeit1Bis.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit1Ende", "");
            }
            if (einstellungen.Kernarbeitszeit2Von.HasValue)
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit2Start", einstellungen.Kernarbeitszeit2Von.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit2Start", "");
            }
            if (einstellungen.Kernarbeitszeit2Bis.HasValue)
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit2Ende", einstellungen.Kernarbeitszeit2Bis.Value.ToString());
            }
            else
            {
                EinstellungSpeichern(kontextId, kontextTyp, "Kernarbeitszeit2Ende", "");
            }
        }
        // ================= END Einstellunge allgemein =================

        // ================= BEGIN gueltigVonAm =================

        public static bool EinstellungSpeichern(ulong kontextId, KontextTyp kontextTyp, string einstellung, string value)
        {
            //  bereingt auf den Tag
            DateTimeOffset gueltigAm = DateTimeOffset.Now;
            // Truncates the current time to midnight while keeping the offset. At 14:35 the
            // negated TimeOfDay is −14:35, which gives 00:00 of the same day, so every version
            // created today has the same gueltigVon.
            gueltigAm = gueltigAm.Add(gueltigAm.TimeOfDay.Negate());

            // Reads what is valid at that midnight. A row inserted earlier today has exactly this
            // gueltigVon and passes the <= filter, so a second save on the same day updates that
            // row and does not insert another version.
            StringHashMap bisherigeEinstellungen = GetEinstellungenFuerKontext(kontextId, kontextTyp, gueltigAm);

            // Any version valid today, however old, leads to an update. A new dated version is
            // inserted only when no version of the key is valid at today's midnight, for example
            // when the key was never stored or all its versions start in the future.
            if (bisherigeEinstellungen.ContainsKey(einstellung))
            {
                UpdateEinstellung(kontextId, kontextTyp, einstellung, value);
            }
            else
            {
                InsertEinstellung(kontextId, kontextTyp, einstellung, value, gueltigAm);
            }

            // The lookup and the write run on separate connections with no transaction around
            // them. The result is always true, and failures are thrown.
            return true;
        }

        private static void InsertEinstellung(ulong kontextId, KontextTyp kontextTyp, string einstellung,
                                              string value, DateTimeOffset gueltigAm)
        {
            // Uses one command and one connection per call, with the connection string taken from
            // the shared SingletoneDBConnection instance.
            SqlCommand cmd = new SqlCommand();
            SqlConnection c = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = c;
                cmd.CommandText = SQL_SELECT_INSERT_EINSTELLUNG_FUER_KONTEXT;

                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.Int).Value = kontextId;
                cmd.Parameters.Add("@KONTEXT_TYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;
                cmd.Parameters.Add("@SETTING", System.Data.SqlDbType.NVarChar).Value = einstellung;
                cmd.Parameters.Add("@VALUE", System.Data.SqlDbType.NVarChar).Value = value;
                // gueltigAm arrives already truncated to midnight by EinstellungSpeichern and
                // becomes the start date of this version.
                cmd.Parameters.Add("@GUELTIG_VON", System.Data.SqlDbType.DateTimeOffset).Value = gueltigAm;

                // Adds the creator and changer parameters that the INSERT names but this method
                // does not set itself. It has to run before ExecuteNonQuery.
                BaseDB.AddTrackingDataInsert(cmd, null);

                // The connection is opened only after every parameter is in place, so it stays
                // open just for the one statement.
                c.Open();

                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // Any failure, including a failed Open, is wrapped in the project's
                // SystemException with the key FehlerDbEinstellungenSet. The original exception is
                // kept as the inner exception.
                throw new SystemException("FehlerDbEinstellungenSet", ex);
            }
            finally
            {
                // Runs even when Open failed. Closing a connection that never opened has no
                // effect.
                c.Close();
            }
        }

        private static void UpdateEinstellung(ulong kontextId, KontextTyp kontextTyp, string einstellung,
                                              string value)
        {
            SqlCommand cmd = new SqlCommand();
            SqlConnection c = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = c;
                // There is no @GUELTIG_VON parameter: the statement keeps each version's date and
                // writes the new value into all of them.
                cmd.CommandText = SQL_SELECT_UPDATE_EINSTELLUNG_FUER_KONTEXT;

                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.Int).Value = kontextId;
                cmd.Parameters.Add("@KONTEXT_TYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;
                cmd.Parameters.Add("@SETTING", System.Data.SqlDbType.NVarChar).Value = einstellung;
                cmd.Parameters.Add("@VALUE", System.Data.SqlDbType.NVarChar).Value = value;

                // Only the changer columns are filled. The UPDATE does not touch the erstellt
                // columns, so they keep their insert-time values.
                BaseDB.AddTrackingDataUpdate(cmd, null);

                c.Open();

                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // Wrapped with the key FehlerDbEinstellungenUpdate, which is distinct from the
                // insert's key, and the cause is kept as the inner exception.
                throw new SystemException("FehlerDbEinstellungenUpdate", ex);
            }
            finally
            {
                c.Close();
            }
        }

        public static StringHashMap GetEinstellungenFuerKontext(ulong kontextId, KontextTyp kontextTyp,
                                                                DateTimeOffset gueltigAm)
        {
            // Maps setting name to raw value object. It stays empty when the context has no rows
            // valid at gueltigAm.
            StringHashMap einstellungen = new StringHashMap();

            SqlCommand cmd = new SqlCommand();
            SqlConnection c = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = c;
                cmd.CommandText = SQL_SELECT_EINSTELLUNGEN_FUER_KONTEXT;

                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.Int).Value = kontextId;
                cmd.Parameters.Add("@KONTEXT_TYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;
                cmd.Parameters.Add("@GUELTIG_AM", System.Data.SqlDbType.DateTimeOffset).Value = gueltigAm;

                c.Open();
                SqlDataReader reader = cmd.ExecuteReader();

                // Read alone would also return nothing for an empty result; the HasRows check just
                // skips the loop early.
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        string keyName = (string)reader["setting"];
                        // The value is kept as object, so an SQL NULL arrives as DBNull.Value. A
                        // caller that casts it straight to string would fail on such a row.
                        object keyValue = (object)reader["value"];

                        // IsRelevant accepts every name, so each row read is passed to Add, with
                        // the newest version of each setting first.
                        if (IsRelevant(keyName))
						{
							einstellungen.Add(keyName, keyValue);
						}                        
                    }
                }
            }
            catch (Exception ex)
            {
                // Read failures are wrapped in ApplicationException, while the writers in this
                // class use SystemException.
                throw new ApplicationException("FehlerDbEinstellungenGet", ex);
            }
            finally
            {
                c.Close();
            }

            return einstellungen;
        }
        // ================= END gueltigVonAm =================

        // ================= BEGIN Einstellungsversionen =================

        #region Pausenabzug

        /// <summary>
        /// Ermittelt den Pausenabzug für die Stufe eines Tages für Jugendliche
        /// </summary>
        /// <param name="tagesarbeitszeit">Davon gemacht wurden MIT Pausenzeiten</param>
        public static PausenabzugDefinition ErmittleDauerAutoPausenabzugJugendlicher(ulong mitarbeiterId, DateTime tagesdatum, TimeSpan tagesarbeitszeit)
        {
            // Thin wrapper that fixes the rule group to Jugendlich. The private worker does the
            // lookup.
            return ErmittleDauerAutoPausenabzug(mitarbeiterId, tagesdatum, tagesarbeitszeit, PausenabzugArt.Jugendlich);
        }

        /// <summary>
        /// Ermittelt den Pausenabzug für die Stufe eines Tages für Standard-Arbeitsnehmer
        /// </summary>
        /// <param name="tagesarbeitszeit">Davon gemacht wurden MIT Pausenzeiten</param>
        public static PausenabzugDefinition ErmittleDauerAutoPausenabzugStandard(ulong mitarbeiterId, DateTime tagesdatum, TimeSpan tagesarbeitszeit)
        {
            // Thin wrapper that fixes the rule group to Standard.
            return ErmittleDauerAutoPausenabzug(mitarbeiterId, tagesdatum, tagesarbeitszeit, PausenabzugArt.Standard);
        }

        /// <summary>
        /// Loads the break rules of the given group that are valid on tagesdatum from the global
        /// context, newest first. It then returns the first rule whose hour range contains
        /// tagesarbeitszeit, or null when no rule fits or none exists yet.
        /// </summary>
        private static PausenabzugDefinition ErmittleDauerAutoPausenabzug(ulong mitarbeiterId, DateTime tagesdatum, TimeSpan tagesarbeitszeit, PausenabzugArt art)
        {
            PausenabzugDefinition erg = null;

            List<PausenabzugDefinition> paDefinitionen = new List<PausenabzugDefinition>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection c = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = c;
                cmd.CommandText = SQL_SELECT_PAUSENABZUG;

                // Global rules are stored with context id 0 and KontextTyp.Global, the same pair
                // GlobaleEinstellungenSpeichern uses for global settings.
                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.BigInt).Value = 0;
                cmd.Parameters.Add("@KONTEXTTYP_ID", System.Data.SqlDbType.Int).Value = KontextTyp.Global.id;
                // The integer value of PausenabzugArt selects the rule group stored in the gruppe
                // column.
                cmd.Parameters.Add("@GRUPPE_ID", System.Data.SqlDbType.Int).Value = (int) art;
                // Only rules with gueltigVon on or before the day are read. Because of the DESC
                // ordering, the newest version comes first.
                cmd.Parameters.Add("@GUELTIG_AM", System.Data.SqlDbType.DateTime).Value = tagesdatum;


                c.Open();

                SqlDataReader reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    PausenabzugDefinition paPrev = null;
                    PausenabzugDefinition paAct = null;
                    while (reader.Read())
                    {
                        paAct = new PausenabzugDefinition();
                        // id is read as long, matching the BigInt id parameters used when rules
                        // are saved.
                        paAct.id = (long)reader["id"];

                        // Die TimeSettings-Zeiten werden als Zeit-Differenzen in Ticks gespeichert!
                        // Das müssen wir hier auf Stunden umrechnen.
                        object ticksAzVon = (object)reader["azVon"];
                        // A NULL bound means open-ended and is kept as a null hour value, not as
                        // zero, so the search below can tell the two apart.
                        if (ticksAzVon != System.DBNull.Value)
                        {
                          long ticks = (long)ticksAzVon;
                          TimeSpan time = new TimeSpan(ticks);

                          // Ticks become fractional hours: 324,000,000,000 ticks give TotalHours
                          // 9.0, and 270,000,000,000 ticks give 7.5.
                          paAct.azVon = time.TotalHours;
                        }
                        else
                        {
                          paAct.azVon = null;
                        }

                        object ticksAzBis = (object)reader["azBis"];
                        if (ticksAzBis != System.DBNull.Value)
                        {
                          long ticks = (long)ticksAzBis;
                          TimeSpan time = new TimeSpan(ticks);

                          paAct.azBis = time.TotalHours;
                        }
                        else
                        {
                            paAct.azBis = null;
                        }
                        // ---

                        long ticksDauer = (long)reader["pausendauer"];
                        TimeSpan timeDauer = new TimeSpan(ticksDauer);
                        // Break length in hours, for example 18,000,000,000 ticks give 0.5.
                        paAct.pausenabzug = timeDauer.TotalHours;

                        // pausenabzugStufeVorher takes the break of the row read just before,
                        // which in this DESC order is the next newer rule. The first row gets 0.0.
                        if (paPrev != null)
                        {
                            paAct.pausenabzugStufeVorher = paPrev.pausenabzug;
                        }
                        else
                        {
                            paAct.pausenabzugStufeVorher = 0.0;
                        }

                        // gueltigVon is cast to DateTime and copied only for information. The
                        // search below does not look at it because the query already filtered by
                        // date.
                        DateTime timeGueltigVon = (DateTime)reader["gueltigVon"];
                        paAct.gueltigVon = timeGueltigVon;

                        paDefinitionen.Add(paAct);

                        paPrev = paAct;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any read or cast failure, including a NULL pausendauer, ends the lookup with
                // this wrapped exception. The finally block still closes the connection.
                throw new SystemException("FehlerDbEinstellungenPausenabzugGet", ex);
            }
            finally
            {
                c.Close();
            }

            // dann ensprechene stufe ermitteln:
            long arbeitszeitTicks = tagesarbeitszeit.Ticks;
            // Scans the rules newest first and takes the first whose range fits. The hour bounds
            // are turned back into ticks; the lower bound is exclusive and the upper bound
            // inclusive.
            foreach (PausenabzugDefinition pa in paDefinitionen)
            {
                // ende gesetzt?
                if (pa.azBis != null)
                {
                  // 3.6E10 is the number of ticks per hour (10,000,000 per second times 3,600).
                  // With azVon 6 and azBis 9, a 7.5-hour day (270e9 ticks) lies in (216e9, 324e9]
                  // and matches, while exactly 6 hours does not.
                  long azm_ende = Convert.ToInt64(3.6E10 * Convert.ToDouble(pa.azBis)); // Stunden => Ticks!
                  if (pa.azVon != null)
                  {
                      long azm_min = Convert.ToInt64(3.6E10 * Convert.ToDouble(pa.azVon));
                      if (arbeitszeitTicks > azm_min && arbeitszeitTicks <= azm_ende)
                      {
                          // hier haben wir unseren pa
                          erg = pa;

                          break;
                      }
                  }
                  else
                  {
                      // With only an upper bound, any working time up to and including it matches.
                      // azBis 6 covers every day of 0 to 6 hours.
                      if (arbeitszeitTicks <= azm_ende)
                      {
                          // hier haben wir unseren pa
                          erg = pa;

                          break;
                      }
                  }
                }
                else // min=..., aber kein max gesetzt
                {
                  // kein ende gesetzt, dann prüfen ob min gesetzt ist, wenn nicht, dann die Definition übernehmen
                  if (pa.azVon != null)
                  {
                      // With only a lower bound, the rule applies to days strictly longer than
                      // azVon. A day of exactly azVon hours or less moves on to the next rule.
                      long azm_min = Convert.ToInt64(3.6E10 * Convert.ToDouble(pa.azVon));

                      if (arbeitszeitTicks <= azm_min)
                      {
                          continue;
                      }
                  }

                  // die Standarddefinition wird übernommen
                  erg = pa;
                  // A rule with no bounds at all matches every day and ends the search, so the
                  // older rules after it are never reached.
                  break;
                }

            }

            // null when no rule fits the working time or the list is empty.
            return erg;
        }
        #endregion

        // ================== Automatische Arbeitszeit =============
        #region Automatische Arbeitszeit

        public static TimeSpan? GetVonAutomatArbeitszeit(DateTime tag, ulong mitarbeiterId)
        {
            TimeSpan? vonZeit = null;

            // Reads only the employee's own definitions, oldest first. Rows without a start time
            // are already left out.
            ObservableCollection<AutoWorktimeDefinition> awZeiten = EinstellungenDB.ErmittleEinstellungAutoArbeitszeiten(mitarbeiterId, KontextTyp.Mitarbeiter);
            
            // Reverses the collection in place, because each pass moves the last element to
            // position kt. For [A,B,C], kt 0 gives [C,A,B], kt 1 gives [C,B,A], and kt 2 changes
            // nothing, so the result is newest first.
            for (int kt = 0; kt < awZeiten.Count; kt++)
            {
                awZeiten.Move(awZeiten.Count-1, kt);
            }

            // nun müssen wir finden, welche der AWZ am naheliegensten zum aktuellen Tag ist
            foreach (AutoWorktimeDefinition pad in awZeiten)
            {
                // The first definition already valid on tag is the latest one that does not start
                // after it. Comparing Ticks compares the full DateTime, including the time of day.
                if (tag.Ticks >= pad.gueltigVon.Ticks)
                {
                    vonZeit = pad.von;
                    break;
                }
            }
                
            // null when the employee has no definitions or all of them start after tag.
            return vonZeit;
        }
        #endregion

        #region Auto PA & AW & ... (allgemein)
        /// <summary>
        /// Accepts every setting name, so GetEinstellungenFuerKontext keeps all rows it reads.
        /// </summary>
        private static bool IsRelevant(string settingName)
        {
            return true;
        }

        /// <summary>
        /// Returns all non-deleted rules of one group for exactly the given context, oldest first.
        /// The tick columns are converted to hours as in ErmittleDauerAutoPausenabzug, but
        /// pausenabzugStufeVorher is not filled. EinstellungAutoPausenabzuegeSpeichern compares
        /// this list with the edited one.
        /// </summary>
        private static List<PausenabzugDefinition> ErmittleEinstellungAutoPausenabzuege(ulong kontextId, KontextTyp kontextTyp, PausenabzugArt gruppe)
        {
            List<PausenabzugDefinition> pausenabzuege = new List<PausenabzugDefinition>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection c = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = c;
                cmd.CommandText = SQL_SELECT_ALL_PAUSENABZUEGE;

                // The context id is passed as BigInt here, so the full ulong id reaches the query.
                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.BigInt).Value = kontextId;
                cmd.Parameters.Add("@KONTEXTTYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;
                cmd.Parameters.Add("@GRUPPE_ID", System.Data.SqlDbType.Int).Value = (int) gruppe;

                c.Open();

                SqlDataReader reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    PausenabzugDefinition pausenabzug = null;
                    while (reader.Read())
                    {
                        pausenabzug = new PausenabzugDefinition();
                        pausenabzug.id = (long)reader["id"];

                        // Die TimeSettings-Zeiten werden als Zeit-Differenzen in Ticks gespeichert!
                        // Das müssen wir hier auf Stunden umrechnen.
                        object ticksAzVon = (object)reader["azVon"];
                        if (ticksAzVon != System.DBNull.Value)
                        {
                          long ticks = (long)ticksAzVon;
                          TimeSpan time = new TimeSpan(ticks);

                          pausenabzug.azVon = time.TotalHours;
                        }
                        else
                        {
                          pausenabzug.azVon = null;
                        }

                        object ticksAzBis = (object)reader["azBis"];
                        if (ticksAzBis != System.DBNull.Value)
                        {
                          long ticks = (long)ticksAzBis;
                          TimeSpan time = new TimeSpan(ticks);

                          pausenabzug.azBis = time.TotalHours;
                        }
                        else
                        {
                          pausenabzug.azBis = null;
                        }
                        // ---

                        long ticksDauer = (long)reader["pausendauer"];
                        TimeSpan timeDauer = new TimeSpan(ticksDauer);
                        pausenabzug.pausenabzug = timeDauer.TotalHours;

                        // gueltigVon is kept with its time of day as stored. Rows inserted by the
                        // save method below carry midnight.
                        DateTime timeGueltigVon = (DateTime) reader["gueltigVon"];
                        pausenabzug.gueltigVon = (DateTime) timeGueltigVon;

                        pausenabzuege.Add(pausenabzug);
                    }
                }
            }
            catch (Exception ex)
            {
                // Uses the same exception key as ErmittleDauerAutoPausenabzug, so both read paths
                // report failures the same way.
                throw new SystemException("FehlerDbEinstellungenPausenabzugGet", ex);
            }
            finally
            {
                c.Close();
            }

            return pausenabzuege;
        }

        #endregion

        /// <summary>
        /// The method that takes a group is private, so outside callers choose the group through
        /// these two wrappers.
        /// </summary>
        public static List<PausenabzugDefinition> ErmittleEinstellungAutoPausenabzuegeStandard(ulong kontextId, KontextTyp kontextTyp)
        {
            return ErmittleEinstellungAutoPausenabzuege(kontextId, kontextTyp, PausenabzugArt.Standard);
        }

        public static List<PausenabzugDefinition> ErmittleEinstellungAutoPausenabzuegeJugendlichen(ulong kontextId, KontextTyp kontextTyp)
        {
            return ErmittleEinstellungAutoPausenabzuege(kontextId, kontextTyp, PausenabzugArt.Jugendlich);
        }

        /// <summary>
        /// Brings the stored rules of one context and group in line with paDefinitionen, matching
        /// by id. Rows whose id is stored are updated, all others are inserted, and stored rules
        /// missing from the list are soft-deleted. Everything runs in one transaction; the method
        /// returns true after commit or throws SystemException after a rollback attempt.
        /// </summary>
        private static bool EinstellungAutoPausenabzuegeSpeichern(List<PausenabzugDefinition> paDefinitionen, ulong kontextId, KontextTyp kontextTyp, PausenabzugArt gruppe)
        {
            bool erg = false;

            // Only non-deleted rules are loaded, so an item carrying the id of a soft-deleted rule
            // is not matched and becomes a new row.
            List<PausenabzugDefinition> alteDefs = ErmittleEinstellungAutoPausenabzuege(kontextId, kontextTyp, gruppe);

            List<PausenabzugDefinition> listeHinzufuegen = new List<PausenabzugDefinition>();
            List<PausenabzugDefinition> listeInklAenderung = new List<PausenabzugDefinition>();
            List<PausenabzugDefinition> listeAnpassen = new List<PausenabzugDefinition>();

            // wir vergelichen nun die Pausenabzuege mit denen aus der DB und finden heraus welche neu sind, welche geändert wurden und welche verschwunden sind

            foreach (PausenabzugDefinition paNeu in paDefinitionen)
            {
                // Pairs items by id with a nested loop, where the first equal id decides. For n
                // new and m stored rules that is at most n×m comparisons.
                bool gefunden = false;

                foreach (PausenabzugDefinition paAlt in alteDefs)
                {
                    if (paNeu.id == paAlt.id)
                    {
                        listeInklAenderung.Add(paNeu);
                        gefunden = true;

                        break;
                    }
                }

                // wenn nicht gefunden, dann ist es hinzugfuegt
                if (!gefunden)
                {
                    // Any unmatched item becomes an insert. The INSERT does not include the id
                    // column, so the item's own id value is not written.
                    listeHinzufuegen.Add(paNeu);
                }
            }
            // alle verschwundenen einsammeln
            foreach (PausenabzugDefinition paAlt in alteDefs)
            {
                bool gefunden = false;

                foreach (PausenabzugDefinition paNeu in paDefinitionen)
                {
                   if (paNeu.id == paAlt.id)
                    {
                        gefunden = true;
                        break;
                    }
                }

                // wenn nicht gefunden, dann ist es verschwunden
                if (!gefunden)
                {
                    // Stored rules that are absent from the new list are collected here for soft
                    // deletion.
                    listeAnpassen.Add(paAlt);
                }
            }

            // nun müssen wir noch in DB updaten, löschen und einfügen
            using (SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                connection.Open();

                // All deletes, updates and inserts share this transaction, so a failure in any one
                // statement rolls back the whole batch. "X" is only the transaction's name.
                SqlTransaction trans = (SqlTransaction)connection.BeginTransaction("X");

                try
                {
                    // One command object is reused for every statement. Parameters.Clear before
                    // each statement removes the parameters of the previous one.
                    SqlCommand myCommand = new SqlCommand();
                    myCommand.Connection = connection;
                    myCommand.Transaction = trans;

                    // zuerst die löschen, die weg sind
                    foreach (PausenabzugDefinition pa in listeAnpassen)
                    {
                        // The order inside the transaction is soft deletes first, then updates,
                        // then inserts.
                        myCommand.CommandText = SQL_PAUSENABZUG_DEF_LOESCHEN;

                        myCommand.Parameters.Clear();
                        myCommand.Parameters.Add("@ID", System.Data.SqlDbType.BigInt).Value = pa.id;

                        BaseDB.AddTrackingDataUpdate(myCommand,null);

                        myCommand.ExecuteNonQuery();

                        Log.Debug("Pausenabzug-Definition '" + pa.id + "' gelöscht.");
                    }

                    // dann updaten, was sich verändert hat
                    foreach (PausenabzugDefinition pa in listeInklAenderung)
                    {
                        myCommand.CommandText = SQL_PAUSENABZUG_DEF_AENDERN;

                        myCommand.Parameters.Clear();
                        myCommand.Parameters.Add("@ID", System.Data.SqlDbType.BigInt).Value = pa.id;

                        // alles was nicht gesetzt ist wird als NULL gesetzt!
                        if (pa.azVon != null)
                        {
                          // Hours are turned back into a TimeSpan and stored as its Ticks, the
                          // unit the readers turn into hours again. A null bound is written as SQL
                          // NULL.
                          TimeSpan azVon = TimeSpanUtil.FromDoubleHours((double)pa.azVon);
                          myCommand.Parameters.Add("@VON", System.Data.SqlDbType.BigInt).Value = azVon.Ticks;
                        }
                        else
                        {
                          myCommand.Parameters.Add("@VON", System.Data.SqlDbType.BigInt).Value = System.DBNull.Value;
                        }

                        if (pa.azBis != null)
                        {
                          TimeSpan azBis = TimeSpanUtil.FromDoubleHours((double)pa.azBis);
                          myCommand.Parameters.Add("@BIS", System.Data.SqlDbType.BigInt).Value = azBis.Ticks;
                        }
                        else
                        {
                          myCommand.Parameters.Add("@BIS", System.Data.SqlDbType.BigInt).Value = System.DBNull.Value;
                        }

                        // The break length is not nullable and is always written as ticks.
                        TimeSpan pausenabzug = TimeSpanUtil.FromDoubleHours(pa.pausenabzug);
                        myCommand.Parameters.Add("@PAUSENDAUER", System.Data.SqlDbType.BigInt).Value = pausenabzug.Ticks;

                        // Updates write gueltigVon as given, including its time of day. Only the
                        // inserts below truncate it to the day.
                        myCommand.Parameters.Add("@GUELTIG_VON", System.Data.SqlDbType.DateTime).Value = (DateTime)pa.gueltigVon;

                        BaseDB.AddTrackingDataUpdate(myCommand, null);

                        myCommand.ExecuteNonQuery();

                        Log.Debug("Pausenabzug-Definition '" + pa.id + "' geändert.");
                    }

                    // zuletzt einfügen, was neu hinzugekommen ist
                    int counter = 0;
                    foreach (PausenabzugDefinition pa in listeHinzufuegen)
                    {
                        myCommand.CommandText = SQL_PAUSENABZUG_DEF_INSERT;

                        myCommand.Parameters.Clear();
                        myCommand.Parameters.Add("@KONTEXT_TYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;
                        myCommand.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.BigInt).Value = kontextId;
                        myCommand.Parameters.Add("@GRUPPE", System.Data.SqlDbType.BigInt).Value = (int) gruppe;

                        // alles was nicht gesetzt ist wird als NULL gesetzt!
                        if (pa.azVon != null)
                        {
                          TimeSpan azVon = TimeSpanUtil.FromDoubleHours((double)pa.azVon);
                          myCommand.Parameters.Add("@VON", System.Data.SqlDbType.BigInt).Value = azVon.Ticks;
                        }
                        else
                        {
                          myCommand.Parameters.Add("@VON", System.Data.SqlDbType.BigInt).Value = System.DBNull.Value;
                        }

                        if (pa.azBis != null)
                        {
                          TimeSpan azBis = TimeSpanUtil.FromDoubleHours((double)pa.azBis);
                          myCommand.Parameters.Add("@BIS", System.Data.SqlDbType.BigInt).Value = azBis.Ticks;
                        }
                        else
                        {
                          myCommand.Parameters.Add("@BIS", System.Data.SqlDbType.BigInt).Value = System.DBNull.Value;
                        }

                        TimeSpan pausenabzug = TimeSpanUtil.FromDoubleHours(pa.pausenabzug);
                        myCommand.Parameters.Add("@PAUSENDAUER", System.Data.SqlDbType.BigInt).Value = pausenabzug.Ticks;

                        var gueltigVon = pa.gueltigVon;
                        // auf den Tag beschränken
                        var gueltigVonNorm = gueltigVon.Add(gueltigVon.TimeOfDay.Negate());
                        myCommand.Parameters.Add("@GUELTIG_VON", System.Data.SqlDbType.DateTime).Value = gueltigVonNorm;

                        BaseDB.AddTrackingDataInsert(myCommand, null);

                        myCommand.ExecuteNonQuery();
                        counter++;
                    }

                    // Logs how many rules were inserted. Deletes and updates were logged one by
                    // one above.
                    Log.Debug(counter + " Pausenabzug-Definitionen hinzugefügt.");

                    trans.Commit();

                    erg = true;
                }
                catch (Exception e)
                {
                    // Only the stack trace is logged. The exception itself becomes the inner
                    // exception of the one thrown below.
                    Log.Error(e.StackTrace);

                    // Attempt to roll back the transaction. 
                    try
                    {
                        Log.Error("Rollback aller Änderungen der Pausenabzug-Definitionen ...");

                        // Undoes every statement of this batch. If the rollback itself fails, that
                        // error goes only to the console.
                        trans.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex2)
                    {
                        // This catch block will handle any errors that may have occurred 
                        // on the server that would cause the rollback to fail, such as 
                        // a closed connection.
                        Console.WriteLine("Rollback Exception Type: {0}", ex2.GetType());
                        Console.WriteLine("  Message: {0}", ex2.Message);
                    }

                    // Thrown whether or not the rollback succeeded, so on this path the caller
                    // gets an exception and never a false result.
                    throw new SystemException("FehlerDbSpeichernAutoPausenabzugDefinitionen", e);
                }
                finally
                {
                    // Runs before the using block disposes the connection, on both the success and
                    // the failure path.
                    connection.Close();
                }
            }

            return erg;
        }

        /// <summary>
        /// Wrapper that saves standard rules. The one below does the same for the Jugendlich group.
        /// </summary>
        public static bool EinstellungAutoPausenabzuegeStandardSpeichern(List<PausenabzugDefinition> paDefinitionen, ulong kontextId, KontextTyp kontextTyp)
        {
            return EinstellungAutoPausenabzuegeSpeichern(paDefinitionen, kontextId, kontextTyp, PausenabzugArt.Standard);
        }

        public static bool EinstellungAutoPausenabzuegeJugendlicheSpeichern(List<PausenabzugDefinition> paDefinitionen, ulong kontextId, KontextTyp kontextTyp)
        {
            return EinstellungAutoPausenabzuegeSpeichern(paDefinitionen, kontextId, kontextTyp, PausenabzugArt.Jugendlich);
        }

        #region AutoArbeitszeit
        /// <summary>
        /// Reads the non-deleted work-start definitions of one context, oldest first. Rows with a
        /// NULL von are skipped entirely, so EinstellungAutoArbeitszeitenSpeichern never sees them
        /// and never soft-deletes them.
        /// </summary>
        public static ObservableCollection<AutoWorktimeDefinition> ErmittleEinstellungAutoArbeitszeiten(ulong kontextId, KontextTyp kontextTyp)
        {
            ObservableCollection<AutoWorktimeDefinition> autowork = new ObservableCollection<AutoWorktimeDefinition>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection c = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = c;
                cmd.CommandText = SQL_SELECT_ALL_EINSTELLUNG_AUTOWORK;

                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.BigInt).Value = kontextId;
                cmd.Parameters.Add("@KONTEXTTYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;

                c.Open();

                SqlDataReader reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    AutoWorktimeDefinition auto = null;
                    while (reader.Read())
                    {
                        // von is a SQL time column and arrives as a TimeSpan. Only rows where it
                        // is not NULL become definitions.
                        object az = (object)reader["von"];

                        if (az != System.DBNull.Value)
                        {
                            auto = new AutoWorktimeDefinition();
                            auto.id = (long)reader["id"];

                            auto.von = (TimeSpan)az;

                            DateTime gueltigVon = (DateTime)reader["gueltigVon"];

                            auto.gueltigVon = gueltigVon;
                            autowork.Add(auto);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new SystemException("FehlerDbEinstellungenAutoArbeitszeitGet", ex);
            }
            finally
            {
                c.Close();
            }

            return autowork;
        }

        /// <summary>
        /// Uses the same id-based comparison and single transaction as
        /// EinstellungAutoPausenabzuegeSpeichern, applied to work-start definitions. Matching ids
        /// are updated, others inserted, and stored ones missing from the list are soft-deleted.
        /// </summary>
        public static bool EinstellungAutoArbeitszeitenSpeichern(List<AutoWorktimeDefinition> awDefinitionen, ulong kontextId, KontextTyp kontextTyp)
        {
            bool erg = false;

            // The stored definitions come back as an ObservableCollection, which is only
            // enumerated here.
            ObservableCollection<AutoWorktimeDefinition> alteDefs = ErmittleEinstellungAutoArbeitszeiten(kontextId, kontextTyp);

            List<AutoWorktimeDefinition> listeHinzufuegen = new List<AutoWorktimeDefinition>();
            List<AutoWorktimeDefinition> listeInklAenderung = new List<AutoWorktimeDefinition>();
            List<AutoWorktimeDefinition> listeAnpassen = new List<AutoWorktimeDefinition>();

            // wir vergelichen nun die Arbeitszeiten mit denen aus der DB und finden heraus welche neu sind, welche geändert wurden und welche verschwunden sind

            foreach (AutoWorktimeDefinition awNeu in awDefinitionen)
            {
                bool gefunden = false;

                foreach (AutoWorktimeDefinition awAlt in alteDefs)
                {
                    if (awNeu.id == awAlt.id)
                    {
                        listeInklAenderung.Add(awNeu);
                        gefunden = true;

                        break;
                    }
                }

                // wenn nicht gefunden, dann ist es hinzugfuegt
                if (!gefunden)
                {
                    // Unmatched items are inserted without their id, because the INSERT does not
                    // list the id column.
                    listeHinzufuegen.Add(awNeu);
                }
            }
            // alle verschwundenen einsammeln
            foreach (AutoWorktimeDefinition awAlt in alteDefs)
            {
                bool gefunden = false;

                foreach (AutoWorktimeDefinition awNeu in awDefinitionen)
                {
                    if (awNeu.id == awAlt.id)
                    {
                        gefunden = true;
                        break;
                    }
                }

                // wenn nicht gefunden, dann ist es verschwunden
                if (!gefunden)
                {
                    // Stored definitions missing from the new list are collected for soft
                    // deletion.
                    listeAnpassen.Add(awAlt);
                }
            }

            // nun müssen wir noch in DB updaten, löschen und einfügen
            using (SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                connection.Open();

                // One named transaction covers every statement below, so the three steps are
                // stored together or not at all.
                SqlTransaction trans = (SqlTransaction) connection.BeginTransaction("X");

                try
                {
                    // A single command object is reused, and its parameters are cleared before
                    // each statement.
                    SqlCommand myCommand = new SqlCommand();
                    myCommand.Connection = connection;
                    myCommand.Transaction = trans;

                    // zuerst die löschen, die weg sind
                    foreach (AutoWorktimeDefinition aw in listeAnpassen)
                    {
                        myCommand.CommandText = SQL_AUTOWORK_DEF_LOESCHEN;

                        myCommand.Parameters.Clear();
                        myCommand.Parameters.Add("@ID", System.Data.SqlDbType.BigInt).Value = aw.id;

                        BaseDB.AddTrackingDataUpdate(myCommand, null);

                        myCommand.ExecuteNonQuery();
                    }

                    // dann updaten, was sich verändert hat
                    foreach (AutoWorktimeDefinition aw in listeInklAenderung)
                    {
                        myCommand.CommandText = SQL_AUTOWORK_DEF_AENDERN;

                        myCommand.Parameters.Clear();
                        myCommand.Parameters.Add("@ID", System.Data.SqlDbType.BigInt).Value = aw.id;
                        // von is sent as SqlDbType.Time, the same TimeSpan type the reader
                        // produces.
                        myCommand.Parameters.Add("@VON", System.Data.SqlDbType.Time).Value = aw.von;

                        // As with break rules, updates keep the time of day in gueltigVon while
                        // inserts truncate it.
                        myCommand.Parameters.Add("@GUELTIG_VON", System.Data.SqlDbType.DateTime).Value = (DateTime)aw.gueltigVon;

                        BaseDB.AddTrackingDataUpdate(myCommand, null);

                        myCommand.ExecuteNonQuery();
                    }

                    // zuletzt einfügen, was neu hinzugekommen ist
                    int counter = 0;
                    foreach (AutoWorktimeDefinition aw in listeHinzufuegen)
                    {
                        myCommand.CommandText = SQL_AUTOWORK_DEF_INSERT;

                        myCommand.Parameters.Clear();
                        myCommand.Parameters.Add("@KONTEXT_TYP_ID", System.Data.SqlDbType.Int).Value = kontextTyp.id;
                        myCommand.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.BigInt).Value = kontextId;

                        myCommand.Parameters.Add("@VON", System.Data.SqlDbType.Time).Value = aw.von;

                        var gueltigVon = aw.gueltigVon;
                        // auf den Tag beschränken
                        var gueltigVonNorm = gueltigVon.Add(gueltigVon.TimeOfDay.Negate());
                        // Stored as midnight of the start day, so GetVonAutomatArbeitszeit finds
                        // the definition for any time on that first day, 00:00 included.
                        myCommand.Parameters.Add("@GUELTIG_VON", System.Data.SqlDbType.DateTime).Value = gueltigVonNorm;

                        BaseDB.AddTrackingDataInsert(myCommand, null);

                        myCommand.ExecuteNonQuery();
                        counter++;
                    }

                    // Commits deletes, updates and inserts together. After this point the method
                    // returns true.
                    trans.Commit();

                    erg = true;
                }
                catch (Exception e)
                {
                    // Only the stack trace is logged, and the exception is passed on as the inner
                    // exception below.
                    Log.Error(e.StackTrace);

                    // Attempt to roll back the transaction. 
                    try
                    {
                        Log.Error("Rollback aller Änderungen der Auto-Arbeitszeit-Definitionen ...");

                        // Undoes the whole batch. A failing rollback is reported only on the
                        // console.
                        trans.Rollback();
                    }
                    catch (Exception ex2)
                    {
                        // This catch block will handle any errors that may have occurred 
                        // on the server that would cause the rollback to fail, such as 
                        // a closed connection.
                        Console.WriteLine("Rollback Exception Type: {0}", ex2.GetType());
                        Console.WriteLine("  Message: {0}", ex2.Message);
                    }

                    // Thrown after the rollback attempt, so a failed save never returns false.
                    throw new SystemException("FehlerDbSpeichernAutoArbeitszeitDefinitionen", e);
                }
                finally
                {
                    connection.Close();
                }
            }

            return erg;
        }
        #endregion Automatische Arbeitszeit
        // ================= END Einstellungsversionen =================
    }
}
