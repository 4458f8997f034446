/*
 * Process-wide holder of the database connection string. It is created lazily under a lock and
 * used by every DB class and by SingletoneUM to open connections. The string must be set before
 * the first query or manager creation.
 */
using System;
using System.Data.SqlClient;
using System.Reflection;
using log4net;

namespace EvroLor.CommonDatabase
{
    public class SingletoneDBConnection
    {
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private static volatile SingletoneDBConnection instance;
        private static object syncRoot = new Object();

        private SingletoneDBConnection()
        {

        }

        public static SingletoneDBConnection Instance
        {
            get
            {
                // Double-checked locking: the outer test avoids taking the lock once the instance
                // exists. The inner test stops two threads that both passed the first check from
                // creating two instances. volatile makes the finished instance visible to other
                // threads.
                if (instance == null)
                {
                    Log.Debug("DatabaseConnection Instance angefragt und noch nicht erstellt");

                    lock (syncRoot)
                    {
                        Log.Debug("DatabaseConnection Instance vom Thread angefragt");

                        if (instance == null)
                        {
                            Log.Debug("DatabaseConnection Instance für Thread erstellt");
                            instance = new SingletoneDBConnection();
                        }
                    }
                }

                return instance;
            }
        }

        /// <summary>
        /// Verbindungszeichenkette.
        /// </summary>
        public string connectionString { get;set; }

        /// <summary>
        /// Opens a connection with the current string and reports whether that worked. Any
        /// exception gives false; the connection is closed only if it actually reached the Open
        /// state.
        /// </summary>
        public bool TestConnection()
        {
            SqlConnection conn = null;
            bool success = true;

            try
            {
                if (SingletoneDBConnection.Instance != null)
                {
                    conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
                    conn.Open();
                }
                else
                {
                    Log.Error("DatabaseConnection Instance bei connection test, noch nicht erstellt");
                    return false;
                }
            }
            catch (System.Exception)
            {
                success = false;
            }
            finally
            {
                if (conn != null && conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                }
            }

            return success;
        }
    }
}
