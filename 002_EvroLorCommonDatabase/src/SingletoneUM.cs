/*
 * Lazily created, process-wide holder of the AbsenceManager that the date list, parameter and
 * rights code forward to. The manager is built for SQL Server from SingletoneDBConnection's
 * connection string. SingletoneDBConnection must therefore be configured before the first access.
 */
using System;
using log4net;
using EvroLor.AbsenceManagement;
using EvroLor.DataManagement;
using System.Reflection;
using EvroLor.ErrorManagement;
using Evrolor.Common.Resources;

namespace EvroLor.CommonDatabase
{
    public class SingletoneUM
    {
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private static volatile SingletoneUM instance;
        private static object syncRoot = new Object();

        private SingletoneUM() { }

        public static SingletoneUM Instance
        {
            get
            {
                try
                {
                    if (instance == null)
                    {
                        Log.Debug("UM Instance angefragt und noch nicht erstellt");
                        lock (syncRoot)
                        {
                            Log.Debug("UM Instance vom Thread angefragt");

                            if (instance == null)
                            {
                                Log.Debug("UM Instance für Thread erstellt");

                                // The manager is attached to a local object before it is
                                // published. A thread that passes the unlocked null check
                                // therefore never gets an instance whose am is still null.
                                SingletoneUM created = new SingletoneUM();

                                created.am = new AbsenceManager(DbEngine.SQLServer, SingletoneDBConnection.Instance.connectionString, new ErrorManager(HandlingOption.WriteOnce));

                                instance = created;
                            }
                        }
                    }
                }
                catch (System.Exception e)
                {
                    // A failed creation leaves instance null, so the next access tries again; the
                    // exception itself is rethrown unchanged.
                    Console.WriteLine("SingletoneUM.Instance(): " + e.Message);
                    throw;
                }

                return instance;
            }

            // The setter replaces the shared instance without taking the lock; later accesses
            // return the assigned value.
            set{  instance = value; }
        }

        public AbsenceManager am { get; set; }

        public static void UpdateDatabase()
        {
            SingletoneUM.Instance.am.UpdateDatabase();
        }

        public static string GetMaxClientVersion()
        {
            return SQLResourcesDB.GetGlobalParameter("MAX_CLIENT_VERSION");
        }
    }
}
