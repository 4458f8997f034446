using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Overtime: entries of the classes OVERTIME_MADE and OVERTIME_TAKEN with their minutes, the
    /// ones booked by hand under the hidden types 1000 (made) and 1001 (taken), and the balance of
    /// a user's overtime account (made less taken, of the entries that still count).
    /// </summary>
    public partial class AbsenceManager
    {
        private const int ManualOvertimeMadeType = 1000;
        private const int ManualOvertimeTakenType = 1001;

        public CalendarEntryList GetOvertimeEntriesOfUser(AbsenceUser user, DateTime start, DateTime end, bool getDeputy, bool getChanger, bool adjustDates)
        {
            return LoadEntries("ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1 AND ce.visible = 1 AND ce.calendarEntryTypeID IN " +
                               "(SELECT calendarEntryTypeID FROM CalendarEntryType WHERE calendarEntryClassID IN ('OVERTIME_MADE', 'OVERTIME_TAKEN'))",
                               new object[] { user.ID, start, end }, new[] { user });
        }

        public CalendarEntryList GetOvertimeEntriesOfUsers(List<AbsenceUser> users, DateTime start, DateTime end, bool adjustDates)
        {
            CalendarEntryList result = new CalendarEntryList();
            foreach (AbsenceUser user in users)
                result.AddRange(GetOvertimeEntriesOfUser(user, start, end, true, true, adjustDates));
            return result;
        }

        /// <summary>
        /// The overtime carried into the year: the balance of all earlier years.
        /// </summary>
        public int GetOverTimeLeaveOfPrevYearMinutes(AbsenceUser user, int year)
        {
            return OvertimeBalanceMinutes(user.ID, new DateTime(year, 1, 1));
        }

        public decimal GetOverTimeLeaveOfPrevYearInHours(AbsenceUser user, int year)
        {
            return GetOverTimeLeaveOfPrevYearMinutes(user, year) / 60m;
        }

        /// <summary>
        /// The balance of the user's overtime with the entries up to and including the day.
        /// </summary>
        public decimal GetOverTimeAvailableHoursOnDateInHours(AbsenceUser user, DateTime date)
        {
            return Math.Round(OvertimeBalanceMinutes(user.ID, date.Date.AddDays(1)) / 60m, 2, MidpointRounding.AwayFromZero);
        }

        /// <summary>
        /// Every user's overtime balance in hours with the entries that start up to the moment.
        /// </summary>
        public Dictionary<long, decimal> ZE_GetUserOvertimeStatisticsOnDate(DateTime date)
        {
            return Query("SELECT ce.userID, " + SqlOvertimeMinutes + " AS minutes FROM CalendarEntry ce INNER JOIN CalendarEntryType t " +
                         "ON t.calendarEntryTypeID = ce.calendarEntryTypeID WHERE ce.entryStart <= @p0 AND t.calendarEntryClassID IN ('OVERTIME_MADE', 'OVERTIME_TAKEN') AND " +
                         SqlEntryIsActive + " GROUP BY ce.userID", date).Rows.Cast<DataRow>()
                .ToDictionary(r => Convert.ToInt64(r["userID"]), r => Convert.ToDecimal(r["minutes"]) / 60m);
        }

        /// <summary>
        /// Books overtime by hand (isOvertimeMade, else taken; the minutes count without their
        /// sign): a new booking (CREATE) or a changed one (CHANGE); bookings are approved as they
        /// are made. Answers the entry's ID, 0 when the logged user may not book overtime for the
        /// user.
        /// </summary>
        public ulong SetManualOverTimeEntry(CalendarEntry entry, bool isOvertimeMade, string operation)
        {
            bool own = entry.User.ID == LoggedUser.ID;
            if (!(LoggedUser.ID == 0 || LoggedUser.HasAuthorisation("UM_ADM_OVERTIME") || (own && LoggedUser.HasAuthorisation("UM_ENTRY_EDIT_OWN_OVERTIME")) ||
                  (!own && LevelOfLoggedUserOver(entry.User) > User.LVL_STANDARD && LoggedUser.HasAuthorisation("UM_ENTRY_EDIT_UNIT_OVERTIME"))))
                return 0;
            bool isNew = entry.ID == 0;
            entry.Type = GetCalendarEntryTypeByID(isOvertimeMade ? ManualOvertimeMadeType : ManualOvertimeTakenType);
            entry.OverTimeMinutes = Math.Abs(entry.OverTimeMinutes);
            entry.EntryEnd = entry.EntryStart;
            if (entry.Deputy == null)
                entry.Deputy = new AbsenceUser();
            StoreEntry(entry);
            if (isNew)
            {
                Execute("INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (@p0, @p1, @p2, 'APPROVAL')",
                        entry.ID, LoggedUser.ID, DateTime.Now);
                entry.ActualStatus = "APPROVAL";
            }
            return entry.ID;
        }

        private const string SqlOvertimeMinutes =
            "ISNULL(SUM(CASE WHEN t.calendarEntryClassID = 'OVERTIME_MADE' THEN ce.overTimeMinutes ELSE -ce.overTimeMinutes END), 0)";

        /// <summary>
        /// Made less taken overtime of the user's entries that start before the moment.
        /// </summary>
        private int OvertimeBalanceMinutes(ulong userID, DateTime before)
        {
            return Convert.ToInt32(Scalar("SELECT " + SqlOvertimeMinutes + " FROM CalendarEntry ce INNER JOIN CalendarEntryType t ON t.calendarEntryTypeID = ce.calendarEntryTypeID " +
                                          "WHERE ce.userID = @p0 AND ce.entryStart < @p1 AND t.calendarEntryClassID IN ('OVERTIME_MADE', 'OVERTIME_TAKEN') AND " + SqlEntryIsActive,
                                          userID, before));
        }
    }
}
