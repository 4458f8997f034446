using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Leave accounts: one VacationLimit row per user and leave year (year 1900 holds the user's
    /// defaults), with annual and special leave, leave carried into the year (worked out from the
    /// previous year unless set by hand), its expiry date (the user's default day unless set for
    /// the year; 2200-01-01 for never), leave paid out before and after the expiry, and a note.
    /// An annual leave of 0 stands for the user's default, and that of 0 for the global
    /// ANNUAL_LEAVE. Locked years (YearLock) are neither created, deleted nor recalculated.
    /// </summary>
    public partial class AbsenceManager
    {
        private const int DefaultsYear = 1900;
        private static readonly DateTime NoExpiry = new DateTime(2200, 1, 1);

        /// <summary>
        /// What SetCarriedLeaveFromPrevYear takes as "work the carried leave out again".
        /// </summary>
        private const decimal ResetCarriedLeave = 65536m;

        public VacationYearStatistics GetVacationYearStatisticsForUserWithID(ulong userID, int year, DateTime calcDate, bool doAsSpan, DateTime start, DateTime end)
        {
            DataRow row = VacationRow(userID, year);
            if (row == null)
                return null;
            AbsenceUser user = CalculationUser(userID);
            DateTime from = doAsSpan ? start : new DateTime(year, 1, 1);
            DateTime to = doAsSpan ? end : AbsenceManagementUtil.EndOfYear(year);
            DateTime expiry = GetLeaveExpiration(user, year);
            VacationYearStatistics stats = new VacationYearStatistics
            {
                User = user,
                YearNumber = year,
                CalculationDate = calcDate,
                YearStartDate = new DateTime(year, 1, 1),
                YearEndDate = AbsenceManagementUtil.EndOfYear(year),
                AnnualLeave = EffectiveAnnualLeave(userID, row),
                SpecialLeave = Convert.ToDecimal(row["specialLeave"]),
                SpecialLeaveComment = Text(row["specialLeaveComment"]),
                CarriedLeave = Convert.ToDecimal(row["carriedLeave"]),
                CarriedLeaveIsModified = Flag(row["carriedLeaveIsModified"]),
                CarriedLeaveModificationUserID = EntryID(row["carriedLeaveModifierID"]),
                LeavePaidBeforeExpiry = Convert.ToDecimal(row["paidLeaveBeforeExpiry"]),
                LeavePaidAfterExpiry = Convert.ToDecimal(row["paidLeaveAfterExpiry"]),
                VacationNote = Text(row["vacationNote"]),
                ExpiryDate = expiry >= NoExpiry ? (DateTime?)null : expiry,
                CalculateApplications = GetGlobalParameter("CALCULATE_APPLICATIONS") == "1"
            };
            stats.UserEntries.AddRange(LoadEntries("ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1 AND ce.visible = 1",
                                                   new object[] { userID, from, to }, new[] { user }));
            return stats;
        }

        /// <summary>
        /// The statistics of the year, creating the year (and those missing before it) first;
        /// null when the year is locked and missing.
        /// </summary>
        public VacationYearStatistics GetVacationYearStatisticsForUserWithIDAddMissing(ulong userID, int year, DateTime calcDate)
        {
            EnsureVacationYearForUser(new User { ID = userID }, year);
            return GetVacationYearStatisticsForUserWithID(userID, year, calcDate, false, DateTime.MinValue, DateTime.MinValue);
        }

        /// <summary>
        /// Creates the user's leave years missing up to the year: from the one after his latest
        /// earlier year (the year alone when he has none before it), locked years left out.
        /// </summary>
        public void EnsureVacationYearForUser(User user, int year)
        {
            List<int> before = GetUsersYearsList(user, false).Where(y => y < year).ToList();
            for (int y = before.Count > 0 ? before.Max() + 1 : year; y <= year; y++)
                if (VacationRow(user.ID, y) == null && !IsLockedYear(y))
                    CreateVacationYear(user.ID, y);
        }

        /// <summary>
        /// Creates the missing years of the span; a locked one among them is refused.
        /// </summary>
        public void EnsureVacationYearsForUser(User user, int fromYear, int toYear)
        {
            for (int y = fromYear; y <= toYear; y++)
                if (VacationRow(user.ID, y) == null)
                {
                    if (IsLockedYear(y))
                        throw new InvalidOperationException(string.Format(L("The year {0} is locked and can not be added.", "Das Jahr {0} ist gesperrt und kann nicht angelegt werden."), y));
                    CreateVacationYear(user.ID, y);
                }
        }

        private void CreateVacationYear(ulong userID, int year)
        {
            Execute("INSERT INTO VacationLimit (userID, vacationYear, carriedLeave) VALUES (@p0, @p1, @p2)", userID, year, GetCalculatedCarriedLeaveIntoYear(userID, year));
        }

        public bool DeleteVacationYear(ulong userID, int year)
        {
            return !IsLockedYear(year) && Execute("DELETE FROM VacationLimit WHERE userID = @p0 AND vacationYear = @p1", userID, year) > 0;
        }

        /// <summary>
        /// The user's leave years in order; with defaults also the year of his defaults.
        /// </summary>
        public List<int> GetUsersYearsList(User user, bool withDefaults)
        {
            return Query("SELECT vacationYear FROM VacationLimit WHERE userID = @p0 ORDER BY vacationYear", user.ID).Rows.Cast<DataRow>()
                .Select(r => Convert.ToInt32(r["vacationYear"])).Where(y => withDefaults || y != DefaultsYear).ToList();
        }

        /// <summary>
        /// What is left of the previous year's leave at its end: the carried leave the year gets
        /// unless it is set by hand. 0 without a previous year.
        /// </summary>
        public decimal GetCalculatedCarriedLeaveIntoYear(ulong userID, int year)
        {
            VacationYearStatistics previous = GetVacationYearStatisticsForUserWithID(userID, year - 1, AbsenceManagementUtil.EndOfYear(year - 1), false, DateTime.MinValue, DateTime.MinValue);
            return previous == null ? 0 : previous.LeaveRemaining;
        }

        /// <summary>
        /// Works the carried leave out again for the user's years from firstYear on, in order, so
        /// that each takes the remainder of the one before; years set by hand and locked years keep
        /// theirs.
        /// </summary>
        public void UpdateCarriedLeaveForUser(User user, int firstYear)
        {
            foreach (int year in GetUsersYearsList(user, false).Where(y => y >= firstYear))
                if (!IsLockedYear(year) && !IsCarriedLeaveModfied(user, year))
                    Execute("UPDATE VacationLimit SET carriedLeave = @p0 WHERE userID = @p1 AND vacationYear = @p2",
                            GetCalculatedCarriedLeaveIntoYear(user.ID, year), user.ID, year);
        }

        /// <summary>
        /// Works out the carried leave of all users from startYear on (all years when null);
        /// forceManualOverwrite also replaces values set by hand.
        /// </summary>
        public void RecalculateAllCarriedLeave(int? startYear, bool forceManualOverwrite)
        {
            int first = startYear ?? DefaultsYear + 1;
            if (forceManualOverwrite)
                Execute("UPDATE VacationLimit SET carriedLeaveIsModified = 0, carriedLeaveModifierID = NULL WHERE vacationYear >= @p0 AND vacationYear <> @p1 " +
                        "AND vacationYear NOT IN (SELECT lockYear FROM YearLock)", first, DefaultsYear);
            foreach (User user in GetUserList(2))
                UpdateCarriedLeaveForUser(user, first);
        }

        /// <summary>
        /// As RecalculateAllCarriedLeave, after creating every user's years up to startYear.
        /// </summary>
        public void RecalculateAllCarriedLeaveAndCreateYears(int? startYear, bool forceManualOverwrite)
        {
            foreach (User user in GetUserList(2))
                EnsureVacationYearForUser(user, startYear ?? DateTime.Today.Year);
            RecalculateAllCarriedLeave(startYear, forceManualOverwrite);
        }

        /// <summary>
        /// Stores the figures of a year as the year dialog edited them (creating the year when
        /// missing) and, when asked, works out the carried leave of the following years again.
        /// </summary>
        public void SaveVacationYearStatistics(VacationYearStatistics stats, bool recalculateCarriedLeave)
        {
            EnsureVacationYearsForUser(stats.User, stats.YearNumber, stats.YearNumber);
            Execute("UPDATE VacationLimit SET annualLeave = @p0, specialLeave = @p1, specialLeaveComment = @p2, carriedLeave = @p3, carriedLeaveIsModified = @p4, " +
                    "carriedLeaveModifierID = @p5, paidLeaveBeforeExpiry = @p6, paidLeaveAfterExpiry = @p7, vacationNote = @p8 WHERE userID = @p9 AND vacationYear = @p10",
                    stats.AnnualLeave, stats.SpecialLeave, stats.SpecialLeaveComment ?? string.Empty, stats.CarriedLeave, stats.CarriedLeaveIsModified,
                    stats.CarriedLeaveIsModified ? (object)LoggedUser.ID : null, stats.LeavePaidBeforeExpiry, stats.LeavePaidAfterExpiry,
                    stats.VacationNote ?? string.Empty, stats.User.ID, stats.YearNumber);
            SetAnnualLeaveExpiration(stats.User, stats.YearNumber, stats.ExpiryDate ?? NoExpiry);
            if (recalculateCarriedLeave)
                UpdateCarriedLeaveForUser(stats.User, stats.YearNumber + 1);
        }

        /// <summary>
        /// Sets the annual leave of a year, or (year 0 or 1900) the user's default.
        /// </summary>
        public bool SetAnnualLeave(User user, int year, decimal leave, bool manuallySet = false)
        {
            return SetYearValue(user.ID, year, "annualLeave", leave);
        }

        /// <summary>
        /// Sets when the leave carried into the year expires, or (year 0 or 1900) the user's
        /// default day. A year set to its default day (or null) follows the default again.
        /// </summary>
        public bool SetAnnualLeaveExpiration(User user, int year, DateTime? expiry)
        {
            if (year == 0 || year == DefaultsYear)
                return SetYearValue(user.ID, year, "vacationExpiry", expiry);
            DateTime? value = expiry == null || expiry.Value >= NoExpiry ? expiry : new DateTime(year, expiry.Value.Month, expiry.Value.Day);
            DateTime byDefault = DefaultExpiryIn(GetDefaultVacationExpiryDate(user), year);
            return SetYearValue(user.ID, year, "vacationExpiry", value == null || value.Value.Date == byDefault ? null : value);
        }

        public bool SetAnnualSpecialLeave(User user, int year, decimal days, string comment)
        {
            return Execute("UPDATE VacationLimit SET specialLeave = @p0, specialLeaveComment = @p1 WHERE userID = @p2 AND vacationYear = @p3",
                           days, comment ?? string.Empty, user.ID, year) > 0;
        }

        public bool SetAnnualPaidLeaveBeforeExpiry(User user, int year, decimal days)
        {
            return SetYearValue(user.ID, year, "paidLeaveBeforeExpiry", days);
        }

        public bool SetAnnualPaidLeaveAfterExpiry(User user, int year, decimal days)
        {
            return SetYearValue(user.ID, year, "paidLeaveAfterExpiry", days);
        }

        public void SetVacationNote(User user, int year, string note)
        {
            SetYearValue(user.ID, year, "vacationNote", note ?? string.Empty);
        }

        /// <summary>
        /// Sets the carried leave of a year by hand (manual) or as worked out; 65536 marks it as
        /// to be worked out again.
        /// </summary>
        public void SetCarriedLeaveFromPrevYear(ulong userID, int year, decimal days, bool manual)
        {
            if (days == ResetCarriedLeave)
                Execute("UPDATE VacationLimit SET carriedLeaveIsModified = 0, carriedLeaveModifierID = NULL WHERE userID = @p0 AND vacationYear = @p1", userID, year);
            else
                Execute("UPDATE VacationLimit SET carriedLeave = @p0, carriedLeaveIsModified = @p1, carriedLeaveModifierID = @p2 WHERE userID = @p3 AND vacationYear = @p4",
                        days, manual, manual ? (object)LoggedUser.ID : null, userID, year);
        }

        public bool IsCarriedLeaveModfied(User user, int year)
        {
            DataRow row = VacationRow(user.ID, year);
            return row != null && Flag(row["carriedLeaveIsModified"]);
        }

        public decimal GetVLAnnualLeave(User user, int year)
        {
            return EffectiveAnnualLeave(user.ID, VacationRow(user.ID, year));
        }

        public decimal GetVLPaidLeavePostExpiry(User user, int year)
        {
            DataRow row = VacationRow(user.ID, year);
            return row == null ? 0 : Convert.ToDecimal(row["paidLeaveAfterExpiry"]);
        }

        public string GetVLVacationNote(User user, int year)
        {
            DataRow row = VacationRow(user.ID, year);
            return row == null ? string.Empty : Text(row["vacationNote"]);
        }

        /// <summary>
        /// The user's default expiry day (in year 1900), else the global ANNUAL_LEAVE_EXPIRATION
        /// ("MM-dd"); 2200-01-01 when leave never expires.
        /// </summary>
        public DateTime GetDefaultVacationExpiryDate(User user)
        {
            DataRow row = VacationRow(user.ID, DefaultsYear);
            if (row != null && row["vacationExpiry"] != DBNull.Value)
                return Convert.ToDateTime(row["vacationExpiry"]);
            DateTime global;
            return DateTime.TryParseExact(GetGlobalParameter("ANNUAL_LEAVE_EXPIRATION"), "MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out global)
                ? new DateTime(DefaultsYear, global.Month, global.Day) : NoExpiry;
        }

        /// <summary>
        /// When the leave carried into the year expires: the day set for the year, else the
        /// default day in that year; 2200-01-01 for never.
        /// </summary>
        public DateTime GetLeaveExpiration(User user, int year)
        {
            DataRow row = VacationRow(user.ID, year);
            if (row != null && row["vacationExpiry"] != DBNull.Value)
                return Convert.ToDateTime(row["vacationExpiry"]);
            return DefaultExpiryIn(GetDefaultVacationExpiryDate(user), year);
        }

        public bool IsManualVacationExpiryDate(User user, int year)
        {
            DataRow row = VacationRow(user.ID, year);
            return row != null && row["vacationExpiry"] != DBNull.Value;
        }

        public bool IsLockedYear(int year)
        {
            return Convert.ToInt32(Scalar("SELECT COUNT(*) FROM YearLock WHERE lockYear = @p0", year)) > 0;
        }

        /// <summary>
        /// Whether the year is locked or lies before a locked year.
        /// </summary>
        public bool IsBeforeOrSameLockedYear(int year)
        {
            return Convert.ToInt32(Scalar("SELECT COUNT(*) FROM YearLock WHERE lockYear >= @p0", year)) > 0;
        }

        public bool SetYearLock(int year, bool isLock)
        {
            Execute("DELETE FROM YearLock WHERE lockYear = @p0", year);
            if (isLock)
                Execute("INSERT INTO YearLock (lockYear) VALUES (@p0)", year);
            return true;
        }

        /// <summary>
        /// Sets each user's default annual leave and expiry day from his defaults year, where he has
        /// one; without, his default annual leave is the global one.
        /// </summary>
        private List<AbsenceUser> ReadLeaveDefaults(List<AbsenceUser> users)
        {
            Dictionary<ulong, DataRow> defaults = Query("SELECT userID, annualLeave, vacationExpiry FROM VacationLimit WHERE vacationYear = @p0", DefaultsYear)
                .Rows.Cast<DataRow>().ToDictionary(r => Convert.ToUInt64(r["userID"]));
            foreach (AbsenceUser user in users)
            {
                DataRow row;
                if (!defaults.TryGetValue(user.ID, out row))
                {
                    user.DefaultAnnualLeave = GlobalAnnualLeave();
                    continue;
                }
                user.DefaultAnnualLeave = Convert.ToDecimal(row["annualLeave"]);
                user.DefaultVacationExpiryDate = Date(row["vacationExpiry"], user.DefaultVacationExpiryDate);
            }
            return users;
        }

        private DataRow VacationRow(ulong userID, int year)
        {
            DataTable table = Query("SELECT * FROM VacationLimit WHERE userID = @p0 AND vacationYear = @p1", userID, year == 0 ? DefaultsYear : year);
            return table.Rows.Count == 0 ? null : table.Rows[0];
        }

        private decimal EffectiveAnnualLeave(ulong userID, DataRow year)
        {
            if (year != null && Convert.ToDecimal(year["annualLeave"]) != 0)
                return Convert.ToDecimal(year["annualLeave"]);
            DataRow defaults = VacationRow(userID, DefaultsYear);
            if (defaults != null && Convert.ToDecimal(defaults["annualLeave"]) != 0)
                return Convert.ToDecimal(defaults["annualLeave"]);
            return GlobalAnnualLeave();
        }

        private decimal GlobalAnnualLeave()
        {
            decimal global;
            return decimal.TryParse(GetGlobalParameter("ANNUAL_LEAVE"), NumberStyles.Number, CultureInfo.InvariantCulture, out global) ? global : 0;
        }

        private static DateTime DefaultExpiryIn(DateTime defaultExpiry, int year)
        {
            if (defaultExpiry >= NoExpiry)
                return NoExpiry;
            return new DateTime(year, defaultExpiry.Month, Math.Min(defaultExpiry.Day, DateTime.DaysInMonth(year, defaultExpiry.Month)));
        }

        /// <summary>
        /// Writes one column of a year's row; the defaults row is made when missing, other years
        /// must exist.
        /// </summary>
        private bool SetYearValue(ulong userID, int year, string column, object value)
        {
            if (year == 0)
                year = DefaultsYear;
            if (year == DefaultsYear && VacationRow(userID, year) == null)
                Execute("INSERT INTO VacationLimit (userID, vacationYear) VALUES (@p0, @p1)", userID, year);
            return Execute("UPDATE VacationLimit SET " + column + " = @p0 WHERE userID = @p1 AND vacationYear = @p2", value, userID, year) > 0;
        }
    }
}
