using EvroLor.Utils;
using Evrolor.Zeiterfassung.Data;
using Evrolor.CommonDatabase;
using Evrolor.Common;
using System;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using log4net;
using System.Reflection;

namespace EvroLor.CommonDatabase
{
    /// <summary>
    /// Overtime lookups, delegated to the shared SingletoneUM instance.
    /// </summary>
    public class UMUeberstundenDB : BaseDB
    {
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Gibt die Überstunden eines Users zurück.
        /// </summary>
        /// <param name="usr">der User, zu dem wir die Überstunden haben wollen</param>
        /// <param name="startDate">Start-Datum</param>
        /// <param name="endDate">End-Datum</param>
        /// <returns>eine Übersicht aller Überstundeneinträge des Users. </returns>
        public static CalendarEntryList GetOvertimeEntriesOfUser(AbsenceUser usr, DateTime startDate, DateTime endDate)
        {
            CalendarEntryList cal = new CalendarEntryList();
            try
            {
                // On success the list comes straight from the delegated call. Any exception from
                // it is rethrown wrapped in SystemException with the original kept as inner
                // exception.
                cal = SingletoneUM.Instance.am.GetOvertimeEntriesOfUser(usr, startDate, endDate, true, true, true);
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGetOvertimeEntriesOfUser", ex);
            }
            return cal;
        }
    }
}
