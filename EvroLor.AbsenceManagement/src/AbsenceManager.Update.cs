using System;
using System.Data;
using EvroLor.Utils;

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
        /// A database of a newer program version ends this one (TerminateProcess). Entries whose
        /// days were never counted (written by other programs) get them, reported through
        /// UpdateDbProgress from (0, total) to (total, total).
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

            DataTable entries = Query("SELECT e.calendarEntryID FROM CalendarEntry e JOIN CalendarEntryType t ON t.calendarEntryTypeID = e.calendarEntryTypeID " +
                                      "WHERE t.calendarEntryClassID NOT IN ('OVERTIME_MADE', 'OVERTIME_TAKEN') AND NOT EXISTS " +
                                      "(SELECT 1 FROM Calculation c WHERE c.calendarEntryID = e.calendarEntryID) ORDER BY e.calendarEntryID");
            int total = entries.Rows.Count;
            for (int i = 0; i < total; i++)
            {
                if (UpdateDbProgress != null)
                    UpdateDbProgress(i, total);
                CalendarEntry entry = new CalendarEntry();
                entry.ID = Convert.ToUInt64(entries.Rows[i][0]);
                RecalculateCalendarEntry(entry);
            }
            if (total > 0 && UpdateDbProgress != null)
                UpdateDbProgress(total, total);
        }
    }
}
