/*
 * Returns the project list by delegating to the shared SingletoneUM instance, passing forceReload
 * through to choose whether to reload it.
 */
using System.Data.SqlClient;
using Evrolor.Zeiterfassung.Data.Exceptions;
using log4net;
using EvroLor.CommonDatabase;

namespace Evrolor.CommonDatabase
{
    public partial class ProjektDB : Evrolor.CommonDatabase.BaseDB
    {
        public static EvroLor.Utils.DateListCollection GetAllProjects(bool forceReload=false)
        {
            return SingletoneUM.Instance.am.GetProjects(forceReload);
        }
    }
}
