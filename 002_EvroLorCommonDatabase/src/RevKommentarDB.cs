/*
 * Stores an audit-proof (revisionssicher) comment bound to a context id and context type. It
 * inserts one row into RevKommentare on its own connection. It logs success at debug level, and
 * logs and wraps any failure.
 */
using System;
using System.Reflection;
using Evrolor.Zeiterfassung.Data;

using System.Data.SqlClient;

using log4net;
using Evrolor.Common.Core.Zeiterfassung;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Evrolor.Common.Resources;
using Evrolor.CommonDatabase;

namespace EvroLor.CommonDatabase
{
    public class RevKommentarDB : BaseDB
    {
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public const string SQL_INSERT_REV_KOMMENTAR =
            "INSERT INTO RevKommentare (kommentar, kontextId, kontextTypId, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) VALUES (@KOMMENTAR, @KONTEXT_ID, @KONTEXT_TYP_ID, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        public static void InsertKommentar(RevKommentar kommentar)
        {
            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                cmd.Connection = conn;
                cmd.CommandText = SQL_INSERT_REV_KOMMENTAR;

                cmd.Parameters.Add("@KOMMENTAR", System.Data.SqlDbType.NVarChar).Value = kommentar.Kommentar;
                cmd.Parameters.Add("@KONTEXT_ID", System.Data.SqlDbType.BigInt).Value = kommentar.KontextId;
                cmd.Parameters.Add("@KONTEXT_TYP_ID", System.Data.SqlDbType.BigInt).Value = kommentar.KontextTyp.id;
                
                // The statement also names the created/changed user and date parameters, which are
                // not added here. They must come from AddTrackingDataInsert, or ExecuteNonQuery
                // fails.
                AddTrackingDataInsert(cmd, null);

                conn.Open();
                cmd.ExecuteNonQuery();
                Log.Debug("Revisionssichere Kommentar erstellt [kontextId='" + kommentar.KontextId + "',kontextTyp='" + kommentar.KontextTyp.id + "].");
            }
            catch (System.Exception se)
            {
                // Only the stack trace is logged; the message and inner exception travel on in the
                // SystemException thrown next.
                Log.Error(se.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbInsertRevKommentar", se);
            }
            finally
            {
                conn.Close();
            }
        }
    }
}
