/*
 * Reads and writes employees' monthly overtime balances and the individual overtime withdrawals
 * (time off or payout) booked against them, mostly through parameterised SQL Server commands.
 * Balances live in three tables: one shared by the standard and flexitime account types, one for
 * the special account, and a shadow table. Rows written here span one calendar month as
 * [zeitraumVon, zeitraumBis) and hold the balance as TimeSpan ticks. The Set methods look up the
 * active row for a month and then update it by id or insert a new one, while releasing a month
 * sets aktiv to 0 so later lookups no longer see that row. Database calls each open a new
 * connection from SingletoneDBConnection and close it in finally, and most rewrap failures in the
 * project's SystemException with a message key.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using EvroLor.CommonDatabase;
using log4net;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Overtime;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Evrolor.Common;
using System.Collections.ObjectModel;
using Evrolor.Common.Core.Zeiterfassung.Interfaces;
using Evrolor.Common.Core.Zeiterfassung;
namespace Evrolor.CommonDatabase
{
    public class UeberstundenDB : BaseDB
    {
        /// <summary>
        /// Logger keyed on the declaring type found via reflection. It is used for debug traces
        /// after successful writes and for stack traces before an exception is rethrown.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public const String SQL_SELECT_UEBERSTUNDENKONTO_DES_MITARBEITERS =
          "SELECT id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstunden WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis AND aktiv = 1";

        /// <summary>
        /// Same period lookup against the special-account table, so the special account keeps its
        /// own balance per month, separate from standard and flexitime.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDEN_SONDERKONTO_DES_MITARBEITERS =
          "SELECT id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, "
        + "aktiv, kommentar, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstundenSonderkonto WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis AND aktiv = 1";

        /// <summary>
        /// Variant without the aktiv filter, so released rows are returned too. ORDER BY
        /// abgeschlossenAm DESC puts the most recently closed row first, and SQL Server sorts
        /// never-closed rows (NULL) after them in descending order. Callers read only the first
        /// row.
        /// </summary>
        public const String SQL_SELECT_STAND_DES_MITARBEITERS =
          "SELECT id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstunden WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis "
        + "ORDER BY abgeschlossenAm DESC";

        /// <summary>
        /// Special-account counterpart of the unfiltered lookup ordered by closing date.
        /// </summary>
        public const String SQL_SELECT_STAND_SONDERKONTO_DES_MITARBEITERS =
          "SELECT id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstundenSonderkonto WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis "
        + "ORDER BY abgeschlossenAm DESC";

        /// <summary>
        /// Inserts a month row and, in the same batch, returns the new identity through
        /// SCOPE_IDENTITY so that ExecuteScalar yields the id. SCOPE_IDENTITY is numeric, which is
        /// why the caller converts it with Convert.ToInt64.
        /// </summary>
        public const String SQL_INSERT_UEBERSTUNDENKONTOSTAND_DES_MITARBEITERS =
          "INSERT INTO TimeUeberstunden "
        + "(userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, verifiziertAm, "
        + "aktiv, kommentar, erstelltUserID, erstelltAm, geaendertUserID, "
        + "geaendertAm, berVerfahrenAutoPause) "
        + "VALUES (@USER_ID, @VON, @BIS, @KONTOSTAND, "
        + "@ABGESCHLOSSEN_USER_ID, @ABGESCHLOSSEN_AM, @VERIFIZIERT_USER_ID, @VERIFIZIERT_AM, "
        + "@AKTIV, @KOMMENTAR, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, "
        + "@GEAENDERT_USER_ID, @GEAENDERT_DATUM, @BER_VERF_AUTOPAUSE);"
        + "SELECT SCOPE_IDENTITY()";

        /// <summary>
        /// Special-account insert with the same columns and the same identity return as the
        /// standard insert.
        /// </summary>
        public const String SQL_INSERT_UEBERSTUNDEN_SONDERKONTOSTAND_DES_MITARBEITERS =
          "INSERT INTO TimeUeberstundenSonderkonto "
        + "(userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, verifiziertAm, "
        + "aktiv, kommentar, erstelltUserID, erstelltAm, geaendertUserID, "
        + "geaendertAm, berVerfahrenAutoPause) "
        + "VALUES (@USER_ID, @VON, @BIS, @KONTOSTAND, "
        + "@ABGESCHLOSSEN_USER_ID, @ABGESCHLOSSEN_AM, @VERIFIZIERT_USER_ID, @VERIFIZIERT_AM, "
        + "@AKTIV, @KOMMENTAR, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, "
        + "@GEAENDERT_USER_ID, @GEAENDERT_DATUM, @BER_VERF_AUTOPAUSE);"
        + "SELECT SCOPE_IDENTITY()";

        /// <summary>
        /// Shadow rows carry no closing, verification or comment columns, and no identity is read
        /// back after the insert.
        /// </summary>
        public const String SQL_INSERT_SCHATTEN_KONTOSTAND_DES_MITARBEITERS =
          "INSERT INTO TimeShadowUeberstunden "
        + "(userID, zeitraumVon, zeitraumBis, kontostand, "
        + "aktiv, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) "
        + "VALUES (@USER_ID, @VON, @BIS, @KONTOSTAND, @AKTIV, "
        + "@ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        /// <summary>
        /// Looks up the active shadow row for a month by the same half-open period rule as the
        /// standard balance.
        /// </summary>
        public const String SQL_SELECT_SCHATTEN_KONTO_DES_MITARBEITERS =
          "SELECT id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "aktiv, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeShadowUeberstunden WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis AND aktiv = 1";

        /// <summary>
        /// Changes only the balance and the change tracking of a shadow row. The aktiv = 1 guard
        /// makes the update affect nothing on deactivated rows.
        /// </summary>
        public const String SQL_UPDATE_SCHATTEN_KONTOSTAND_DES_MITARBEITERS =
          "UPDATE TimeShadowUeberstunden SET kontostand = @KONTOSTAND, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM "
        + "WHERE id = @ID AND aktiv = 1";

        /// <summary>
        /// The non-closing update does not name the closing columns. A month closed earlier
        /// therefore keeps its closer and its closing time when only the balance is recalculated.
        /// </summary>
        public const String SQL_UPDATE_UEBERSTUNDENKONTOSTAND_DES_MITARBEITERS =
          "UPDATE TimeUeberstunden SET kontostand = @KONTOSTAND, kommentar = @KOMMENTAR, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM, berVerfahrenAutoPause = @BER_VERF_AUTOPAUSE "
        + "WHERE id = @ID AND aktiv = 1";

        /// <summary>
        /// Special-account non-closing update, which likewise leaves the closing columns as stored.
        /// </summary>
        public const String SQL_UPDATE_UEBERSTUNDEN_SONDERKONTOSTAND_DES_MITARBEITERS =
          "UPDATE TimeUeberstundenSonderkonto SET kontostand = @KONTOSTAND, kommentar = @KOMMENTAR, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM, berVerfahrenAutoPause = @BER_VERF_AUTOPAUSE "
        + "WHERE id = @ID AND aktiv = 1";

        /// <summary>
        /// The closing update also stamps abgeschlossenUserID and abgeschlossenAm; the caller fills
        /// these with the logged-in employee and the current local time. Rows with aktiv = 0 are
        /// not touched.
        /// </summary>
        public const String SQL_UPDATE_UEBERSTUNDENKONTOSTAND_DES_MITARBEITERS_ABSCHLUSS =
          "UPDATE TimeUeberstunden SET kontostand = @KONTOSTAND, kommentar = @KOMMENTAR, "
        + "abgeschlossenUserID = @ABGESCHLOSSEN_USER_ID, abgeschlossenAm = @ABGESCHLOSSEN_AM, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM, berVerfahrenAutoPause = @BER_VERF_AUTOPAUSE "
        + "WHERE id = @ID AND aktiv = 1";

        /// <summary>
        /// Special-account closing update with the same stamping and aktiv guard.
        /// </summary>
        public const String SQL_UPDATE_UEBERSTUNDEN_SONDERKONTOSTAND_DES_MITARBEITERS_ABSCHLUSS =
          "UPDATE TimeUeberstundenSonderkonto SET kontostand = @KONTOSTAND, kommentar = @KOMMENTAR, "
        + "abgeschlossenUserID = @ABGESCHLOSSEN_USER_ID, abgeschlossenAm = @ABGESCHLOSSEN_AM, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM, berVerfahrenAutoPause = @BER_VERF_AUTOPAUSE "
        + "WHERE id = @ID AND aktiv = 1";

        /// <summary>
        /// Reads the closing columns of the active month row. IsMonatAbgeschlossen treats the month
        /// as closed when both are non-NULL.
        /// </summary>
        public const String SQL_SELECT_MONAT_ABGESCHLOSSEN =
          "SELECT id, userID, zeitraumVon, zeitraumBis, "
        + "abgeschlossenUserID, abgeschlossenAm, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstunden WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis AND aktiv = 1";

        /// <summary>
        /// Special-account counterpart of the closing-state lookup.
        /// </summary>
        public const String SQL_SELECT_MONAT_SONDERKONTO_ABGESCHLOSSEN =
          "SELECT id, userID, zeitraumVon, zeitraumBis, "
        + "abgeschlossenUserID, abgeschlossenAm, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstundenSonderkonto WHERE userID = @USER_ID "
        + "AND zeitraumVon <= @ZEITPUNKT AND @ZEITPUNKT < zeitraumBis AND aktiv = 1";

        /// <summary>
        /// Releasing does not delete the row or clear its stamps; it sets aktiv = 0, which hides
        /// the row from every aktiv = 1 lookup. A later SetKontostandUeberstunden therefore inserts
        /// a fresh row for the same month. There is no aktiv guard, so an already released row can
        /// be released again.
        /// </summary>
        public const String SQL_UPDATE_MONAT_FREIGEBEN =
          "UPDATE TimeUeberstunden SET aktiv = 0, kommentar = @KOMMENTAR, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM "
        + "WHERE id = @ID";

        /// <summary>
        /// Special-account release, with the same deactivate-and-comment behaviour.
        /// </summary>
        public const String SQL_UPDATE_MONAT_FREIGEBEN_SONDERKONTO =
          "UPDATE TimeUeberstundenSonderkonto SET aktiv = 0, kommentar = @KOMMENTAR, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM "
        + "WHERE id = @ID";

        public const String SQL_COUNT_ABGESCHLOSSEN =
          "SELECT COUNT(id) FROM TimeUeberstunden " +
          "WHERE userID = @USER_ID " +
          "AND zeitraumVon >= @ZE_AKTIV_SEIT "
        + "AND aktiv = 1 AND abgeschlossenUserID IS NOT NULL";

        /// <summary>
        /// Entry filter used for monthly sums. Both datum bounds are inclusive and soft-deleted
        /// entries (geloescht = 1) are excluded. This variant additionally restricts to one account
        /// type and one art.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAEGE_IM_ZEITRAUM =
          "SELECT * FROM TimeUeberstundenEintraege "
        + "WHERE userId = @USER_ID " +
          "AND kontoTyp = @KONTO_TYP AND art = @ART AND status = @STATUS AND geloescht = 0 "
        + "AND datum <= @MONAT_ENDE AND @MONAT_ANFANG <= datum";

        /// <summary>
        /// Same filter without the account-type condition, so entries of all account types of one
        /// employee are returned.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAEGE =
          "SELECT * FROM TimeUeberstundenEintraege "
        + "WHERE userId = @USER_ID " +
          "AND art = @ART AND status = @STATUS AND geloescht = 0 "
        + "AND datum <= @MONAT_ENDE AND @MONAT_ANFANG <= datum";

        /// <summary>
        /// Entries of all employees for one art and status within the date range.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAEGE_ALLE_MITARBEITER =
          "SELECT * FROM TimeUeberstundenEintraege "
        + "WHERE art = @ART AND status = @STATUS AND geloescht = 0 "
        + "AND datum <= @MONAT_ENDE AND @MONAT_ANFANG <= datum";

        /// <summary>
        /// Entries of one employee with any art.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAEGE_ALLE_ARTEN =
          "SELECT * FROM TimeUeberstundenEintraege "
        + "WHERE userId = @USER_ID " +
          "AND status = @STATUS AND geloescht = 0 "
        + "AND datum <= @MONAT_ENDE AND @MONAT_ANFANG <= datum";

        /// <summary>
        /// Entries of every employee and every art, filtered only by status, deletion flag and date
        /// range.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAEGE_ALLE_ARTEN_ALLE_MITARBEITER =
          "SELECT * FROM TimeUeberstundenEintraege "
        + "WHERE status = @STATUS AND geloescht = 0 "
        + "AND datum <= @MONAT_ENDE AND @MONAT_ANFANG <= datum";

        /// <summary>
        /// Single live entry by id. Status is not filtered, so entries still in request state are
        /// returned as well.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAG_MIT_ID =
          "SELECT * FROM TimeUeberstundenEintraege WHERE geloescht = 0 AND id = @ID";

        /// <summary>
        /// Live entry linked to a calendar entry. The SQL does not limit matches, and callers read
        /// only the first row returned.
        /// </summary>
        public const String SQL_SELECT_UEBERSTUNDENEINTRAG_MIT_CALENTRYID =
          "SELECT * FROM TimeUeberstundenEintraege WHERE calendarEntryId = @CAL_ENTRY_ID AND geloescht = 0";

        /// <summary>
        /// Soft delete: the row stays in the table, and geloescht = 1 removes it from every read in
        /// this class because all entry queries require geloescht = 0.
        /// </summary>
        public const String SQL_DELETE_UEBERSTUNDENEINTRAG =
          "UPDATE TimeUeberstundenEintraege SET geloescht = 1, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM WHERE id = @ID";

        /// <summary>
        /// geloescht is inserted as the literal 0, so new entries are live immediately. No identity
        /// is returned to the caller.
        /// </summary>
        public const String SQL_INSERT_UEBERSTUNDENEINTRAG =
          "INSERT INTO TimeUeberstundenEintraege "
        + "(userID, datum, kontoTyp, art, stunden, status, beantragtKommentar, "
        + "genehmigtAbgelehntKommentar, tempKontostand, geloescht, zeitTyp, calendarEntryId, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) "
        + "VALUES (@USER_ID, @DATUM, @KONTO_TYP, @ART, @STUNDEN, @STATUS, @BEANTRAGT_KOMMENTAR, "
        + "@GENEHMIGT_ABGELEHNT_KOMMENTAR, @TEMP_KONTOSTAND, "
        + "0, @ZEITTYP, @CAL_ENTRY_ID, "
        + "@ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        /// <summary>
        /// Rewrites the descriptive columns of an entry by id but leaves status and geloescht
        /// untouched. Saving therefore never changes the approval state and never revives a
        /// soft-deleted entry.
        /// </summary>
        public const String SQL_UPDATE_UEBERSTUNDENEINTRAG =
         "UPDATE TimeUeberstundenEintraege SET "
        + "userID = @USER_ID, datum = @DATUM, kontoTyp = @KONTO_TYP, art = @ART, "
        + "stunden = @STUNDEN, beantragtKommentar = @BEANTRAGT_KOMMENTAR, "
        + "genehmigtAbgelehntKommentar = @GENEHMIGT_ABGELEHNT_KOMMENTAR, tempKontostand = @TEMP_KONTOSTAND, "
        + "zeitTyp = @ZEITTYP, calendarEntryId = @CAL_ENTRY_ID, "
        + "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM "
        + "WHERE id = @ID";

        public const String SQL_SELECT_FOLGEMONAT_ABGESCHLOSSEN =
          "SELECT id, userID, zeitraumVon, zeitraumBis, "
        + "abgeschlossenUserID, abgeschlossenAm, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstunden WHERE userID = @USER_ID "
        + "AND zeitraumVon >= @ZEITPUNKT AND aktiv = 1";

        /// <summary>
        /// Special-account counterpart of the later-months lookup.
        /// </summary>
        public const String SQL_SELECT_FOLGEMONAT_SONDERKONTO_ABGESCHLOSSEN =
          "SELECT id, userID, zeitraumVon, zeitraumBis, "
        + "abgeschlossenUserID, abgeschlossenAm, aktiv, kommentar, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm "
        + "FROM TimeUeberstundenSonderkonto WHERE userID = @USER_ID "
        + "AND zeitraumVon >= @ZEITPUNKT AND aktiv = 1";

        /// <summary>
        /// Selects the active closed row with the latest zeitraumBis. Because rows written here end
        /// on the first of the next month, that boundary is the first month not yet closed.
        /// </summary>
        public const String SQL_SELECT_ERSTEN_NICHT_ABGESCHLOSSENEN_MONAT_STANDARDKONTO =
          "SELECT TOP 1 id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, verifiziertAm, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm, aktiv, kommentar "
        + "FROM TimeUeberstunden WHERE aktiv = 1 "
        + "AND userID = @USER_ID AND abgeschlossenAm IS NOT NULL ORDER BY zeitraumBis DESC";

        /// <summary>
        /// Special-account counterpart: the latest closed active row of the special account.
        /// </summary>
        public const String SQL_SELECT_ERSTEN_NICHT_ABGESCHLOSSENEN_MONAT_SONDERKONTO =
          "SELECT TOP 1 id, userID, zeitraumVon, zeitraumBis, kontostand, "
        + "abgeschlossenUserID, abgeschlossenAm, verifiziertUserID, verifiziertAm, "
        + "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm, aktiv, kommentar "
        + "FROM TimeUeberstundenSonderkonto WHERE aktiv = 1 "
        + "AND userID = @USER_ID AND abgeschlossenAm IS NOT NULL ORDER BY zeitraumBis DESC";

        /// <summary>
        /// Across all employees, the active row with the latest zeitraumVon, whether it is closed
        /// or not.
        /// </summary>
        public const String SQL_SELECT_SPAETESTEN_ABGESCHL_MONAT =
          "SELECT TOP 1 * "
        + "FROM TimeUeberstunden WHERE aktiv = 1 ORDER BY zeitraumVon DESC";
        
        /// <summary>
        /// Soft-deletes one withdrawal entry by id. Failures are logged with their stack trace and
        /// rethrown under FehlerDbUpdateUeberstundenkontoStand.
        /// </summary>
        public static void LoeschenZahlungOderFreizeitausgleich(UInt64 id)
        {
            SqlCommand command = new SqlCommand();

            // A new connection is created per call from the shared connection string. Nothing is
            // held open between calls, so methods can be called in any order.
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_DELETE_UEBERSTUNDENEINTRAG;

                command.Parameters.Add("@ID", SqlDbType.BigInt).Value = id;

                // The delete SQL references @GEAENDERT_USER_ID and @GEAENDERT_DATUM, which are not
                // added here, so this call must supply them before execution.
                AddTrackingDataUpdate(command);

                conn.Open();
                command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                // The original exception is kept as inner exception. Callers see the project's
                // SystemException rather than a SqlException.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUpdateUeberstundenkontoStand", ex);
            }
            finally
            {
                // Closing in finally releases the connection on success and on failure alike.
                conn.Close();
            }
        }

        /// <summary>
        /// Reports whether any active month after stand.Monat is closed and, if so, writes that
        /// row's zeitraumVon into refMonat. When the result is false, refMonat is left unchanged.
        /// </summary>
        public static bool IsMindEinFolgemonatAbgeschlossen(UeberstundenStandDesMitarbeiters stand, ref DateTime refMonat)
        {
            Boolean retValue = false;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                // Flexitime balances share the standard table, so both account types take the same
                // query.
                if (stand.KontoTyp == UeberstundenkontoTyp.STANDARD || stand.KontoTyp == UeberstundenkontoTyp.GLEITZEIT)
                {
                    command.CommandText = SQL_SELECT_FOLGEMONAT_ABGESCHLOSSEN;
                }
                else if (stand.KontoTyp == UeberstundenkontoTyp.SONDERKONTO)
                {
                    command.CommandText = SQL_SELECT_FOLGEMONAT_SONDERKONTO_ABGESCHLOSSEN;
                }

                command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = stand.MitarbeiterId;

                // The comparison is on full timestamps and relies on Monat being the first of its
                // month. For Monat on the first, the next month's row (also starting on the first)
                // is included. For Monat on the 15th, the result is the 15th of the next month, so
                // the next month's row, starting on its first, is skipped and only later months
                // remain.
                DateTime monatFolge = stand.Monat.AddMonths(1);
                command.Parameters.Add("@ZEITPUNKT", SqlDbType.DateTime).Value = monatFolge;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                // Rows arrive without ORDER BY. The loop stops at the first row carrying both
                // closing stamps, so refMonat is that row's start, not necessarily the earliest
                // closed month.
                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        Object oUserID = reader["abgeschlossenUserID"];
                        Object oDate = reader["abgeschlossenAm"];
                        // zeitraumVon is read for every row because it becomes refMonat once a
                        // closed row is found.
                        DateTime d1 = (DateTime)reader["zeitraumVon"];

                        // A row counts as closed only when both the closer id and the closing time
                        // are set; one stamp alone is not enough.
                        if (oUserID != DBNull.Value && oDate != DBNull.Value)
                        {
                            retValue = true;
                            refMonat = d1;

                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Read failures are rethrown without being logged here, unlike the write methods.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }
        
        /// <summary>
        /// Whenever it returns, the StringHashMap holds 'id' and 'kontostand'. These are id 0 and a
        /// zero TimeSpan when no row matches or the account type is unknown. Otherwise they come
        /// from the first row, together with kommentar and, only if stamped, abgeschlossenUserID
        /// and abgeschlossenAm. nurAbgeschlossene picks the aktiv-filtered query; false reads any
        /// row for the month, most recently closed first.
        /// </summary>
        public static StringHashMap GetUeberstundenkontoStandDesMitarbeitersZumMonat(
            UInt64 mitarbeiterId, DateTime monat, UeberstundenkontoTyp kontoTyp = UeberstundenkontoTyp.STANDARD, bool nurAbgeschlossene = true)
        {
            StringHashMap retValue = new StringHashMap();

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                // Standard and flexitime share one table; only the special account reads its own
                // table.
                if (kontoTyp == UeberstundenkontoTyp.STANDARD || kontoTyp == UeberstundenkontoTyp.GLEITZEIT)
                {
                    if (nurAbgeschlossene)
                    {
                        command.CommandText = SQL_SELECT_UEBERSTUNDENKONTO_DES_MITARBEITERS;
                    }
                    else
                    {
                        command.CommandText = SQL_SELECT_STAND_DES_MITARBEITERS;
                    }
                }
                else if(kontoTyp == UeberstundenkontoTyp.SONDERKONTO)
                {
                    if (nurAbgeschlossene)
                    {
                        command.CommandText = SQL_SELECT_UEBERSTUNDEN_SONDERKONTO_DES_MITARBEITERS;
                    }
                    else
                    {
                        command.CommandText = SQL_SELECT_STAND_SONDERKONTO_DES_MITARBEITERS;
                    }
                }
                else
                {
                    // Unknown account types return the placeholder result without touching the
                    // database. Callers test id 0 to choose between insert and update.
                    retValue.Add("id", Int64.Parse("0"));
                    retValue.Add("kontostand", new TimeSpan());

                    return retValue;
                }

                command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = mitarbeiterId;
                // @ZEITPUNKT is the caller's value unchanged; any instant inside the month selects
                // that month's row.
                command.Parameters.Add("@ZEITPUNKT", SqlDbType.DateTime).Value = monat;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        // Only the first row is read. For the unfiltered queries that is the row
                        // with the latest closing time.
                        if (z > 1) break;

                        retValue.Add("id", (Int64)reader["id"]);

                        // The balance column stores TimeSpan ticks (100 ns units) and converts
                        // straight back; for example, 54,000,000,000 ticks become 1 h 30 min.
                        Int64 tsTklassenstundenTicks = (Int64)reader["kontostand"];
                        TimeSpan tsHours = new TimeSpan();
                        tsHours = new TimeSpan(tsTklassenstundenTicks);
                        retValue.Add("kontostand", tsHours);

                        // The closing columns are optional. Their keys are added only when
                        // stamped, so an absent key means the month has no closing stamp.
                        Object oGeaendertUserID = reader["abgeschlossenUserID"];
                        if (oGeaendertUserID != DBNull.Value)
                        {
                            retValue.Add("abgeschlossenUserID", (Int64)oGeaendertUserID);
                        }

                        Object oGeaendertAm = reader["abgeschlossenAm"];
                        if (oGeaendertAm != DBNull.Value)
                        {
                            retValue.Add("abgeschlossenAm", (DateTime)oGeaendertAm);
                        }

                        // The comment is read as a string for every found row, so it is present
                        // whenever id is non-zero.
                        String sKommentar = (String)reader["kommentar"];
                        retValue.Add("kommentar", sKommentar);
                    }
                }
                else
                {
                    // When no row exists for the month, the same placeholder as for unknown types
                    // is returned, so callers see id 0 and a zero balance.
                    retValue.Add("id", Int64.Parse("0"));
                    retValue.Add("kontostand", new TimeSpan());
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }

        /// <summary>
        /// Returns the comment of the standard-account month row, or an empty string when no row
        /// exists. abschluss is passed as nurAbgeschlossene and so only chooses between the
        /// aktiv-filtered and the unfiltered lookup.
        /// </summary>
        public static String GetMonatsstandKommentar(UInt64 mitarbeiterId, DateTime monat, Boolean abschluss)
        {
            String kommentar = "";

            StringHashMap monatsinfo = GetUeberstundenkontoStandDesMitarbeitersZumMonat(mitarbeiterId, monat, UeberstundenkontoTyp.STANDARD, abschluss);

            // id > 0 marks a found row. The placeholder result has id 0 and carries no kommentar
            // key, so it must not be read.
            if ((Int64)monatsinfo.Value("id") > 0)
            {
                kommentar = (String)monatsinfo.Value("kommentar");
            }

            return kommentar;
        }

        /// <summary>
        /// Returns the number of closed, active standard/flexitime months since time tracking
        /// became active. Any exception is swallowed and the result is then 0, so a database
        /// failure looks the same as having no closed months.
        /// </summary>
        public static int GetStandardkontoAnzahl(UInt64 mitarbeiterId, DateTimeOffset ZeiterfassungAktivSeit)
        {
            int iRetVal = 0;

            SqlCommand commandSelect = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                commandSelect.Connection = conn;

                commandSelect.CommandText = SQL_COUNT_ABGESCHLOSSEN;

                commandSelect.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = mitarbeiterId;
                // The activation time is passed as DateTimeOffset and compared with zeitraumVon by
                // the server.
                commandSelect.Parameters.Add("@ZE_AKTIV_SEIT", SqlDbType.DateTimeOffset).Value = ZeiterfassungAktivSeit;

                conn.Open();

                iRetVal = Convert.ToInt32(commandSelect.ExecuteScalar());
            }
            catch (Exception)
            {
            }
            finally
            {
                conn.Close();
            }

            return iRetVal;
        }

        /// <summary>
        /// Returns the start of the most recent active month row of any employee, or null when the
        /// table has no active rows. The closing columns are not checked.
        /// </summary>
        public static DateTime? GetSpaetestenAbgeschlossenenMonat()
        {
            DateTime? monat = null;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_SELECT_SPAETESTEN_ABGESCHL_MONAT;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        // The TOP 1 query yields at most one row; the counter only guards the
                        // single read.
                        if (z > 1) break;

                        monat = (DateTime)reader["zeitraumVon"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return monat;
        }

        /// <summary>
        /// Determines from which month standard-account balances still have to be formed. It takes
        /// the later of activation month and entry date, then replaces that with the end of the
        /// latest closed active month whenever one exists.
        /// </summary>
        public static DateTimeOffset GetErstenNichtAbgeschlossenenMonat(Mitarbeiter mitarbeiter, DateTimeOffset aktivierungsmonat)
        {
            DateTimeOffset monat = aktivierungsmonat;
            // EntryDate's parts are rebuilt with aktivierungsmonat's offset so the comparison
            // below is between values with the same offset; seconds are the finest part kept.
            if (mitarbeiter.EntryDate.HasValue)
            {
                //Versuch 1: im Eintrittsmonat beginnen...
                DateTimeOffset monatStart =
                    new DateTimeOffset
                           (
                               mitarbeiter.EntryDate.Value.Year,
                               mitarbeiter.EntryDate.Value.Month,
                               mitarbeiter.EntryDate.Value.Day,
                               mitarbeiter.EntryDate.Value.Hour,
                               mitarbeiter.EntryDate.Value.Minute,
                               mitarbeiter.EntryDate.Value.Second,
                               aktivierungsmonat.Offset
                           );
                // bei Mitarbeitern, bei denen ausgehend vom Eintrittsdatum im Vergleich zum ZE Startmonat ein höherer Monatsanfang liegt
                // wird dieser Monat als Aktivierungsmonat gesetzt.
                // d.h. am Monatsende ist für den Mitarbeiter danach kein Uestd Stand zu bilden, da er ja erst im darauf folgenden Monat aktiv wird.
                if (monat < monatStart)
                {
                    // Example: activation on the 1st at midnight and entry on the 10th of the same
                    // month at midnight give the 10th as the start. An entry date before
                    // activation leaves the activation month in place.
                    monat = monatStart;
                }
            }

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                // This lookup ignores aktivierungsmonat and the entry date; those two only decide
                // the result when the employee has no closed active row.
                command.CommandText = SQL_SELECT_ERSTEN_NICHT_ABGESCHLOSSENEN_MONAT_STANDARDKONTO;

                command.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = mitarbeiter.ID;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        if (z > 1) break;

                        // Step 2 overrides step 1 unconditionally: the latest closed row's
                        // zeitraumBis becomes the result, even if it lies before the entry date.
                        // Its clock parts are kept and the activation offset is attached, because
                        // the DateTime column carries no offset.
                        DateTime dtMonat = (DateTime)reader["zeitraumBis"];
                        
                        //Versuch 2: letzten Abschlussmonat des Mitarbeiters ........
                        monat = new DateTimeOffset(
                            dtMonat.Year, dtMonat.Month, dtMonat.Day,
                            dtMonat.Hour, dtMonat.Minute, dtMonat.Second, aktivierungsmonat.Offset);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return monat;
        }

        /// <summary>
        /// Special-account counterpart of GetErstenNichtAbgeschlossenenMonat; only the table read
        /// in step 2 differs, and step 1 works the same way.
        /// </summary>
        public static DateTimeOffset GetErstenNichtAbgeschlossenenMonatSonderkonto(Mitarbeiter mitarbeiter, DateTimeOffset aktivierungsmonat)
        {
            DateTimeOffset monat = aktivierungsmonat;
            if (mitarbeiter.EntryDate.HasValue)
            {
                //Versuch 1: im Eintrittsmonat beginnen...
                DateTimeOffset monatStart =
                    new DateTimeOffset
                           (
                               mitarbeiter.EntryDate.Value.Year,
                               mitarbeiter.EntryDate.Value.Month,
                               mitarbeiter.EntryDate.Value.Day,
                               mitarbeiter.EntryDate.Value.Hour,
                               mitarbeiter.EntryDate.Value.Minute,
                               mitarbeiter.EntryDate.Value.Second,
                               aktivierungsmonat.Offset
                           );
                // bei Mitarbeitern, bei denen ausgehend vom Eintrittsdatum im Vergleich zum ZE Startmonat ein höherer Monatsanfang liegt
                // wird dieser Monat als Aktivierungsmonat gesetzt.
                // d.h. am Monatsende ist für den Mitarbeiter danach kein Uestd Stand zu bilden, da er ja erst im darauf folgenden Monat aktiv wird.
                if (monat < monatStart)
                {
                    monat = monatStart;
                }
            }

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_SELECT_ERSTEN_NICHT_ABGESCHLOSSENEN_MONAT_SONDERKONTO;

                command.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = mitarbeiter.ID;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        if (z > 1) break;

                        // The closed special-account row's end boundary replaces whatever step 1
                        // chose, as in the standard variant.
                        DateTime monatSonderkonto = (DateTime)reader["zeitraumBis"];

                        //Versuch 2: letzten Abschlussmonat des Mitarbeiters ........
                        monat = new DateTimeOffset(
                            monatSonderkonto.Year, monatSonderkonto.Month, monatSonderkonto.Day,
                            monatSonderkonto.Hour, monatSonderkonto.Minute, monatSonderkonto.Second, aktivierungsmonat.Offset);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return monat;
        }

        /// <summary>
        /// Returns the shadow balance for the month containing monat: id and kontostand, or id 0
        /// and a zero TimeSpan when no active row exists.
        /// </summary>
        public static StringHashMap GetKontostandSchattenArbeitszeit(Int64 mitarbeiterId, DateTime monat)
        {
            StringHashMap retValue = new StringHashMap();
            
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_SELECT_SCHATTEN_KONTO_DES_MITARBEITERS;

                command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = mitarbeiterId;

                // Normalising to the first at midnight makes the lookup hit the month row
                // regardless of the day or time passed in.
                DateTime zeitpunkt = new DateTime(monat.Year, monat.Month, 1, 0, 0, 0, 0);
                command.Parameters.Add("@ZEITPUNKT", SqlDbType.DateTime).Value = zeitpunkt;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        // Only the first active row for the month is read.
                        if (z > 1) break;

                        retValue.Add("id", (Int64)reader["id"]);

                        Int64 tsTklassenstundenTicks = (Int64)reader["kontostand"];
                        TimeSpan tsHours = new TimeSpan();
                        tsHours = new TimeSpan(tsTklassenstundenTicks);
                        retValue.Add("kontostand", tsHours);
                    }
                }
                else
                {
                    retValue.Add("id", Int64.Parse("0"));
                    retValue.Add("kontostand", new TimeSpan());
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }

        /// <summary>
        /// Creates the shadow row for monat's calendar month as [first of month, first of next
        /// month) with the balance in ticks. The new id is not read back.
        /// </summary>
        public static void InsertKontostandSchattenArbeitszeitsaldo(
            Int64 mitarbeiterId, DateTime monat, TimeSpan stand)
        {
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_INSERT_SCHATTEN_KONTOSTAND_DES_MITARBEITERS;

                command.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = mitarbeiterId;
                DateTime zeitpunkt = new DateTime(monat.Year, monat.Month, 1, 0, 0, 0, 0);
                command.Parameters.Add("@VON", SqlDbType.DateTime).Value = zeitpunkt;
                command.Parameters.Add("@BIS", SqlDbType.DateTime).Value = zeitpunkt.AddMonths(1);
                // stand.Ticks is stored unrounded, unlike the standard balance, which is rounded
                // to whole seconds before it is stored.
                Int64 stunden = stand.Ticks;
                command.Parameters.Add("@KONTOSTAND", SqlDbType.BigInt).Value = stunden;
                // New shadow rows are active, so the aktiv = 1 lookup and update find them at
                // once.
                command.Parameters.Add("@AKTIV", SqlDbType.Bit).Value = true;

                AddTrackingDataInsert(command);

                conn.Open();
                command.ExecuteNonQuery();

                // This line is only reached after ExecuteNonQuery succeeded, so a logged entry
                // means the row was written.
                Log.Debug("Schatten-Kontostand für Mitarbeiter '" + mitarbeiterId + "' erstellt [von='" + zeitpunkt.ToShortDateString() + "',bis='" + zeitpunkt.AddMonths(1).ToShortDateString() + "',kto='" + stand.TotalHours + " Std.'].");
            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbInsertUeberstundenkontoStand", ex);
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Overwrites the balance of an existing shadow row by id. The guarded SQL changes nothing
        /// when the row is no longer active, and no error is raised in that case.
        /// </summary>
        private static void UpdateKontostandSchattenArbeitszeitsaldot(TimeSpan stand, Int64 kontostandId)
        {
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_UPDATE_SCHATTEN_KONTOSTAND_DES_MITARBEITERS;

                Int64 sek = stand.Ticks;
                command.Parameters.Add("@KONTOSTAND", SqlDbType.BigInt).Value = sek;
                command.Parameters.Add("@ID", SqlDbType.BigInt).Value = kontostandId;

                // The shadow update SQL references the change-tracking parameters, which this call
                // must supply.
                AddTrackingDataUpdate(command);

                conn.Open();
                command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUpdateUeberstundenkontoStand", ex);
            }
            finally
            {
                conn.Close();
            }
        }
        /// <summary>
        /// Returns the id of a live withdrawal entry linked to the calendar entry, or null when
        /// none exists. With several matches, the first row returned wins.
        /// </summary>
        public static UInt64? GetUeberstundeneintragMitCalEntry(UInt64 CalEntryId)
        {
            UInt64? retValue = null;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;
                command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAG_MIT_CALENTRYID;
                command.Parameters.Add("@CAL_ENTRY_ID", SqlDbType.BigInt).Value = CalEntryId;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        if (z > 1) break;

                        Int64 tsId = (Int64)reader["id"];
                        retValue = (UInt64)tsId;
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }

        /// <summary>
        /// Loads one live entry by id as Abfeiern or Zahlung via FillItem, or returns null when the
        /// id is unknown or soft-deleted.
        /// </summary>
        public static IZahlungAbfeiern GetZahlungOderFreizeitausgleich(UInt64 id)
        {
            IZahlungAbfeiern retValue = null;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAG_MIT_ID;

                command.Parameters.Add("@ID", SqlDbType.BigInt).Value = id;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        if (z > 1) break;

                        // FillItem runs while the reader is still open and issues its own employee
                        // lookups for this row.
                        retValue = FillItem(reader);

                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }

        /// <summary>
        /// Records a withdrawal for an employee, approved by the logged-in employee. The entry
        /// object is built first and then inserted, with status GENEHMIGT when direktgenehmigung is
        /// set and ANTRAG otherwise.
        /// </summary>
        public static void NeuFreizeitausgleich(UeberstundenAntrag antragsdaten, Boolean direktgenehmigung)
        {
            IZahlungAbfeiern zahlungAbfeiern = null;

            // Time off links to a calendar entry, so CalendarEntryId must have a value here;
            // Nullable.Value throws InvalidOperationException otherwise. Payouts have no calendar
            // entry and use the fixed UEBERSTUNDENZAHLUNG time type with id 0.
            if (antragsdaten.EntnahmeArt == UberstundenEintragArt.FREIZEITAUSGLEICH)
            {
                zahlungAbfeiern = new Abfeiern();
                zahlungAbfeiern.ZeitTyp = antragsdaten.Tageszeit;
                zahlungAbfeiern.CalEntryId = antragsdaten.CalendarEntryId.Value;
            }
            else if (antragsdaten.EntnahmeArt == UberstundenEintragArt.ZAHLUNG)
            {
                zahlungAbfeiern = new Zahlung();
                zahlungAbfeiern.ZeitTyp = EventTimeTypes.UEBERSTUNDENZAHLUNG;
                zahlungAbfeiern.CalEntryId = 0;
            }

            // Two employee lookups happen before the connection is opened: the employee the entry
            // belongs to and the logged-in approver.
            Mitarbeiter suchendermitarbeiter = MitarbeiterDB.GetMitarbeiter(antragsdaten.MitarbeiterId);
            zahlungAbfeiern.MitarbeiterFullName = suchendermitarbeiter.FullName;
            zahlungAbfeiern.Mitarbeiter = suchendermitarbeiter;

            Mitarbeiter genehmiger = MitarbeiterDB.GetMitarbeiter(antragsdaten.MitarbeiterAngemeldetId); // eingeloggter MA
            zahlungAbfeiern.Genehmiger = genehmiger.FullName;
            // The approval time is the local clock at the moment of recording, not a value taken
            // from the request.
            zahlungAbfeiern.GenehmigtAm = DateTime.Now;
            zahlungAbfeiern.GenehmigungKommentar = antragsdaten.Kommentar;

            DateTime datum = antragsdaten.Datum;
            zahlungAbfeiern.Tag = datum;
            zahlungAbfeiern.Stunden = antragsdaten.Stunden;
            zahlungAbfeiern.Kontotyp = antragsdaten.KontoTyp;
            zahlungAbfeiern.Genehmigt = true;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_INSERT_UEBERSTUNDENEINTRAG;

                command.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = zahlungAbfeiern.Mitarbeiter.ID;

                command.Parameters.Add("@DATUM", SqlDbType.DateTime).Value = zahlungAbfeiern.Tag;
                command.Parameters.Add("@KONTO_TYP", SqlDbType.Int).Value = (int)zahlungAbfeiern.Kontotyp;

                // @ART is derived from the concrete object rather than copied from
                // antragsdaten.EntnahmeArt; both agree because the object was chosen from
                // EntnahmeArt above.
                if (zahlungAbfeiern.IsFreizeitausgleich)
                {
                    UberstundenEintragArt art = UberstundenEintragArt.FREIZEITAUSGLEICH;
                    command.Parameters.Add("@ART", SqlDbType.Int).Value = (int)art;
                }
                else if (zahlungAbfeiern.IsZahlung)
                {
                    UberstundenEintragArt art = UberstundenEintragArt.ZAHLUNG;
                    command.Parameters.Add("@ART", SqlDbType.Int).Value = (int)art;
                }
                
                // Hours are stored as ticks; for example, 2 h 15 min becomes 81,000,000,000.
                Int64 sek = zahlungAbfeiern.Stunden.Ticks;
                command.Parameters.Add("@STUNDEN", SqlDbType.BigInt).Value = sek;

                int status = (int)UeberstundenAntragStatus.ANTRAG;
                if (direktgenehmigung)
                {
                    status = (int)UeberstundenAntragStatus.GENEHMIGT;
                }

                command.Parameters.Add("@STATUS", SqlDbType.Int).Value = status;
                // The approver's comment is written to both comment columns, so FillItem, which
                // reads beantragtKommentar, returns it.
                command.Parameters.Add("@BEANTRAGT_KOMMENTAR", SqlDbType.NVarChar).Value = zahlungAbfeiern.GenehmigungKommentar;
                command.Parameters.Add("@GENEHMIGT_ABGELEHNT_KOMMENTAR", SqlDbType.NVarChar).Value = zahlungAbfeiern.GenehmigungKommentar;

                command.Parameters.Add("@TEMP_KONTOSTAND", SqlDbType.BigInt).Value = zahlungAbfeiern.TempKontostand.Ticks;

                command.Parameters.Add("@ZEITTYP", SqlDbType.Int).Value = (int)zahlungAbfeiern.ZeitTyp;
                command.Parameters.Add("@CAL_ENTRY_ID", SqlDbType.BigInt).Value = zahlungAbfeiern.CalEntryId;

                // Tracking data is attributed using the genehmiger object passed alongside the
                // command, instead of the single-argument overload used elsewhere.
                AddTrackingDataInsert(command, genehmiger);
               
                conn.Open();
                command.ExecuteNonQuery();

                Log.Debug("Erstellung der Überstundenentnahme (mit CalEntryId:" + zahlungAbfeiern.CalEntryId + ") für Mitarbeiter '" + zahlungAbfeiern.Mitarbeiter.ID + "'.");
            }
            catch (Exception ex)
            {
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUpdateUeberstundenentnahme", ex);
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Writes back an edited entry by Id. Status and geloescht are not part of the update, so
        /// the approval state and the deletion flag stay as stored.
        /// </summary>
        public static void ZahlungOderFreizeitausgleichSpeichern(IZahlungAbfeiern zahlungOderFreizeitausgleich)
        {
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_UPDATE_UEBERSTUNDENEINTRAG;

                command.Parameters.Add("@ID", SqlDbType.BigInt).Value = zahlungOderFreizeitausgleich.Id;
                command.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = zahlungOderFreizeitausgleich.Mitarbeiter.ID;

                command.Parameters.Add("@DATUM", SqlDbType.DateTime).Value = zahlungOderFreizeitausgleich.Tag;
                
                command.Parameters.Add("@KONTO_TYP", SqlDbType.Int).Value = (int)zahlungOderFreizeitausgleich.Kontotyp;

                // @ART is recomputed from IsFreizeitausgleich and IsZahlung, so the stored art
                // follows the object's kind.
                if (zahlungOderFreizeitausgleich.IsFreizeitausgleich)
                {
                    UberstundenEintragArt art = UberstundenEintragArt.FREIZEITAUSGLEICH;
                    command.Parameters.Add("@ART", SqlDbType.Int).Value = (int)art;
                }
                else if (zahlungOderFreizeitausgleich.IsZahlung)
                {
                    UberstundenEintragArt art = UberstundenEintragArt.ZAHLUNG;
                    command.Parameters.Add("@ART", SqlDbType.Int).Value = (int)art;
                }

                Int64 sek = zahlungOderFreizeitausgleich.Stunden.Ticks;

                command.Parameters.Add("@STUNDEN", SqlDbType.BigInt).Value = sek;
                // Both comment columns receive GenehmigungKommentar, replacing any original
                // request text in beantragtKommentar.
                command.Parameters.Add("@BEANTRAGT_KOMMENTAR", SqlDbType.NVarChar).Value = zahlungOderFreizeitausgleich.GenehmigungKommentar;
                command.Parameters.Add("@GENEHMIGT_ABGELEHNT_KOMMENTAR", SqlDbType.NVarChar).Value = zahlungOderFreizeitausgleich.GenehmigungKommentar;

                command.Parameters.Add("@TEMP_KONTOSTAND", SqlDbType.BigInt).Value = zahlungOderFreizeitausgleich.TempKontostand.Ticks;

                command.Parameters.Add("@ZEITTYP", SqlDbType.Int).Value = (int)zahlungOderFreizeitausgleich.ZeitTyp;
                command.Parameters.Add("@CAL_ENTRY_ID", SqlDbType.BigInt).Value = zahlungOderFreizeitausgleich.CalEntryId;

                // The update SQL references the change-tracking parameters, which this call must
                // add.
                AddTrackingDataUpdate(command);

                conn.Open();
                command.ExecuteNonQuery();

                Log.Debug("Änderung der Überstundenentnahme (ID:" + zahlungOderFreizeitausgleich.Id + ") für Mitarbeiter '" + zahlungOderFreizeitausgleich.Mitarbeiter.FullName + "'.");
            }
            catch (Exception ex)
            {
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUpdateUeberstundenentnahme", ex);
            }
            finally
            {
                conn.Close();
            }
        }
        
        /// <summary>
        /// Sums the hours of approved, live entries of one account type and art whose datum falls
        /// in monat's calendar month. Returns zero when there are none.
        /// </summary>
        private static TimeSpan GetSummeUeberstundenEintraegeGenehmigt(
            UInt64 mitarbeiterId, DateTime monat,
            UeberstundenkontoTyp kontoTyp, UberstundenEintragArt art)
        {
            TimeSpan begrenzung = new TimeSpan(0, 0, 0);

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAEGE_IM_ZEITRAUM;

                command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = mitarbeiterId;

                command.Parameters.Add("@KONTO_TYP", SqlDbType.Int).Value = (int)kontoTyp;

                command.Parameters.Add("@ART", SqlDbType.Int).Value = (int)art;

                // Only GENEHMIGT entries count, so open requests do not reduce the sum.
                command.Parameters.Add("@STATUS", SqlDbType.Int).Value = (int)UeberstundenAntragStatus.GENEHMIGT;

                // The month bounds run from the first at 00:00:00 to the last day at 23:59:59,
                // both inclusive in the SQL. A value such as the 20th at noon still selects the
                // whole month.
                DateTime monatBegin = new DateTime(monat.Year, monat.Month, 1, 0, 0, 0);
                DateTime monatEnd = monatBegin.AddMonths(1).AddSeconds(-1);
                command.Parameters.Add("@MONAT_ANFANG", SqlDbType.DateTime).Value = monatBegin;
                command.Parameters.Add("@MONAT_ENDE", SqlDbType.DateTime).Value = monatEnd;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // Each stunden value is in ticks, so the sum is exact; for example,
                        // entries of 2 h and 1 h 30 min total 3 h 30 min.
                        Int64 tsHoursTicks = (Int64)reader["stunden"];
                        begrenzung = begrenzung.Add(new TimeSpan(tsHoursTicks));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return begrenzung;
        }

        public static TimeSpan GetUeberstundenGenommenGleitzeit(UInt64 mitarbeiterId, DateTime monat)
        {
            // Time off booked against the flexitime account in monat's month.
            return GetSummeUeberstundenEintraegeGenehmigt(mitarbeiterId, monat, UeberstundenkontoTyp.GLEITZEIT, UberstundenEintragArt.FREIZEITAUSGLEICH);
        }

        public static TimeSpan GetUeberstundenAusgezahltGleitzeit(UInt64 mitarbeiterId, DateTime monat)
        {
            // Payouts booked against the flexitime account in monat's month.
            return GetSummeUeberstundenEintraegeGenehmigt(mitarbeiterId, monat, UeberstundenkontoTyp.GLEITZEIT, UberstundenEintragArt.ZAHLUNG);
        }

        public static TimeSpan GetUeberstundenGenommenStandardkonto(UInt64 mitarbeiterId, DateTime monat)
        {
            // Time off booked against the standard account in monat's month.
            return GetSummeUeberstundenEintraegeGenehmigt(mitarbeiterId, monat, UeberstundenkontoTyp.STANDARD, UberstundenEintragArt.FREIZEITAUSGLEICH);
        }

        public static TimeSpan GetUeberstundenAusgezahltStandardkonto(UInt64 mitarbeiterId, DateTime monat)
        {
            // Payouts booked against the standard account in monat's month.
            return GetSummeUeberstundenEintraegeGenehmigt(mitarbeiterId, monat, UeberstundenkontoTyp.STANDARD, UberstundenEintragArt.ZAHLUNG);
        }

        public static TimeSpan GetUeberstundenGenommenSonderkonto(UInt64 mitarbeiterId, DateTime monat)
        {
            // Time off booked against the special account in monat's month.
            return GetSummeUeberstundenEintraegeGenehmigt(mitarbeiterId, monat, UeberstundenkontoTyp.SONDERKONTO, UberstundenEintragArt.FREIZEITAUSGLEICH);
        }

        public static TimeSpan GetUeberstundenAusgezahltSonderkonto(UInt64 mitarbeiterId, DateTime monat)
        {
            // Payouts booked against the special account in monat's month.
            return GetSummeUeberstundenEintraegeGenehmigt(mitarbeiterId, monat, UeberstundenkontoTyp.SONDERKONTO, UberstundenEintragArt.ZAHLUNG);
        }
        
        /// <summary>
        /// Returns true when the active month row containing stand.Monat has both closing stamps.
        /// With uebertragswerteMitrechnen, any active row for the month counts, closed or not. No
        /// matching row gives false in both modes.
        /// </summary>
        public static Boolean IsMonatAbgeschlossen(UeberstundenStandDesMitarbeiters stand, Boolean uebertragswerteMitrechnen = false)
        {
            Boolean retValue = false;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                if (stand.KontoTyp == UeberstundenkontoTyp.STANDARD || stand.KontoTyp == UeberstundenkontoTyp.GLEITZEIT)
                {
                    command.CommandText = SQL_SELECT_MONAT_ABGESCHLOSSEN;
                }
                else if (stand.KontoTyp == UeberstundenkontoTyp.SONDERKONTO)
                {
                    command.CommandText = SQL_SELECT_MONAT_SONDERKONTO_ABGESCHLOSSEN;
                }

                command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = stand.MitarbeiterId;
                // stand.Monat is passed unchanged; any instant inside the month matches the row
                // spanning it.
                command.Parameters.Add("@ZEITPUNKT", SqlDbType.DateTime).Value = stand.Monat;

                conn.Open();
                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    int z = 0;

                    while (reader.Read())
                    {
                        z++;

                        if (z > 1) break;

                        Object oUserID = reader["abgeschlossenUserID"];
                        Object oDate = reader["abgeschlossenAm"];

                        // With carry-over values included, the existence of the active row is
                        // enough.
                        if(uebertragswerteMitrechnen)
                        {
                            retValue = true;
                        }
                        else
                        {
                            if (oUserID != DBNull.Value && oDate != DBNull.Value)
                            {
                                retValue = true;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }

        /// <summary>
        /// Upsert of the monthly balance. It looks up the active row for stand.Monat and the
        /// account type, updates it and returns its id when found, and otherwise inserts a row and
        /// returns the new id. A released month (aktiv = 0) is not found and so gets a new row.
        /// Unknown account types end with 0, because the lookup yields id 0 and the insert returns
        /// 0 without writing.
        /// </summary>
        public static Int64 SetKontostandUeberstunden(UeberstundenStandDesMitarbeiters stand, Boolean mitAbschluss = false)
        {
            Int64 retValue = 0;

            // The lookup uses the default nurAbgeschlossene = true, i.e. the aktiv-filtered query.
            Int64 kontostandId =
                (Int64)UeberstundenDB.GetUeberstundenkontoStandDesMitarbeitersZumMonat(
                (UInt64)stand.MitarbeiterId, stand.Monat, stand.KontoTyp).Value("id");
            
            if (kontostandId > 0)
            {
                UpdateUeberstundenkontoStandDesMitarbeitersZumMonat(stand, kontostandId, mitAbschluss);
                retValue = kontostandId;
            }
            else
            {
                retValue = (Int64)InsertUeberstundenkontoStandDesMitarbeitersZumMonat(stand, mitAbschluss);
            }

            return retValue;
        }

        /// <summary>
        /// Same upsert pattern for the shadow balance, keyed only by employee and month; nothing is
        /// returned.
        /// </summary>
        public static void SetSchattenArbeitszeitsaldo(Int64 mitarbeiterId, DateTime monat, TimeSpan stand)
        {
            Int64 kontostandId = (Int64)GetKontostandSchattenArbeitszeit(mitarbeiterId, monat).Value("id");

            if (kontostandId > 0)
            {
                UpdateKontostandSchattenArbeitszeitsaldot(stand, kontostandId);
            }
            else
            {
                InsertKontostandSchattenArbeitszeitsaldo(mitarbeiterId, monat, stand);
            }
        }

        /// <summary>
        /// Releases the active month row for stand.Monat and the account type and returns its id.
        /// When no active row exists, it returns 0 and nothing is written or logged.
        /// </summary>
        public static Int64 MonatFreigeben(UeberstundenStandDesMitarbeiters stand)
        {
            Int64 retValue = 0;

            Int64 kontostandId =
                (Int64)UeberstundenDB.GetUeberstundenkontoStandDesMitarbeitersZumMonat(
                (UInt64)stand.MitarbeiterId, stand.Monat, stand.KontoTyp).Value("id");

            if (kontostandId > 0)
            {
                MonatFreigeben(stand, kontostandId);
                // The month name follows the current culture through the MMMM format.
                Log.Debug("Monat " + stand.Monat.ToString("MMMM yyyy") + " des Mitarbeiters " + stand.MitarbeiterId + " wurde freigegeben (" + stand.KontoTyp.ToString() + ").");

                retValue = kontostandId;
            }
            return retValue;
        }
        
        /// <summary>
        /// Deactivates the row by id and stores stand.Kommentar. Unknown account types return
        /// without opening a connection.
        /// </summary>
        private static void MonatFreigeben(UeberstundenStandDesMitarbeiters stand, Int64 kontostandId)
        {
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                if(stand.KontoTyp == UeberstundenkontoTyp.STANDARD || stand.KontoTyp == UeberstundenkontoTyp.GLEITZEIT)
                {
                    command.CommandText = SQL_UPDATE_MONAT_FREIGEBEN;
                }
                else if(stand.KontoTyp == UeberstundenkontoTyp.SONDERKONTO)
                {
                    command.CommandText = SQL_UPDATE_MONAT_FREIGEBEN_SONDERKONTO;
                }
                else
                {
                    return;
                }

                command.Parameters.Add("@ABGESCHLOSSEN_USER_ID", SqlDbType.BigInt).Value = DBNull.Value;

                command.Parameters.Add("@ABGESCHLOSSEN_AM", SqlDbType.DateTime).Value = DBNull.Value;

                command.Parameters.Add("@ID", SqlDbType.BigInt).Value = kontostandId;
                // The release comment replaces the row's previous comment.
                command.Parameters.Add("@KOMMENTAR", SqlDbType.NVarChar).Value = stand.Kommentar;

                AddTrackingDataUpdate(command);

                conn.Open();
                command.ExecuteNonQuery();

            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUpdateUeberstundenkontoStand", ex);
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Overwrites the balance, comment and autopause method of the active row. With
        /// mitAbschluss, the closing stamps are set too; otherwise they stay as stored because the
        /// non-closing SQL does not name them. Unknown account types return without writing.
        /// </summary>
        private static void UpdateUeberstundenkontoStandDesMitarbeitersZumMonat(UeberstundenStandDesMitarbeiters stand, Int64 kontostandId, Boolean mitAbschluss = false)
        {
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                if (stand.KontoTyp == UeberstundenkontoTyp.STANDARD || stand.KontoTyp == UeberstundenkontoTyp.GLEITZEIT)
                {
                    if (mitAbschluss)
                    {
                        command.CommandText = SQL_UPDATE_UEBERSTUNDENKONTOSTAND_DES_MITARBEITERS_ABSCHLUSS;
                    }
                    else
                    {
                        command.CommandText = SQL_UPDATE_UEBERSTUNDENKONTOSTAND_DES_MITARBEITERS;
                    }
                }
                else if(stand.KontoTyp == UeberstundenkontoTyp.SONDERKONTO)
                {
                    if (mitAbschluss)
                    {
                        command.CommandText = SQL_UPDATE_UEBERSTUNDEN_SONDERKONTOSTAND_DES_MITARBEITERS_ABSCHLUSS;
                    }
                    else
                    {
                        command.CommandText = SQL_UPDATE_UEBERSTUNDEN_SONDERKONTOSTAND_DES_MITARBEITERS;
                    }
                }
                else
                {
                    return;
                }
                
                // UeberstundenStand is in hours and is rounded to whole seconds before conversion
                // to ticks: 1.5 h gives 5400 s and 54,000,000,000 ticks. Math.Round rounds half to
                // even by default, so 2.5 s becomes 2 s, and 0.0001 h (0.36 s) becomes 0.
                int kontoStand = (int)System.Math.Round(stand.UeberstundenStand*60*60, 0);
                TimeSpan ts = new TimeSpan(0, 0, kontoStand);
                Int64 sek = ts.Ticks;
                command.Parameters.Add("@KONTOSTAND", SqlDbType.BigInt).Value = sek;

                // The closing stamps come from LoginDB at call time: the logged-in employee and
                // the local clock. This lookup happens before the connection is opened.
                if (mitAbschluss)
                {
                    UInt64 eingeloggtermitarbeiterId = LoginDB.ErmittleEingeloggtenMitarbeiter().ID;
                    DateTime d1 = DateTime.Now;

                    command.Parameters.Add("@ABGESCHLOSSEN_USER_ID", SqlDbType.BigInt).Value = eingeloggtermitarbeiterId;

                    command.Parameters.Add("@ABGESCHLOSSEN_AM", SqlDbType.DateTime).Value = d1;
                }
                else
                {
                    command.Parameters.Add("@ABGESCHLOSSEN_USER_ID", SqlDbType.BigInt).Value = DBNull.Value;

                    command.Parameters.Add("@ABGESCHLOSSEN_AM", SqlDbType.DateTime).Value = DBNull.Value;
                }

                command.Parameters.Add("@ID", SqlDbType.BigInt).Value = kontostandId;
                // stand.BerechnungsverfahrenAutopausen is written to berVerfahrenAutoPause on
                // every update, closing or not.
                command.Parameters.Add("@BER_VERF_AUTOPAUSE", SqlDbType.Int).Value = stand.BerechnungsverfahrenAutopausen;
                command.Parameters.Add("@KOMMENTAR", SqlDbType.NVarChar).Value = stand.Kommentar;

                AddTrackingDataUpdate(command);

                conn.Open();
                command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUpdateUeberstundenkontoStand", ex);
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Inserts the active month row as [first of month, first of next month) for stand.Monat,
        /// unverified. Returns the identity from SCOPE_IDENTITY, or 0 for unknown account types or
        /// a NULL identity.
        /// </summary>
        private static UInt64 InsertUeberstundenkontoStandDesMitarbeitersZumMonat(UeberstundenStandDesMitarbeiters stand, Boolean mitAbschluss = false)
        {
            UInt64 kontostandId = 0;

            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                if (stand.KontoTyp == UeberstundenkontoTyp.STANDARD || stand.KontoTyp == UeberstundenkontoTyp.GLEITZEIT)
                {
                    command.CommandText = SQL_INSERT_UEBERSTUNDENKONTOSTAND_DES_MITARBEITERS;
                }
                else if (stand.KontoTyp == UeberstundenkontoTyp.SONDERKONTO)
                {
                    command.CommandText = SQL_INSERT_UEBERSTUNDEN_SONDERKONTOSTAND_DES_MITARBEITERS;
                }
                else
                {
                    return kontostandId;
                }

                command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = stand.MitarbeiterId;

                // Normalising to the first at midnight lets later lookups with any instant of the
                // month hit this row.
                DateTime d0 = new DateTime(stand.Monat.Year, stand.Monat.Month, 1, 0, 0, 0, 0);
                command.Parameters.Add("@VON", SqlDbType.DateTime).Value = d0;
                command.Parameters.Add("@BIS", SqlDbType.DateTime).Value = d0.AddMonths(1);

                // Same rounding to whole seconds as the update path, so inserted and updated
                // balances use identical units.
                int kontoStand = (int)System.Math.Round(stand.UeberstundenStand * 60 * 60, 0);
                TimeSpan ts = new TimeSpan(0, 0, kontoStand);
                Int64 sek = ts.Ticks;
                command.Parameters.Add("@KONTOSTAND", SqlDbType.BigInt).Value = sek;

                if (mitAbschluss)
                {
                    UInt64 eingeloggtermitarbeiterId = LoginDB.ErmittleEingeloggtenMitarbeiter().ID;
                    DateTime d1 = DateTime.Now;

                    command.Parameters.Add("@ABGESCHLOSSEN_USER_ID", SqlDbType.BigInt).Value = eingeloggtermitarbeiterId;

                    command.Parameters.Add("@ABGESCHLOSSEN_AM", SqlDbType.DateTime).Value = d1;
                }
                else
                {
                    command.Parameters.Add("@ABGESCHLOSSEN_USER_ID", SqlDbType.BigInt).Value = DBNull.Value;

                    command.Parameters.Add("@ABGESCHLOSSEN_AM", SqlDbType.DateTime).Value = DBNull.Value;
                }

                // New rows are never inserted as verified; the verification columns start as NULL.
                command.Parameters.Add("@VERIFIZIERT_USER_ID", SqlDbType.BigInt).Value = DBNull.Value;
                command.Parameters.Add("@VERIFIZIERT_AM", SqlDbType.DateTime).Value = DBNull.Value;

                // Inserted rows are active, so the aktiv = 1 lookups find them at once.
                command.Parameters.Add("@AKTIV", SqlDbType.Bit).Value = true;
                command.Parameters.Add("@BER_VERF_AUTOPAUSE", SqlDbType.Int).Value = stand.BerechnungsverfahrenAutopausen;
                command.Parameters.Add("@KOMMENTAR", SqlDbType.NVarChar).Value = stand.Kommentar;

                AddTrackingDataInsert(command);

                conn.Open();
                // ExecuteScalar returns the SCOPE_IDENTITY value from the second statement of the
                // batch. It arrives as decimal and therefore passes through Convert.ToInt64.
                Object oId = command.ExecuteScalar();
                if (oId != DBNull.Value)
                {
                    kontostandId = (UInt64)Convert.ToInt64(oId);
                }

                // This is logged only after the insert succeeds, with the balance in the hours
                // unit of UeberstundenStand.
                Log.Debug("Überstundenkontostand für Mitarbeiter '" + stand.MitarbeiterId + "' erstellt [von='" + d0.ToShortDateString() + "',bis='" + d0.AddMonths(1).ToShortDateString() + "',kto='" + stand.UeberstundenStand + " Std.'].");
            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbInsertUeberstundenkontoStand", ex);
            }
            finally
            {
                conn.Close();
            }

            return kontostandId;
        }

        /// <summary>
        /// Returns the suggested balance at month end. It asks SingletoneUM.Instance.am for
        /// per-employee values as of the last millisecond of monat's month and returns this
        /// employee's entry, or 0 when the employee is missing from the dictionary.
        /// </summary>
        public static decimal GetVorschlagUMFuerUeberstundenkonto(Int64 mitarbeiterId, DateTime monat)
        {
            decimal retValue = 0;

            // DaysInMonth makes the day correct for every month length; February gives 28 or 29
            // depending on the year.
            DateTime monatsEnde = new DateTime(monat.Year, monat.Month, DateTime.DaysInMonth(monat.Year, monat.Month), 23, 59, 59, 999);
            Dictionary<Int64, decimal> uestdd = SingletoneUM.Instance.am.ZE_GetUserOvertimeStatisticsOnDate(monatsEnde);

            if (uestdd.ContainsKey(mitarbeiterId))
            {
                retValue = uestdd[mitarbeiterId];
            }

            return retValue;
        }

        /// <summary>
        /// Lists approved, live entries ordered by datum. UeEintragArt 0 means both arts and a
        /// positive value filters on that art. A null mitarbeiter means all employees. Missing
        /// bounds default to three months before now and one month after now.
        /// </summary>
        public static ObservableCollection<IZahlungAbfeiern> GetPaymentsAndLeisureBalancing(Mitarbeiter mitarbeiter, int UeEintragArt, DateTime? von, DateTime? bis)
        {
            ObservableCollection<IZahlungAbfeiern> retValue = new ObservableCollection<IZahlungAbfeiern>();
            
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            SqlDataReader reader; 
            // Appended to whichever of the four queries is chosen, so results come oldest first.
            String orderby = " ORDER BY datum ASC";

            try
            {
                command.Connection = conn;

                if(UeEintragArt == 0) // beides
                {
                    // A null mitarbeiter selects the all-employees query, which takes no @USER_ID.
                    if (mitarbeiter != null)
                    {
                        command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAEGE_ALLE_ARTEN + orderby;
                        command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = mitarbeiter.ID;
                    }
                    else
                    {
                        command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAEGE_ALLE_ARTEN_ALLE_MITARBEITER + orderby;
                    }
                }
                else
                {
                    if (mitarbeiter != null)
                    {
                        command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAEGE + orderby;
                        command.Parameters.Add("@USER_ID", SqlDbType.Int).Value = mitarbeiter.ID;
                    }
                    else
                    {
                        command.CommandText = SQL_SELECT_UEBERSTUNDENEINTRAEGE_ALLE_MITARBEITER + orderby;
                    }
                }

                // @ART is only referenced by the queries picked for a nonzero art.
                if (UeEintragArt > 0)
                {
                    command.Parameters.Add("@ART", SqlDbType.Int).Value = UeEintragArt;
                }

                // Only approved entries are listed; requests still in ANTRAG state are not.
                command.Parameters.Add("@STATUS", SqlDbType.Int).Value = (int)UeberstundenAntragStatus.GENEHMIGT;
                
                // The defaults use the current local time, not month boundaries. An explicit von
                // or bis is used as given, time of day included.
                DateTime monatBegin = DateTime.Now.AddMonths(-3);
                if (von != null)
                {
                    monatBegin = (DateTime)von;
                }
                DateTime monatEnd = DateTime.Now.AddMonths(1);
                if (bis != null)
                {
                    monatEnd = (DateTime)bis;
                }

                command.Parameters.Add("@MONAT_ANFANG", SqlDbType.DateTime).Value = monatBegin;
                command.Parameters.Add("@MONAT_ENDE", SqlDbType.DateTime).Value = monatEnd;

                conn.Open();
                reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // FillItem runs for each row with the reader open and performs two
                        // employee lookups each time.
                        IZahlungAbfeiern item = FillItem(reader);

                        retValue.Add(item);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbUeberstundenGet", ex);
            }
            finally
            {
                conn.Close();
            }

            return retValue;
        }

        /// <summary>
        /// Maps the current reader row to Abfeiern (time off) or Zahlung (payout) by the art column
        /// and then fills the shared fields. The approver is the employee in geaendertUserID and
        /// the approval time is geaendertAm, i.e. whoever last changed the row. The comment comes
        /// from beantragtKommentar.
        /// </summary>
        private static IZahlungAbfeiern FillItem(SqlDataReader reader)
        {
            IZahlungAbfeiern retValue = null;

            int art = (int)reader["art"];
            
            if (art == (int)UberstundenEintragArt.FREIZEITAUSGLEICH)
            {
                retValue = new Abfeiern();
                // zeitTyp is converted to EventTimeTypes by value; Enum.ToObject also accepts
                // numbers without a defined member.
                retValue.ZeitTyp = (EventTimeTypes)Enum.ToObject(typeof(EventTimeTypes), (int)reader["zeitTyp"]);
                // calendarEntryId may be NULL, in which case the property keeps its default.
                Object oCalEntryId = reader["calendarEntryId"];
                if (oCalEntryId != DBNull.Value)
                {
                    Int64 calEntryId = (Int64)oCalEntryId;
                    retValue.CalEntryId = (UInt64)calEntryId;
                }
            }
            else if (art == (int)UberstundenEintragArt.ZAHLUNG)
            {
                retValue = new Zahlung();
                retValue.ZeitTyp = EventTimeTypes.UEBERSTUNDENZAHLUNG;
                retValue.CalEntryId = 0;
            }

            // Database ids are BigInt and are reinterpreted as UInt64 for the domain object.
            Int64 id = (Int64)reader["id"];
            retValue.Id = (UInt64)id;

            Mitarbeiter suchendermitarbeiter = MitarbeiterDB.GetMitarbeiter((UInt64)(Int64)reader["userID"]);
            retValue.MitarbeiterFullName = suchendermitarbeiter.FullName;
            retValue.Mitarbeiter = suchendermitarbeiter;

            // The last modifier's id must be set; the direct casts expect non-NULL geaendertUserID
            // and geaendertAm.
            Mitarbeiter gemeldetermitarbeiter = MitarbeiterDB.GetMitarbeiter((UInt64)(Int64)reader["geaendertUserID"]);
            retValue.Genehmiger = gemeldetermitarbeiter.FullName;
            
            DateTime d = (DateTime)reader["geaendertAm"];
            retValue.GenehmigtAm = d;

            String kommentar = (String)reader["beantragtKommentar"];
            retValue.GenehmigungKommentar = kommentar;

            DateTime monat = (DateTime)reader["datum"];
            retValue.Tag = monat;

            // stunden holds ticks and converts back to the exact TimeSpan that was stored.
            Int64 tsHoursTicks = (Int64)reader["stunden"];
            TimeSpan ts = new TimeSpan(tsHoursTicks);
            retValue.Stunden = ts;

            // kontoTyp numbers map 0 to STANDARD, 1 to SONDERKONTO and 2 to GLEITZEIT; any other
            // number leaves Kontotyp at its default.
            int ueberstundentyp = (int)reader["kontoTyp"];
            if(ueberstundentyp == 0)
            {
                retValue.Kontotyp = UeberstundenkontoTyp.STANDARD;
            }
            else if (ueberstundentyp == 1)
            {
                retValue.Kontotyp = UeberstundenkontoTyp.SONDERKONTO;
            }
            else if (ueberstundentyp == 2)
            {
                retValue.Kontotyp = UeberstundenkontoTyp.GLEITZEIT;
            }

            // Genehmigt is set regardless of the status column. The list query only returns
            // approved rows, but the single-entry read by id does not filter by status.
            retValue.Genehmigt = true;

            return retValue;
        }

        /// <summary>
        /// Inserts a withdrawal request straight from the request data. Art and time type come from
        /// antragsdaten, the approval comment starts empty, and the status is GENEHMIGT with
        /// direktgenehmigung and ANTRAG otherwise. Unlike NeuFreizeitausgleich, no employee lookups
        /// are made and a missing calendar entry is stored as NULL.
        /// </summary>
        public static void UeberstundenAntragSpeichern(UeberstundenAntrag antragsdaten, Boolean direktgenehmigung)
        {
            SqlCommand command = new SqlCommand();

            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = conn;

                command.CommandText = SQL_INSERT_UEBERSTUNDENEINTRAG;

                command.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = antragsdaten.MitarbeiterId;

                command.Parameters.Add("@DATUM", SqlDbType.DateTime).Value = antragsdaten.Datum;
                command.Parameters.Add("@KONTO_TYP", SqlDbType.Int).Value = (int)antragsdaten.KontoTyp;
                // Account type and art are stored as their enum numbers; FillItem decodes kontoTyp
                // 0, 1 and 2 back.
                command.Parameters.Add("@ART", SqlDbType.Int).Value = (int)antragsdaten.EntnahmeArt;

                Int64 ms = antragsdaten.Stunden.Ticks;
                command.Parameters.Add("@STUNDEN", SqlDbType.BigInt).Value = ms;

                int status = (int)UeberstundenAntragStatus.ANTRAG;
                if (direktgenehmigung)
                {
                    status = (int)UeberstundenAntragStatus.GENEHMIGT;
                }

                command.Parameters.Add("@STATUS", SqlDbType.Int).Value = status;
                command.Parameters.Add("@BEANTRAGT_KOMMENTAR", SqlDbType.NVarChar).Value = antragsdaten.Kommentar;
                // The approval comment starts empty. Saving later through
                // ZahlungOderFreizeitausgleichSpeichern puts GenehmigungKommentar into both
                // columns.
                command.Parameters.Add("@GENEHMIGT_ABGELEHNT_KOMMENTAR", SqlDbType.NVarChar).Value = "";

                // TempKontostand is stored as ticks, like the hours.
                command.Parameters.Add("@TEMP_KONTOSTAND", SqlDbType.BigInt).Value = antragsdaten.TempKontostand.Ticks;
                command.Parameters.Add("@ZEITTYP", SqlDbType.Int).Value = (int)antragsdaten.Tageszeit;
                // A null CalendarEntryId is replaced by DBNull.Value, because a parameter whose
                // value is null is not sent as SQL NULL.
                command.Parameters.Add("@CAL_ENTRY_ID", SqlDbType.BigInt).Value = (object)antragsdaten.CalendarEntryId ?? DBNull.Value;

                AddTrackingDataInsert(command);

                conn.Open();
                command.ExecuteNonQuery();

                Log.Debug("Überstunden-Entnahmeantrag für Mitarbeiter '" + antragsdaten.MitarbeiterId + "' erstellt [Datum='" + antragsdaten.Datum.ToShortDateString() + "',Stunden='" + antragsdaten.Stunden + " Std.'],KtoTyp='" + (int)antragsdaten.KontoTyp + "',EntnArt='" + (int)antragsdaten.EntnahmeArt + "'.");
            }
            catch (Exception ex)
            {
                UeberstundenDB.Log.Error(ex.StackTrace);
                // Failures are logged and rethrown under FehlerDbInsertUeberstundenkontoStand, the
                // same key used by the balance inserts.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbInsertUeberstundenkontoStand", ex);
            }
            finally
            {
                conn.Close();
            }
        }
    }
}
