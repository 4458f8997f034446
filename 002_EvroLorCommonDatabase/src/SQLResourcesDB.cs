/*
 * Reads and writes global parameters by key by forwarding to the shared AbsenceManager of
 * SingletoneUM. Both methods return that manager's result unchanged.
 */
using System.Data.SqlClient;

using Evrolor.Common.Resources;
using EvroLor.AbsenceManagement;
using log4net;
using EvroLor.ErrorManagement;
using EvroLor.DataManagement;

namespace EvroLor.CommonDatabase
{
    public class SQLResourcesDB
    { 
        public static string GetGlobalParameter(string parametar)
        {
            return SingletoneUM.Instance.am.GetGlobalParameter(parametar);
        }

        public static bool SetGlobalParameter(string key, string value)
        {
            return SingletoneUM.Instance.am.SetGlobalParameter(key, value);
        }

        public SQLResourcesDB()
        {
        }
   }
}
