using System;
using System.Data;
using System.Data.SqlClient;
using Evrolor.Zeiterfassung.Data;
using EvroLor.CommonDatabase;

namespace Evrolor.CommonDatabase
{
    /// <summary>
    /// Base of the data access classes: fills the tracking columns (who created or changed a row,
    /// and when) that their statements name as @ERSTELLT_* and @GEAENDERT_*, and reads columns
    /// that may be NULL.
    /// </summary>
    public class BaseDB
    {
        /// <summary>
        /// Adds @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID and @GEAENDERT_DATUM.
        /// </summary>
        /// <param name="mitarbeiter">Who makes the change; null for the logged-on user.</param>
        public static void AddTrackingDataInsert(SqlCommand cmd, Mitarbeiter mitarbeiter = null)
        {
            DateTime now = DateTime.Now;
            ulong userId = TrackingUserId(mitarbeiter);
            cmd.Parameters.Add("@ERSTELLT_USER_ID", SqlDbType.BigInt).Value = userId;
            cmd.Parameters.Add("@ERSTELLT_DATUM", SqlDbType.DateTime).Value = now;
            cmd.Parameters.Add("@GEAENDERT_USER_ID", SqlDbType.BigInt).Value = userId;
            cmd.Parameters.Add("@GEAENDERT_DATUM", SqlDbType.DateTime).Value = now;
        }

        /// <summary>
        /// Adds @GEAENDERT_USER_ID and @GEAENDERT_DATUM.
        /// </summary>
        /// <param name="mitarbeiter">Who makes the change; null for the logged-on user.</param>
        public static void AddTrackingDataUpdate(SqlCommand cmd, Mitarbeiter mitarbeiter = null)
        {
            cmd.Parameters.Add("@GEAENDERT_USER_ID", SqlDbType.BigInt).Value = TrackingUserId(mitarbeiter);
            cmd.Parameters.Add("@GEAENDERT_DATUM", SqlDbType.DateTime).Value = DateTime.Now;
        }

        /// <summary>
        /// The column value, or ersatz when it is NULL.
        /// </summary>
        public static object CheckNull(object value, object ersatz)
        {
            return value == null || value == DBNull.Value ? ersatz : value;
        }

        private static ulong TrackingUserId(Mitarbeiter mitarbeiter)
        {
            if (mitarbeiter != null)
                return mitarbeiter.ID;
            var user = SingletoneUM.Instance.am.LoggedUser;
            return user == null ? 0 : user.ID;
        }
    }

    /// <summary>
    /// Values for SQL parameters.
    /// </summary>
    public static class SqlUtil
    {
        /// <summary>
        /// DBNull for null, else the value.
        /// </summary>
        public static object ConvertToDbNull(object value)
        {
            return value ?? DBNull.Value;
        }
    }
}
