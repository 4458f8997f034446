using System;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Bringing a database to the version this program works with.
    /// </summary>
    public partial class AbsenceManager
    {
        /// <summary>
        /// The database version (global parameter DB_VERSION) this program works with.
        /// </summary>
        internal const int DatabaseVersion = 1;

        /// <summary>
        /// A database of a newer program version ends this one (TerminateProcess).
        /// </summary>
        public void UpdateDatabase()
        {
            int version;
            int.TryParse(GetGlobalParameter("DB_VERSION"), out version);
            if (version > DatabaseVersion)
            {
                if (TerminateProcess != null)
                    TerminateProcess();
                return;
            }
            if (version < DatabaseVersion)
                SetGlobalParameter("DB_VERSION", DatabaseVersion.ToString());
        }
    }
}
