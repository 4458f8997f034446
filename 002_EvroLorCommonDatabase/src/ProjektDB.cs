using System.Data.SqlClient;
using Evrolor.Zeiterfassung.Data.Exceptions;
using log4net;

namespace EvroLor.CommonDatabase
{
    public class ProjektDB : Evrolor.CommonDatabase.BaseDB
    {
        /// <summary>
        /// Passes forceReload straight to the user-management component's project list.
        /// </summary>
        public static Utils.DateListCollection GetAllProjects(bool forceReload=false)
        {
            return SingletoneUM.Instance.am.GetProjects(forceReload);
        }
    }
}
