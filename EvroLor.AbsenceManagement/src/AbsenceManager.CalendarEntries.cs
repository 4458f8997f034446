using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Calendar entries: reading them with their workflow history (CalendarEntryChange) and the
    /// share each day is charged with (Calculation), storing them, and the working days they
    /// count from the user's (else his unit's) working week and his region's holidays.
    /// </summary>
    public partial class AbsenceManager
    {
        private const string SqlEntryColumns =
            "ce.calendarEntryID, ce.userID, ce.calendarEntryTypeID, ce.entryStart, ce.entryEnd, ce.entryTimeStamp, ce.caption, " +
            "ce.comment, ce.deputyID, ce.serialCalendarEntryID, ce.calendarEntryDayTimeID, ce.StartNachmittag, ce.EndVormittag, " +
            "ce.overTimeMinutes, ce.visible";

        /// <summary>
        /// The latest change of an entry that counts as its status.
        /// </summary>
        private const string SqlEntryStatus =
            "(SELECT TOP 1 sc.calendarEntryChangeTypeID FROM CalendarEntryChange sc INNER JOIN CalendarEntryChangeType st " +
            "ON st.calendarEntryChangeTypeID = sc.calendarEntryChangeTypeID WHERE sc.calendarEntryID = ce.calendarEntryID " +
            "AND st.displayPriority IS NOT NULL ORDER BY sc.changeDateTime DESC, sc.calendarEntryChangeID DESC)";

        /// <summary>
        /// Statuses with which an entry no longer counts.
        /// </summary>
        private const string SqlEntryIsActive = "ce.visible = 1 AND ISNULL(" + SqlEntryStatus + ", 'CREATE') NOT IN ('DISAPPROVAL', 'CANCELATION', 'DELETION')";

        public CalendarEntry GetCalendarEntryByID(ulong id)
        {
            CalendarEntryList list = LoadEntries("ce.calendarEntryID = @p0", new object[] { id }, null);
            if (list.Count == 0)
                return null;
            CalendarEntry entry = list[0];
            entry.User = CalculationUser(entry.User.ID);
            return entry;
        }

        public CalendarEntryList GetCalendarEntriesOfUser(ulong userID, DateTime start, DateTime end, bool adjustDates, bool loadInvisibles)
        {
            return LoadEntries("ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1" + (loadInvisibles ? "" : " AND ce.visible = 1"),
                               new object[] { userID, start, end }, null);
        }

        /// <summary>
        /// The entries of the users that touch the span. Before log-on nothing is answered, unless
        /// overrideAuthenticated says otherwise.
        /// </summary>
        public CalendarEntryList GetCalendarEntriesOfUsers(IEnumerable<AbsenceUser> users, DateTime start, DateTime end, bool overrideAuthenticated,
                                                           bool adjustDates, bool loadInvisibles, bool preFillCache)
        {
            CalendarEntryList result = new CalendarEntryList();
            if (!overrideAuthenticated && !LoggedUser.Authenticated)
                return result;
            foreach (AbsenceUser user in users.GroupBy(u => u.ID).Select(g => g.First()))
                result.AddRange(LoadEntries("ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1" + (loadInvisibles ? "" : " AND ce.visible = 1"),
                                            new object[] { user.ID, start, end }, new[] { user }));
            return result;
        }

        /// <summary>
        /// The entries in which one of the users stands in as deputy.
        /// </summary>
        public CalendarEntryList GetCalendarEntriesOfDeputies(IEnumerable<AbsenceUser> users, DateTime start, DateTime end, bool adjustDates,
                                                              bool doNotCache, bool preFillCache)
        {
            CalendarEntryList result = new CalendarEntryList();
            foreach (AbsenceUser deputy in users.GroupBy(u => u.ID).Select(g => g.First()).Where(u => u.ID > 0))
                result.AddRange(LoadEntries("ce.deputyID = @p0 AND ce.visible = 1 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1",
                                            new object[] { deputy.ID, start, end }, new[] { deputy }));
            return result;
        }

        /// <summary>
        /// The visible entries of the users in the span, for the overview of current entries.
        /// </summary>
        public CalendarEntryList GetEntriesForCurrentView(IEnumerable<AbsenceUser> users, DateTime start, DateTime end)
        {
            return GetCalendarEntriesOfUsers(users, start, end, false, true, false, false);
        }

        public CalendarEntryList GetUnsyncedCalendarEntriesByUser(AbsenceUser user)
        {
            return LoadEntries("ce.userID = @p0 AND ce.syncStatus = 0", new object[] { user.ID }, new[] { user });
        }

        public void SetCalendarEntrySyncStatus(CalendarEntry entry, bool synced)
        {
            Execute("UPDATE CalendarEntry SET syncStatus = @p0 WHERE calendarEntryID = @p1", synced ? 1 : 0, entry.ID);
        }

        /// <summary>
        /// The years that entries touch, and the current one.
        /// </summary>
        public SortedSet<int> GetCalendarEntriesYearsList()
        {
            SortedSet<int> years = new SortedSet<int> { DateTime.Today.Year };
            DataRow row = Query("SELECT MIN(entryStart) AS first, MAX(entryEnd) AS last FROM CalendarEntry WHERE visible = 1").Rows[0];
            if (row["first"] != DBNull.Value)
                for (int y = Convert.ToDateTime(row["first"]).Year; y <= Convert.ToDateTime(row["last"]).Year; y++)
                    years.Add(y);
            return years;
        }

        /// <summary>
        /// For each user the absences (approved, and pending ones when asked; only leave and
        /// sickness when asked) that touch the span, cut to it; a user without any is present for
        /// the whole span.
        /// </summary>
        public UserDayInformationList GetUserAvailability(IEnumerable<AbsenceUser> users, DateTime start, DateTime end, bool showRequested, bool vacationAndIllnessOnly)
        {
            UserDayInformationList list = new UserDayInformationList();
            foreach (AbsenceUser user in users)
            {
                List<CalendarEntry> absences = ActiveEntriesOf(user.ID, start, end)
                    .Where(ce => ce.Type.IsAbsence && (ce.IsCompleted || (showRequested && ce.IsPending)) &&
                                 (!vacationAndIllnessOnly || ce.Type.CalClass == "LEAVESUB_ABSENCE" || ce.Type.IsSickness)).ToList();
                foreach (CalendarEntry ce in absences)
                    list.Add(new UserDayInformation
                    {
                        User = user,
                        CalEntry = ce,
                        IsAbsent = true,
                        Reason = ce.Type.IsSickness && !MayViewSicknessEntry(ce) ? L("Absent", "Abwesend") : ce.DisplayText,
                        InfoStartDate = ce.EntryStart < start ? start : ce.EntryStart,
                        InfoEndDate = ce.EntryEnd > end ? end : ce.EntryEnd
                    });
                if (absences.Count == 0)
                    list.Add(new UserDayInformation { User = user, IsAbsent = false, Reason = string.Empty, InfoStartDate = start, InfoEndDate = end });
            }
            return list;
        }

        public bool YearHasEntriesForUser(ulong userID, int year)
        {
            return Convert.ToInt32(Scalar("SELECT COUNT(*) FROM CalendarEntry ce WHERE ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1 AND " +
                                          SqlEntryIsActive, userID, new DateTime(year, 1, 1), AbsenceManagementUtil.EndOfYear(year))) > 0;
        }

        /// <summary>
        /// The time of the latest change of any entry after the given one; the given one when
        /// nothing changed since.
        /// </summary>
        public DateTime GetLastEntryChangeTime(DateTime last)
        {
            object latest = Scalar("SELECT MAX(changeDateTime) FROM CalendarEntryChange WHERE changeDateTime > @p0", last);
            return latest == null ? last : Convert.ToDateTime(latest);
        }

        /// <summary>
        /// Removes an entry for good, with its history, day charges and field values.
        /// </summary>
        public void DeleteCalendarEntry(CalendarEntry entry)
        {
            foreach (string table in new[] { "Calculation", "CalendarEntryChange", "CalendarEntryUserFieldValue", "CalendarEntry" })
                Execute("DELETE FROM " + table + " WHERE calendarEntryID = @p0", entry.ID);
        }

        /// <summary>
        /// Counts the entry's days again with the user's current working days and holidays.
        /// </summary>
        public void RecalculateCalendarEntry(CalendarEntry entry)
        {
            CalendarEntry stored = GetCalendarEntryByID(entry.ID);
            if (stored != null)
                WriteCalculation(stored, stored.ActualStatus);
        }

        /// <summary>
        /// Marks an entry (after an import) as having its charge counted in days and as imported.
        /// </summary>
        public void SetCalendarEntryDayFlags(ulong entryID, bool calculatedChargeInDays, bool imported)
        {
            Execute("UPDATE CalendarEntry SET calculatedChargeInDays = @p0, imported = @p1 WHERE calendarEntryID = @p2", calculatedChargeInDays, imported, entryID);
        }

        public void SetCalendarEntryDayFlags(CalendarEntry entry, bool calculatedChargeInDays, bool imported)
        {
            SetCalendarEntryDayFlags(entry.ID, calculatedChargeInDays, imported);
        }

        /// <summary>
        /// Stores the day charges of the entry: the given ones, or (null) the ones its days count
        /// with.
        /// </summary>
        public void SetCalendarEntryDays(CalendarEntry entry, List<CalendarEntryDay> days)
        {
            CalendarEntry stored = GetCalendarEntryByID(entry.ID);
            if (stored == null)
                return;
            if (days != null)
                stored.EntryDays = days;
            WriteCalculation(stored, stored.ActualStatus, days != null);
        }

        public ulong SetCalendarEntrySerialID(CalendarEntry entry, ulong serialID)
        {
            return (ulong)Execute("UPDATE CalendarEntry SET serialCalendarEntryID = @p0 WHERE calendarEntryID = @p1", serialID, entry.ID);
        }

        /// <summary>
        /// Stores the rule of a series and answers its ID, which its entries then carry.
        /// </summary>
        public ulong SetSerialCalendarEntry(CalendarEntrySerial serial)
        {
            string dates = string.Join(";", serial.Dates.Select(d => d.ToString("yyyy-MM-dd")));
            // A series that ends after a number of entries has no end date of its own: it ends on its last day.
            DateTime end = serial.EndDate != DateTime.MinValue ? serial.EndDate : serial.Dates.DefaultIfEmpty(serial.StartDate).Max();
            object[] values = { serial.StartDate, end, serial.EntryLength, serial.Repeats, serial.EveryWorkDay, dates,
                                serial.IgnoresDeputyEntries, serial.IgnoresExclusions, serial.NoNotificationMail, serial.SkipsCollisions, serial.ID };
            if (serial.ID > 0 && Execute("UPDATE CalendarEntrySerial SET startDate = @p0, endDate = @p1, entryLength = @p2, repeats = @p3, everyWorkDay = @p4, " +
                                         "dates = @p5, ignoresDeputyEntries = @p6, ignoresExclusions = @p7, noNotificationMail = @p8, skipsCollisions = @p9 " +
                                         "WHERE serialID = @p10", values) > 0)
                return serial.ID;
            serial.ID = (ulong)Convert.ToInt64(Scalar(
                "INSERT INTO CalendarEntrySerial (startDate, endDate, entryLength, repeats, everyWorkDay, dates, ignoresDeputyEntries, ignoresExclusions, " +
                "noNotificationMail, skipsCollisions) OUTPUT INSERTED.serialID VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)", values));
            return serial.ID;
        }

        /// <summary>
        /// The user with all a leave calculation needs for the span: working days, region and
        /// holidays (when asked for), and his entries of the span with the figures of the leave
        /// year of its start.
        /// </summary>
        public AbsenceUser GetUserWithFullCalculationDetailsEx(ulong userID, DateTime start, DateTime end, bool fillCalculationHolidays)
        {
            AbsenceUser user = CalculationUser(userID);
            if (!fillCalculationHolidays)
                user.ActualRegionHolidays.Clear();
            CalendarEntryList entries = LoadEntries("ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1 AND ce.visible = 1",
                                                    new object[] { userID, start, end }, new[] { user });
            DataRow year = VacationRow(userID, start.Year);
            entries.SpareLeaveInDays = EffectiveAnnualLeave(userID, year);
            if (year != null)
            {
                entries.ExtraLeaveInDays = Convert.ToDecimal(year["specialLeave"]);
                entries.LeaveOfPrevYearInDays = Convert.ToDecimal(year["carriedLeave"]);
                entries.LeavePaidInDays = Convert.ToDecimal(year["paidLeaveBeforeExpiry"]) + Convert.ToDecimal(year["paidLeaveAfterExpiry"]);
            }
            entries.LeaveExpiration = GetLeaveExpiration(user, start.Year);
            entries.CalendarDates.AddRange(user.ActualRegionHolidays);
            user.ActualCalendarEntries = entries;
            return user;
        }

        /// <summary>
        /// A user as the counting of days needs him: his working days (his unit's when he has none
        /// of his own) and the holidays of his region.
        /// </summary>
        private AbsenceUser CalculationUser(ulong userID)
        {
            AbsenceUser user = GetUser(userID, false, true, true, false) ?? new AbsenceUser { ID = userID };
            user.WorkDays = WorkDaysOf(user);
            user.ActualRegionHolidays = new CalendarDateList(GetHolidayListOfUser(user));
            return user;
        }

        private WorkDayList WorkDaysOf(AbsenceUser user)
        {
            WorkDayList days = GetUserWorkDays(user);
            return days != null && days.WeekDays.Count > 0 ? days : GetOrgUnitWorkDays(user.OrgUnit);
        }

        /// <summary>
        /// Reads the entries that the condition (on CalendarEntry ce, values @p0 ...) selects. Their
        /// users are taken from the given ones where they are among them. Entries whose day
        /// charges were never stored (imported ones) are counted from their user's working days.
        /// </summary>
        private CalendarEntryList LoadEntries(string where, object[] args, IEnumerable<AbsenceUser> knownUsers)
        {
            string ids = "SELECT ce.calendarEntryID FROM CalendarEntry ce WHERE " + where;
            DataTable rows = Query("SELECT " + SqlEntryColumns + " FROM CalendarEntry ce WHERE " + where + " ORDER BY ce.entryStart, ce.calendarEntryID", args);
            CalendarEntryList result = new CalendarEntryList();
            if (rows.Rows.Count == 0)
                return result;

            ILookup<ulong, DataRow> changes = Query(
                "SELECT ch.calendarEntryID, ch.calendarEntryChangeTypeID, ch.changeDateTime, ch.changerUserID, ct.calendarEntryChangeType, " +
                "ct.calendarEntryChangeType_DE, u.firstname, u.surname FROM CalendarEntryChange ch INNER JOIN CalendarEntryChangeType ct " +
                "ON ct.calendarEntryChangeTypeID = ch.calendarEntryChangeTypeID LEFT JOIN [User] u ON u.userID = ch.changerUserID " +
                "WHERE ct.displayPriority IS NOT NULL AND ch.calendarEntryID IN (" + ids + ") ORDER BY ch.changeDateTime, ch.calendarEntryChangeID", args)
                .Rows.Cast<DataRow>().ToLookup(r => EntryID(r["calendarEntryID"]));
            ILookup<ulong, DataRow> days = Query("SELECT ca.calendarEntryID, ca.dayDate, ca.dayMultiplier FROM Calculation ca WHERE ca.calendarEntryID IN (" +
                                                 ids + ") ORDER BY ca.dayDate", args)
                .Rows.Cast<DataRow>().ToLookup(r => EntryID(r["calendarEntryID"]));
            Dictionary<string, string> dayTimes = Query("SELECT * FROM CalendarEntryDayTime").Rows.Cast<DataRow>()
                .ToDictionary(r => Text(r["calendarEntryDayTimeID"]), r => Text(r[German ? "calendarEntryDayTime_DE" : "calendarEntryDayTime"]));
            Dictionary<int, CalendarEntryType> types = EntryTypesByID();
            Dictionary<ulong, AbsenceUser> calculationUsers = new Dictionary<ulong, AbsenceUser>();
            Dictionary<ulong, AbsenceUser> users = (knownUsers ?? Enumerable.Empty<AbsenceUser>()).GroupBy(u => u.ID).ToDictionary(g => g.Key, g => g.First());
            Func<ulong, AbsenceUser> userOf = id =>
            {
                AbsenceUser u;
                if (id == 0)
                    return new AbsenceUser();
                if (!users.TryGetValue(id, out u))
                    users[id] = u = GetUserLight(id) ?? new AbsenceUser { ID = id };
                return u;
            };

            foreach (DataRow row in rows.Rows)
            {
                ulong id = EntryID(row["calendarEntryID"]);
                List<CalendarEntryChange> history = changes[id].Select(c => new CalendarEntryChange(
                    Text(c["calendarEntryChangeTypeID"]),
                    Text(c[German ? "calendarEntryChangeType_DE" : "calendarEntryChangeType"]),
                    Convert.ToDateTime(c["changeDateTime"]),
                    new AbsenceUser { ID = EntryID(c["changerUserID"]), FirstName = Text(c["firstname"]), SurName = Text(c["surname"]) })).ToList();
                string dayTime = Text(row["calendarEntryDayTimeID"]);
                if (dayTime.Length == 0)
                    dayTime = "ALL_DAY";
                CalendarEntryType type;
                types.TryGetValue(Convert.ToInt32(row["calendarEntryTypeID"]), out type);
                CalendarEntry entry = new CalendarEntry(Convert.ToDateTime(row["entryStart"]), Convert.ToDateTime(row["entryEnd"]), id, type,
                    userOf(EntryID(row["userID"])), Text(row["caption"]), Flag(row["visible"]), userOf(EntryID(row["deputyID"])),
                    new CalendarEntryDayTime(dayTime, dayTimes.ContainsKey(dayTime) ? dayTimes[dayTime] : dayTime),
                    Convert.ToInt32(row["overTimeMinutes"]), history, Text(row["comment"]));
                entry.StartNachmittag = Flag(row["StartNachmittag"]);
                entry.EndVormittag = Flag(row["EndVormittag"]);
                entry.SerialID = EntryID(row["serialCalendarEntryID"]);
                entry.EntryTimeStamp = Convert.ToDateTime(row["entryTimeStamp"]);
                if (days[id].Any())
                    entry.EntryDays = days[id].Select(d => new CalendarEntryDay(Convert.ToDateTime(d["dayDate"]), Convert.ToDecimal(d["dayMultiplier"]))).ToList();
                else if (type != null && !type.IsOvertime)
                {
                    AbsenceUser counting;
                    if (!calculationUsers.TryGetValue(entry.User.ID, out counting))
                        calculationUsers[entry.User.ID] = counting = CalculationUser(entry.User.ID);
                    entry.EntryDays = CountDays(entry, counting);
                }
                result.Add(entry);
            }
            return result;
        }

        private static ulong EntryID(object value)
        {
            return value == null || value == DBNull.Value ? 0 : (ulong)Convert.ToInt64(value);
        }

        /// <summary>
        /// Writes the entry's own columns: a new row when its ID is 0, which the entry then
        /// carries. Any change makes it due for synchronisation again.
        /// </summary>
        private void StoreEntry(CalendarEntry entry)
        {
            object[] values =
            {
                entry.User.ID, entry.Type.ID, entry.EntryStart, entry.EntryEnd, entry.Caption ?? string.Empty, entry.Comment ?? string.Empty,
                entry.Deputy != null && entry.Deputy.ID > 0 ? (object)entry.Deputy.ID : null, entry.SerialID,
                entry.EntryDayTime == null ? "ALL_DAY" : entry.EntryDayTime.ID, entry.StartNachmittag ? 1 : 0, entry.EndVormittag ? 1 : 0,
                entry.OverTimeMinutes, entry.Visible, entry.ID
            };
            if (entry.ID > 0)
            {
                Execute("UPDATE CalendarEntry SET userID = @p0, calendarEntryTypeID = @p1, entryStart = @p2, entryEnd = @p3, caption = @p4, comment = @p5, " +
                        "deputyID = @p6, serialCalendarEntryID = @p7, calendarEntryDayTimeID = @p8, StartNachmittag = @p9, EndVormittag = @p10, " +
                        "overTimeMinutes = @p11, visible = @p12, syncStatus = 0 WHERE calendarEntryID = @p13", values);
                return;
            }
            entry.EntryTimeStamp = DateTime.Now;
            entry.ID = EntryID(Scalar(
                "INSERT INTO CalendarEntry (userID, calendarEntryTypeID, entryStart, entryEnd, caption, comment, deputyID, serialCalendarEntryID, " +
                "calendarEntryDayTimeID, StartNachmittag, EndVormittag, overTimeMinutes, visible, entryTimeStamp) OUTPUT INSERTED.calendarEntryID " +
                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p14)", values.Concat(new object[] { entry.EntryTimeStamp }).ToArray()));
        }

        /// <summary>
        /// The entry's days with the share each counts with for the user (his working days and
        /// holidays).
        /// </summary>
        private static List<CalendarEntryDay> CountDays(CalendarEntry entry, AbsenceUser calculationUser)
        {
            return new CalendarEntry(entry.EntryStart, entry.EntryEnd, entry.ID, entry.Type, calculationUser, entry.Caption, entry.Visible, entry.Deputy,
                                     entry.EntryDayTime, entry.OverTimeMinutes, null, entry.Comment)
            { StartNachmittag = entry.StartNachmittag, EndVormittag = entry.EndVormittag }.EntryDays;
        }

        /// <summary>
        /// Stores what the entry charges on each of its days (overtime is counted in minutes and
        /// has none) and its total, as the days count now or as given.
        /// </summary>
        private void WriteCalculation(CalendarEntry entry, string status, bool daysGiven = false)
        {
            Execute("DELETE FROM Calculation WHERE calendarEntryID = @p0", entry.ID);
            if (entry.Type.IsOvertime)
                return;
            List<CalendarEntryDay> days = daysGiven ? entry.EntryDays : CountDays(entry, CalculationUser(entry.User.ID));
            foreach (CalendarEntryDay day in days)
                Execute("INSERT INTO Calculation (calendarEntryID, userID, calendarEntryTypeID, calendarEntryChangeTypeID, dayDate, dayMultiplier, dayMultiplierNeu) " +
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p5)", entry.ID, entry.User.ID, entry.Type.ID, status, day.DayDate, (double)day.DayMultiplier);
            entry.EntryDays = days;
            Execute("UPDATE CalendarEntry SET chargeValue = @p0 WHERE calendarEntryID = @p1", (double)entry.TotalChargeValueInDays, entry.ID);
        }
    }
}
