/*
 * Reads and stores date lists: regions and countries with holidays, date bars for units, and
 * projects with a leader and members. ReadDateLists loads the lists that a SQL condition selects,
 * with their dates and people, in three queries, and links related dates within that load.
 * GetHolidays builds the country and region tree from it, which GetRegionOfUser and
 * GetHolidayListOfUser search. StoreDateList inserts or updates the list row itself.
 * SetRegionDateList then upserts the dates, while SetDateList replaces all dates and people.
 * DeleteDateList removes a list with its dependent rows and child lists.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Date lists (DateList with their CalendarDate rows): the holidays of countries and their
    /// regions (a region has its country's holidays too), date bars that units show
    /// (OrganisationalUnit_has_DateList), and projects with their leader and members
    /// (User_has_DateList). A user's region is [User].holidayDateListID.
    /// </summary>
    public partial class AbsenceManager
    {
        /// <summary>
        /// The countries with their regions below them.
        /// </summary>
        public DateListCollection GetHolidays()
        {
            // Each list's Parent holds only an ID here, so it is replaced below by the loaded
            // object.
            DateListCollection all = ReadDateLists("dateListTypeID = @p0", (int)DateListType.RegionCalendar);
            DateListCollection roots = new DateListCollection();
            foreach (Datelist dl in all)
            {
                // A list whose parent is not among the loaded region lists becomes a root. The
                // lists come ordered by name, so children are added in name order.
                Datelist parent = dl.Parent == null ? null : all.FirstOrDefault(p => p.DateListID == dl.Parent.DateListID);
                if (parent == null)
                    roots.Add(dl);
                else
                {
                    dl.Parent = parent;
                    parent.Children.Add(dl);
                }
            }
            return roots;
        }

        /// <summary>
        /// The user's region (with its country as Parent); an empty list when he has none.
        /// </summary>
        public Datelist GetRegionOfUser(User user)
        {
            // ISNULL turns a missing region into 0, and the ?? covers a null answer for an unknown
            // user.
            int id = Convert.ToInt32(Scalar("SELECT ISNULL(holidayDateListID, 0) FROM [User] WHERE userID = @p0", user.ID) ?? 0);
            // Searches the whole tree, so a country can also be the answer. Without a match, an
            // empty Datelist is returned.
            return GetHolidays().GetAllDateListsRecursive().FirstOrDefault(dl => dl.DateListID == id) ?? new Datelist();
        }

        /// <summary>
        /// The holidays of the user's region and of the regions above it.
        /// </summary>
        public List<CalendarDate> GetHolidayListOfUser(User user)
        {
            return GetRegionOfUser(user).GetAllDates().ToList();
        }

        public bool SetUserHolidayList(AbsenceUser user, Datelist region)
        {
            // The object is updated before the store. A null region or one with ID 0 writes NULL.
            // The answer says whether a user row changed.
            user.DefaultHolidayDateList = region;
            return Execute("UPDATE [User] SET holidayDateListID = @p0 WHERE userID = @p1",
                           region == null || region.DateListID == 0 ? null : (object)region.DateListID, user.ID) > 0;
        }

        /// <summary>
        /// Stores a country or region (under its Parent) with its holidays and answers its ID,
        /// which the list then carries.
        /// </summary>
        public int SetRegionDateList(Datelist dl)
        {
            // The type is forced to RegionCalendar, whatever the list held.
            dl.DateListType = DateListType.RegionCalendar;
            int id = StoreDateList(dl);
            // Dates with a stored ID are updated and the others inserted. Dates missing from the
            // list stay in the table, unlike in SetDateList.
            foreach (CalendarDate date in dl.Dates)
                SetRegionHoliday(date, id);
            return id;
        }

        /// <summary>
        /// Stores a holiday of the region and answers its ID.
        /// </summary>
        public ulong SetRegionHoliday(CalendarDate date, int regionID)
        {
            // DateTime.MinValue is stored as 1900-01-01, a null name as empty text and an empty
            // type as FIXED_DATE. The array order matches @p0 to @p13, with the ID last.
            object[] values =
            {
                date.DateValue == DateTime.MinValue ? new DateTime(1900, 1, 1) : date.DateValue, date.Name ?? string.Empty, regionID,
                string.IsNullOrEmpty(date.CalendarDateType) ? "FIXED_DATE" : date.CalendarDateType, date.OffsetDays, date.SwitchWeekDay1,
                date.OffsetDaysSWD1, date.SwitchWeekDay2, date.OffsetDaysSWD2, date.CalendarWeekOffset, date.ComplexMonth,
                (long)date.RelatedCalendarDate.ID, (double)date.VacationSubtractionValue, date.ID
            };
            // The update runs only for an ID above 0. If no row matches, the date falls through to
            // an insert and gets a new ID.
            if (date.ID > 0 && Execute("UPDATE CalendarDate SET calendarDate = @p0, calendarDateName = @p1, dateListID = @p2, calendarDateTypeID = @p3, offsetDays = @p4, " +
                                       "switchWeekDay1 = @p5, offsetDaysSWD1 = @p6, switchWeekDay2 = @p7, offsetDaysSWD2 = @p8, calendarWeekOffset = @p9, " +
                                       "complexMonth = @p10, relatedCalendarDateID = @p11, vacationSubtractionValue = @p12 WHERE calendarDateID = @p13", values) > 0)
                return date.ID;
            // The new ID is written back to the date.
            date.ID = EntryID(Scalar("INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID, offsetDays, switchWeekDay1, offsetDaysSWD1, " +
                                     "switchWeekDay2, offsetDaysSWD2, calendarWeekOffset, complexMonth, relatedCalendarDateID, vacationSubtractionValue) " +
                                     "OUTPUT INSERTED.calendarDateID VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)", values));
            return date.ID;
        }

        public bool DeleteRegionHoliday(ulong calendarDateID)
        {
            return Execute("DELETE FROM CalendarDate WHERE calendarDateID = @p0", calendarDateID) > 0;
        }

        /// <summary>
        /// Deletes a date list with its dates, its links to units and users, and (for a country)
        /// its regions; users of a deleted region have none after.
        /// </summary>
        public bool DeleteDateList(Datelist dl)
        {
            // Child lists are deleted first, and each recursive call removes their own children.
            foreach (DataRow child in Query("SELECT dateListID FROM DateList WHERE parentDatelistID = @p0 AND dateListID <> 0", dl.DateListID).Rows)
                DeleteDateList(new Datelist(Convert.ToInt32(child["dateListID"]), string.Empty));
            // Users lose the link to this list before it is deleted.
            Execute("UPDATE [User] SET holidayDateListID = NULL WHERE holidayDateListID = @p0", dl.DateListID);
            // Dependent rows go before the DateList row.
            foreach (string table in new[] { "CalendarDate", "User_has_DateList", "OrganisationalUnit_has_DateList" })
                Execute("DELETE FROM " + table + " WHERE dateListID = @p0", dl.DateListID);
            // The answer is true only when the list row itself was deleted.
            return Execute("DELETE FROM DateList WHERE dateListID = @p0", dl.DateListID) > 0;
        }

        /// <summary>
        /// The date bars and other lists that units can show (all but regions and projects).
        /// </summary>
        public DateListCollection GetUserDefinedDateLists()
        {
            return ReadDateLists("dateListTypeID NOT IN (@p0, @p1)", (int)DateListType.RegionCalendar, (int)DateListType.Project);
        }

        public DateListCollection GetUserDefinedDateListsOfOrganisationalUnit(OrganisationalUnit unit)
        {
            return ReadDateLists("dateListTypeID NOT IN (@p0, @p1) AND dateListID IN (SELECT dateListID FROM OrganisationalUnit_has_DateList WHERE organisationalUnitID = @p2)",
                                 (int)DateListType.RegionCalendar, (int)DateListType.Project, unit.ID);
        }

        /// <summary>
        /// Gives each unit the date bars that it shows, as GetUserDefinedDateListsOfOrganisationalUnit
        /// reads them.
        /// </summary>
        private Dictionary<int, AbsenceOrganisationalUnit> WithDateLists(Dictionary<int, AbsenceOrganisationalUnit> units)
        {
            // Only user-defined lists are keyed, so links to unknown units, regions or projects
            // are skipped. One Datelist object can end up in several units.
            Dictionary<int, Datelist> lists = GetUserDefinedDateLists().ToDictionary(dl => dl.DateListID);
            foreach (DataRow row in Query("SELECT organisationalUnitID, dateListID FROM OrganisationalUnit_has_DateList").Rows)
            {
                AbsenceOrganisationalUnit unit;
                Datelist dl;
                if (units.TryGetValue(Convert.ToInt32(row[0]), out unit) && lists.TryGetValue(Convert.ToInt32(row[1]), out dl))
                    unit.Datelists.Add(dl);
            }
            // The same dictionary is returned, filled in place.
            return units;
        }

        public void ClearOrganisationalUnitDateLists(OrganisationalUnit unit)
        {
            Execute("DELETE FROM OrganisationalUnit_has_DateList WHERE organisationalUnitID = @p0", unit.ID);
        }

        public void SetDateListToOrganisationalUnit(OrganisationalUnit unit, Datelist dl)
        {
            // The delete before the insert keeps the link from appearing twice.
            Execute("DELETE FROM OrganisationalUnit_has_DateList WHERE organisationalUnitID = @p0 AND dateListID = @p1", unit.ID, dl.DateListID);
            Execute("INSERT INTO OrganisationalUnit_has_DateList (organisationalUnitID, dateListID) VALUES (@p0, @p1)", unit.ID, dl.DateListID);
        }

        /// <summary>
        /// Stores a date bar or project with its dates (and a project's leader and members) and
        /// answers its ID.
        /// </summary>
        public int SetDateList(Datelist dl)
        {
            // Unlike SetRegionDateList, this keeps the type the list holds.
            int id = StoreDateList(dl);
            // All dates are replaced. Resetting each ID makes SetRegionHoliday insert it, so every
            // date gets a new ID.
            Execute("DELETE FROM CalendarDate WHERE dateListID = @p0", id);
            foreach (CalendarDate date in dl.Dates)
            {
                date.ID = 0;
                SetRegionHoliday(date, id);
            }
            // The people are replaced. The leader is stored with isLeader 1, and the members are
            // deduplicated with the leader left out, so he has one row.
            Execute("DELETE FROM User_has_DateList WHERE dateListID = @p0", id);
            if (dl.Leader != null && dl.Leader.ID > 0)
                Execute("INSERT INTO User_has_DateList (userID, dateListID, isLeader) VALUES (@p0, @p1, 1)", dl.Leader.ID, id);
            foreach (ulong member in dl.UserList.Select(u => u.ID).Distinct().Where(m => dl.Leader == null || m != dl.Leader.ID))
                Execute("INSERT INTO User_has_DateList (userID, dateListID, isLeader) VALUES (@p0, @p1, 0)", member, id);
            return id;
        }

        /// <summary>
        /// The projects with their leaders and members.
        /// </summary>
        public DateListCollection GetProjects(bool forceReload)
        {
            return ReadDateLists("dateListTypeID = @p0", (int)DateListType.Project);
        }

        /// <summary>
        /// The projects the user leads or works in.
        /// </summary>
        public DateListCollection GetUserProjects(AbsenceUser user)
        {
            return ReadDateLists("dateListTypeID = @p0 AND dateListID IN (SELECT dateListID FROM User_has_DateList WHERE userID = @p1)", (int)DateListType.Project, user.ID);
        }

        /// <summary>
        /// Reads the lists that the condition selects with their dates and people; a list's
        /// Parent holds only the parent's ID.
        /// </summary>
        private DateListCollection ReadDateLists(string where, params object[] args)
        {
            // The same condition and arguments feed all three queries, so @p0 and the following
            // parameters mean the same in each.
            DataTable lists = Query("SELECT * FROM DateList WHERE " + where + " ORDER BY dateListName", args);
            // A list without dates or people gets an empty group from these lookups.
            ILookup<int, DataRow> dates = Query("SELECT * FROM CalendarDate WHERE dateListID IN (SELECT dateListID FROM DateList WHERE " + where + ") ORDER BY calendarDate", args)
                .Rows.Cast<DataRow>().ToLookup(r => Convert.ToInt32(r["dateListID"]));
            ILookup<int, DataRow> people = Query("SELECT * FROM User_has_DateList WHERE dateListID IN (SELECT dateListID FROM DateList WHERE " + where + ")", args)
                .Rows.Cast<DataRow>().ToLookup(r => Convert.ToInt32(r["dateListID"]));
            DateListCollection result = new DateListCollection();
            foreach (DataRow row in lists.Rows)
            {
                Datelist dl = new Datelist(Convert.ToInt32(row["dateListID"]), Text(row["dateListName"]))
                {
                    DateListType = (DateListType)Convert.ToInt32(row["dateListTypeID"]),
                    ForeColor = Convert.ToInt32(row["foreColor"]),
                    BackColor = Convert.ToInt32(row["backColor"])
                };
                // A parent ID of 0 or less means no parent.
                if (Convert.ToInt32(row["parentDatelistID"]) > 0)
                    dl.Parent = new Datelist(Convert.ToInt32(row["parentDatelistID"]), string.Empty);
                dl.Dates.AddRange(dates[dl.DateListID].Select(ReadCalendarDate));
                foreach (DataRow person in people[dl.DateListID])
                {
                    // Users that GetUserLight cannot find are skipped. The leader is also added to
                    // UserList.
                    AbsenceUser user = GetUserLight(EntryID(person["userID"]));
                    if (user == null)
                        continue;
                    if (Flag(person["isLeader"]))
                        dl.Leader = user;
                    dl.UserList.Add(user);
                }
                result.Add(dl);
            }
            // A related date is resolved only when it belongs to the lists of this load. Otherwise
            // it keeps the placeholder that holds only its ID.
            Dictionary<ulong, CalendarDate> byID = result.SelectMany(dl => dl.Dates).ToDictionary(d => d.ID);
            foreach (CalendarDate date in byID.Values)
            {
                CalendarDate related;
                if (byID.TryGetValue(date.RelatedCalendarDate.ID, out related))
                    date.RelatedCalendarDate = related;
            }
            return result;
        }

        private static CalendarDate ReadCalendarDate(DataRow row)
        {
            return new CalendarDate
            {
                ID = EntryID(row["calendarDateID"]),
                Name = Text(row["calendarDateName"]),
                DateValue = Convert.ToDateTime(row["calendarDate"]),
                CalendarDateType = Text(row["calendarDateTypeID"]),
                OffsetDays = Convert.ToInt32(row["offsetDays"]),
                SwitchWeekDay1 = Convert.ToInt32(row["switchWeekDay1"]),
                OffsetDaysSWD1 = Convert.ToInt32(row["offsetDaysSWD1"]),
                SwitchWeekDay2 = Convert.ToInt32(row["switchWeekDay2"]),
                OffsetDaysSWD2 = Convert.ToInt32(row["offsetDaysSWD2"]),
                CalendarWeekOffset = Convert.ToInt32(row["calendarWeekOffset"]),
                ComplexMonth = Convert.ToInt32(row["complexMonth"]),
                VacationSubtractionValue = Convert.ToDecimal(row["vacationSubtractionValue"]),
                RelatedCalendarDate = new CalendarDate { ID = EntryID(row["relatedCalendarDateID"]) }
            };
        }

        /// <summary>
        /// Updates when the ID is above 0 and the row exists, else inserts and writes the new ID
        /// back to the list. A missing Parent is stored as 0.
        /// </summary>
        private int StoreDateList(Datelist dl)
        {
            object[] values = { dl.DateListName ?? string.Empty, (int)dl.DateListType, dl.Parent == null ? 0 : dl.Parent.DateListID, dl.ForeColor, dl.BackColor, dl.DateListID };
            if (dl.DateListID > 0 && Execute("UPDATE DateList SET dateListName = @p0, dateListTypeID = @p1, parentDatelistID = @p2, foreColor = @p3, backColor = @p4 " +
                                             "WHERE dateListID = @p5", values) > 0)
                return dl.DateListID;
            dl.DateListID = Convert.ToInt32(Scalar("INSERT INTO DateList (dateListName, dateListTypeID, parentDatelistID, foreColor, backColor) OUTPUT INSERTED.dateListID " +
                                                   "VALUES (@p0, @p1, @p2, @p3, @p4)", values));
            return dl.DateListID;
        }
    }
}
