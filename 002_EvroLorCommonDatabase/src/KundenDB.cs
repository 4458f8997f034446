/*
 * Reads customer rows from the TimeKunde table and turns them into Kunde objects. Each method
 * opens its own SqlConnection from the shared singleton connection string, runs one of the fixed
 * queries below and maps the columns id, wawiID, bezeichnung and aktiv by hand. Any failure is
 * rethrown as the Zeiterfassung SystemException with a message key, and the connection is closed
 * in finally on every path.
 */
using System;
using System.Collections.Generic;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;
using System.Data.SqlClient;
using System.Data;
using log4net;
using EvroLor.CommonDatabase;

namespace Evrolor.CommonDatabase
{
    public class KundenDB : BaseDB
    {
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// All three queries filter on id &gt; 0, so rows with an id of zero or below are never
        /// returned.
        /// </summary>
        public const string SQL_SELECT_ALLE_KUNDEN = "SELECT * FROM TimeKunde WHERE id > 0";
        public const string SQL_SELECT_ALLE_AKTIVEN_KUNDEN = "SELECT * FROM TimeKunde WHERE id > 0 AND aktiv = 1";
        /// <summary>
        /// This query also requires aktiv = 1, so GetKunde cannot fetch an inactive customer even
        /// by its exact id.
        /// </summary>
        public const string SQL_SELECT_KUNDE = "SELECT * FROM TimeKunde WHERE id > 0 AND aktiv = 1 AND id = @KD_ID";

        /// <summary>
        /// With nurAktive true, only active customers are listed. If no rows match, the result is
        /// an empty list, not null.
        /// </summary>
        public static List<Kunde> GetAlleKunden(Boolean nurAktive)
        {
            List<Kunde> kunden    = new List<Kunde>();
            SqlCommand  command   = new SqlCommand();
            SqlConnection  connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            
            try
            {
                command.Connection = connection;
                if (nurAktive)
                {
                    command.CommandText = SQL_SELECT_ALLE_AKTIVEN_KUNDEN;
                }
                else
                {
                    command.CommandText = SQL_SELECT_ALLE_KUNDEN;
                }
                connection.Open();
                SqlDataReader reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        Kunde kunde          = new Kunde();
                        // These direct casts need non-null columns of matching SQL types; a DBNull
                        // or other type throws InvalidCastException, which the catch wraps, so the
                        // partly filled list is dropped.
                        kunde.ID             = (long)reader["id"];
                        kunde.WawiID         = (long)reader["wawiID"];
                        kunde.Bezeichnung    = (string)reader["bezeichnung"];
                        kunde.Aktiv          = (bool)reader["aktiv"];
                        kunden.Add(kunde);
                    }
                }
            
            }
            catch (Exception ex)
            {
                // Also covers failures in connection.Open and ExecuteReader; the original
                // exception is kept as the inner exception.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGetAlleKunden", ex);
            }
            finally
            {
                connection.Close();
            }
            return kunden;
        }

        /// <summary>
        /// Returns null when no active customer has the given id.
        /// </summary>
        public static Kunde GetKunde(UInt64 kundeId)
        {
            Kunde kunde         = null;
            SqlCommand command   = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                command.Connection = connection;
                command.CommandText = SQL_SELECT_KUNDE;
                command.Parameters.Add("@KD_ID", SqlDbType.BigInt).Value = kundeId;
                connection.Open();
                SqlDataReader reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        kunde               = new Kunde();
                        kunde.ID            = (long)reader["id"];
                        kunde.WawiID        = (long)reader["wawiID"];
                        kunde.Bezeichnung   = (string)reader["bezeichnung"];
                        kunde.Aktiv         = (bool)reader["aktiv"];
                        // Stops after the first row, so only one Kunde is ever built.
                        break;
                    }
                }

            }
            catch (Exception ex)
            {
                // Logs only the stack trace before wrapping.
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGetKunden", ex);
            }
            finally
            {
                connection.Close();
            }
            return kunde;
        }

    }
}
