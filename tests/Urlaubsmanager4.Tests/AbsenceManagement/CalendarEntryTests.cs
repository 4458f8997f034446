/*
 * Tests calendar entries on a new database per test: the approval workflow with several leaders
 * and a deputy, collision checks, region holidays, leave years with carried and expired leave, and
 * overtime. Each test starts with a top-level Sales unit holding one leader and one member, whose
 * surname is also their password. The helpers are meant to be used in order: log on first, because
 * entry actions are checked against the logged user. Apply then saves an entry with "CREATE" and
 * moves it to a status, and Year and Status read results back from the database.
 */
using System;
using System.IO;
using System.Linq;
using EvroLor.AbsenceManagement;
using EvroLor.DataManagement;
using EvroLor.ErrorManagement;
using EvroLor.UserManagement;
using EvroLor.Utils;
using Urlaubsmanager4.Tests.SqlServer;
using Xunit;

namespace Urlaubsmanager4.Tests.AbsenceManagement
{
    /// <summary>Calendar entries, their workflow and the leave accounts, on a database made by the schema script.</summary>
    public class CalendarEntryTests : IClassFixture<SqlServerFixture>
    {
        readonly SqlServerFixture _server;
        readonly string _db;
        readonly AbsenceManager _manager;
        readonly AbsenceOrganisationalUnit _sales;
        /// <summary>
        /// Both users are created in the constructor and belong to _sales at leader and standard
        /// level.
        /// </summary>
        readonly AbsenceUser _leader, _member;

        /// <summary>
        /// This runs for every test, so each test has its own database, unit and two users.
        /// </summary>
        public CalendarEntryTests(SqlServerFixture server)
        {
            _server = server;
            _db = server.CreateDatabase();
            server.RunScript(_db, Path.Combine(SqlServerFixture.RepositoryRoot, "007_UM4DatabaseConfigurator", "src", "UM4_CREATE_DB.sql"));
            _manager = new AbsenceManager(DbEngine.SQLServer, server.ConnectionStringFor(_db), new ErrorManager(HandlingOption.LogOnly));
            _sales = new AbsenceOrganisationalUnit { Name = "Sales", Parent = new OrganisationalUnit(0, "") };
            _sales.ID = _manager.SetOrganisationalUnit(_sales);
            _leader = NewUser("Leader", User.LVL_LEADER);
            _member = NewUser("Member", User.LVL_STANDARD);
        }

        AbsenceUser NewUser(string name, int level)
        {
            var user = new AbsenceUser { SurName = name, FirstName = "Test", OrgUnit = _sales, OrgUnitLevel = level };
            user.ID = _manager.SetUser(user, name);
            _manager.SetUserOrganisationalUnit(user, _sales);
            return user;
        }

        void LogOn(AbsenceUser user)
        {
            string message = "";
            // A null user means the administrator, ID 0 with password "admin". Any other user logs
            // on with their surname, which NewUser used as the password.
            Assert.True(user == null ? _manager.AuthenticateUser(0, "admin", ref message) : _manager.AuthenticateUser(user.ID, user.SurName, ref message));
        }

        /// <summary>
        /// First throws if no type of that class is visible in the app, so a missing type fails the
        /// test here.
        /// </summary>
        CalendarEntryType Type(string calClass) => _manager.GetCalendarEntryTypes().First(t => t.CalClass == calClass && t.VisibleInApp);

        CalendarEntry Apply(AbsenceUser user, string calClass, DateTime start, DateTime end, string status = "APPLICATION")
        {
            // An empty AbsenceUser stands in for "no deputy" on entries that need none.
            var entry = new CalendarEntry(start, end) { User = user, Type = Type(calClass), Deputy = new AbsenceUser() };
            // The first step saves the entry and the second moves it to the wanted status; each
            // must return a non-zero ID. Status later reloads by entry.ID, so it relies on the
            // save having set that ID on the object.
            Assert.NotEqual(0UL, _manager.SetCalendarEntry(entry, "CREATE", false));
            Assert.NotEqual(0UL, _manager.SetCalendarEntry(entry, status, false));
            return entry;
        }

        VacationYearStatistics Year(AbsenceUser user, int year, DateTime? on = null) =>
            _manager.GetVacationYearStatisticsForUserWithID(user.ID, year, on ?? AbsenceManagementUtil.EndOfYear(year), false, DateTime.MinValue, DateTime.MinValue);

        /// <summary>
        /// Reads the status from the database rather than from the object, which may be stale after
        /// an action.
        /// </summary>
        string Status(CalendarEntry entry) => _manager.GetCalendarEntryByID(entry.ID).ActualStatus;

        [Fact]
        public void AnApplicationIsApprovedByTwoLeadersAndCancelledOnlyOnRequest()
        {
            AbsenceUser second = NewUser("Second", User.LVL_LEADER);
            _member.EntryApprovalCount = 2;
            _member.UserDefinedApproval = true;
            _manager.SetUser(_member, _member.SurName);
            // The member now needs two approvals with user-defined approval, saved with SetUser,
            // plus a stored approval setting for this leave type.
            _manager.SetCalendarEntryApprovalSettingOfUser(_member, Type("LEAVESUB_ABSENCE"), true, false, true);
            LogOn(_member);
            _manager.EnsureVacationYearForUser(_member, 2031);
            Assert.Equal(30, Year(_member, 2031).LeaveRemaining);

            // 3 March 2031 is a Monday, so 3 to 9 March holds five weekdays, all counted as
            // requested.
            CalendarEntry entry = Apply(_member, "LEAVESUB_ABSENCE", new DateTime(2031, 3, 3), new DateTime(2031, 3, 9));
            Assert.Equal("APPLICATION", Status(entry));
            Assert.Equal(5, Year(_member, 2031).LeaveSubtractionsRequested);
            string message = "";
            // The applicant may not approve their own entry, and the refusal comes with a message.
            Assert.False(_manager.CheckCalendarEntryAction(entry, "APPROVAL", false, ref message));
            Assert.NotEqual("", message);

            LogOn(_leader);
            Assert.True(_manager.GetUserMessagesByCalEntry(entry).Any(m => m.ToUser.ID == _leader.ID));
            Assert.NotEqual(0UL, _manager.SetCalendarEntry(entry, "APPROVAL", false));
            // After one of the two approvals the status is PARTIALAPPROVAL and no days count as
            // approved yet.
            Assert.Equal("PARTIALAPPROVAL", Status(entry));
            Assert.Equal(0, Year(_member, 2031).LeaveSubtractionsApproved);

            LogOn(second);
            Assert.NotEqual(0UL, _manager.SetCalendarEntry(entry, "APPROVAL", false));
            Assert.Equal("APPROVAL", Status(entry));
            Assert.Equal(5, Year(_member, 2031).LeaveSubtractionsApproved);
            // The second approval completes it: 5 days are approved and 30 - 5 leaves 25.
            Assert.Equal(25, Year(_member, 2031).LeaveRemaining);
            Assert.True(_manager.GetUserMessagesByCalEntry(entry).Any(m => m.ToUser.ID == _member.ID));

            LogOn(_member);
            // The entry is reloaded because its status changed in the database since Apply.
            entry = _manager.GetCalendarEntryByID(entry.ID);
            // For an approved entry, the member's cancel turns into a request, and the days stay
            // charged.
            Assert.Equal("CANCELAPPLICATION", _manager.CheckIfCancelOrCancelApplication(entry));
            _manager.SetCalendarEntry(entry, "CANCELATION", false);
            Assert.Equal("CANCELAPPLICATION", Status(entry));
            Assert.Equal(25, Year(_member, 2031).LeaveRemaining);

            LogOn(_leader);
            entry = _manager.GetCalendarEntryByID(entry.ID);
            // A leader's cancel is a real cancellation, which returns the 5 days: 25 + 5 = 30.
            Assert.Equal("CANCELATION", _manager.CheckIfCancelOrCancelApplication(entry));
            _manager.SetCalendarEntry(entry, "CANCELATION", false);
            Assert.Equal("CANCELATION", Status(entry));
            Assert.Equal(30, Year(_member, 2031).LeaveRemaining);
        }

        [Fact]
        public void SicknessIsApprovedAtOnceAndTheDeputyAgreesBeforeTheLeader()
        {
            LogOn(_member);
            // Sickness goes straight to APPROVAL, although Apply asked for APPLICATION.
            Assert.Equal("APPROVAL", Status(Apply(_member, "SICKNESS", new DateTime(2031, 3, 3), new DateTime(2031, 3, 4))));

            AbsenceUser colleague = NewUser("Colleague", User.LVL_STANDARD);
            _manager.SetGlobalParameter("DEPUTY_MUST_APPROVE", "1");
            var entry = new CalendarEntry(new DateTime(2031, 6, 2), new DateTime(2031, 6, 3)) { User = _member, Type = Type("LEAVESUB_ABSENCE"), Deputy = colleague };
            _manager.SetCalendarEntry(entry, "CREATE", false);
            _manager.SetCalendarEntry(entry, "APPLICATION", false);
            // With DEPUTY_MUST_APPROVE set, only the deputy is notified at first, not the leader.
            Assert.Equal(new[] { colleague.ID }, _manager.GetUserMessagesByCalEntry(entry).Select(m => m.ToUser.ID));
            string message = "";
            // The applicant, still logged on, may not give the deputy approval.
            Assert.False(_manager.CheckCalendarEntryAction(entry, "DEPUTYAPPROVAL", false, ref message));

            LogOn(colleague);
            // The deputy may not approve as a leader but may give the deputy approval. The leader
            // is notified only after that.
            Assert.False(_manager.CheckCalendarEntryAction(entry, "APPROVAL", false, ref message));
            Assert.NotEqual(0UL, _manager.SetCalendarEntry(entry, "DEPUTYAPPROVAL", false));
            Assert.Equal("DEPUTYAPPROVAL", Status(entry));
            Assert.Contains(_manager.GetUserMessagesByCalEntry(entry), m => m.ToUser.ID == _leader.ID);
            // An entry cannot be moved back from DEPUTYAPPROVAL to APPLICATION; the refused action
            // returns 0.
            Assert.Equal(0UL, _manager.SetCalendarEntry(entry, "APPLICATION", false));
        }

        [Fact]
        public void CollisionsAreFoundByTypeHalfDayAndDeputy()
        {
            LogOn(null);
            CalendarEntry vacation = Apply(_member, "LEAVESUB_ABSENCE", new DateTime(2031, 3, 3), new DateTime(2031, 3, 7), "APPROVAL");
            var overlapping = new CalendarEntry(new DateTime(2031, 3, 6), new DateTime(2031, 3, 10)) { User = _member, Type = Type("USER_DEFINED"), Deputy = new AbsenceUser() };
            // The unsaved entry (6 to 10 March) overlaps the approved vacation (3 to 7 March),
            // which gives a warning and exactly one collision.
            CollisionTestResults found = _manager.TestForCollisions(overlapping, _member);
            Assert.Equal(EntryCreationWarningLevel.Warning, found.HighestWarnLevel);
            Assert.Equal(vacation.ID, found.EntryCollisions.Single().CollidedEntry.ID);

            var morning = new CalendarEntry(new DateTime(2031, 3, 10), new DateTime(2031, 3, 10)) { User = _member, Type = Type("LEAVESUB_ABSENCE"), EntryDayTime = new CalendarEntryDayTime("MORNING", "") };
            _manager.SetCalendarEntry(morning, "CREATE", false);
            var afternoon = new CalendarEntry(new DateTime(2031, 3, 10), new DateTime(2031, 3, 10)) { User = _member, Type = Type("LEAVESUB_ABSENCE"), EntryDayTime = new CalendarEntryDayTime("AFTERNOON", "") };
            // Morning and afternoon of the same day do not overlap, and the vacation ends on 7
            // March, so no collision is found.
            Assert.Empty(_manager.TestForCollisions(afternoon, _member).EntryCollisions);

            var locked = new CalendarEntry(new DateTime(2031, 3, 1), new DateTime(2031, 3, 4)) { User = _member, Type = Type("VACATION_LOCK"), Deputy = new AbsenceUser() };
            found = _manager.TestForCollisions(locked, _member);
            // The warning level is masked with Severe, so the check holds even if other flags are
            // set alongside it.
            Assert.Equal(EntryCreationWarningLevel.Severe, found.HighestWarnLevel & EntryCreationWarningLevel.Severe);
            Assert.True(found.MayAdjustCollision);
            // The adjustment moves the vacation's start to 5 March, the day after the lock on 1 to
            // 4 March ends, and returns the vacation's ID.
            Assert.Equal(vacation.ID, _manager.AdjustCollidingEntry(found.EntryCollisions.First(c => c.CollidedEntry.ID == vacation.ID).CollidedEntry, locked));
            Assert.Equal(new DateTime(2031, 3, 5), _manager.GetCalendarEntryByID(vacation.ID).EntryStart);

            var withDeputy = new CalendarEntry(new DateTime(2031, 3, 6), new DateTime(2031, 3, 6)) { User = _leader, Type = Type("LEAVESUB_ABSENCE"), Deputy = _member };
            // The deputy is on the adjusted vacation (5 to 7 March) on 6 March, which gives a
            // warning; on 12 March the deputy is free.
            Assert.Equal(EntryCreationWarningLevel.Warning, _manager.TestForDeputyCollisions(withDeputy, _leader));
            withDeputy.EntryStart = withDeputy.EntryEnd = new DateTime(2031, 3, 12);
            Assert.Equal(EntryCreationWarningLevel.None, _manager.TestForDeputyCollisions(withDeputy, _leader));

            _leader.SubstitutionRequired = true;
            _leader.SubstitutionLimitAction = SubstitutionLimitActionType.Fail;
            _manager.SetUser(_leader, _leader.SurName);
            withDeputy.Deputy = new AbsenceUser();
            // Once the leader requires a substitute and the limit action is Fail, an entry with an
            // empty deputy is rated Severe.
            Assert.Equal(EntryCreationWarningLevel.Severe, _manager.TestForDeputyCollisions(withDeputy, _leader));
        }

        [Fact]
        public void WorkingDaysLeaveOutTheHolidaysOfTheRegionAndItsCountry()
        {
            LogOn(null);
            var country = new Datelist(0, "Country");
            _manager.SetRegionDateList(country);
            var region = new Datelist(0, "Region") { Parent = country };
            _manager.SetRegionDateList(region);
            // The holidays are dated in 2000 but still affect an entry in 2031.
            // VacationSubtractionValue is the part of the day still charged: 0 for Labour Day,
            // half for the bridge day.
            _manager.SetRegionHoliday(new CalendarDate { Name = "Labour Day", DateValue = new DateTime(2000, 5, 1), VacationSubtractionValue = 0 }, country.DateListID);
            ulong bridge = _manager.SetRegionHoliday(new CalendarDate { Name = "Bridge day", DateValue = new DateTime(2000, 5, 2), VacationSubtractionValue = 0.5m }, region.DateListID);
            _manager.SetUserHolidayList(_member, region);
            Assert.Equal("Country", _manager.GetRegionOfUser(_member).Parent.DateListName);
            // The member's holiday list holds the region's day and its country's day: 2 in all.
            Assert.Equal(2, _manager.GetHolidayListOfUser(_member).Count);

            CalendarEntry week = Apply(_member, "LEAVESUB_ABSENCE", new DateTime(2031, 4, 28), new DateTime(2031, 5, 4), "APPROVAL");
            // From Monday 28 April to Sunday 4 May 2031 there are five weekdays: Monday to
            // Wednesday count 3, 1 May counts 0 and 2 May counts 0.5, so the charge is -3.5.
            Assert.Equal(-3.5m, _manager.GetCalendarEntryByID(week.ID).TotalChargeValueInDays);

            _manager.DeleteRegionHoliday(bridge);
            // Deleting a holiday leaves the stored charge unchanged until the entry is
            // recalculated, after which 2 May counts fully and the charge is -4.
            Assert.Equal(-3.5m, _manager.GetCalendarEntryByID(week.ID).TotalChargeValueInDays);
            _manager.RecalculateCalendarEntry(week);
            Assert.Equal(-4m, _manager.GetCalendarEntryByID(week.ID).TotalChargeValueInDays);

            // With the Calculation rows deleted, loading the entries still yields -4.
            _server.Execute(_db, "DELETE FROM Calculation");
            Assert.Equal(-4m, _manager.GetCalendarEntriesOfUser(_member.ID, new DateTime(2031, 4, 1), new DateTime(2031, 5, 31), true, true).Single().TotalChargeValueInDays);
        }

        [Fact]
        public void CarriedLeaveExpiresUnlessTakenAndYearsCanBeLocked()
        {
            LogOn(null);
            _manager.EnsureVacationYearForUser(_member, 2030);
            // 3 to 28 June 2030 runs Monday to Friday over four weeks: 20 days, so 10 of 30 are
            // carried into 2031.
            Apply(_member, "LEAVESUB_ABSENCE", new DateTime(2030, 6, 3), new DateTime(2030, 6, 28), "APPROVAL");
            _manager.EnsureVacationYearForUser(_member, 2031);
            // 10 to 13 February 2031 is Monday to Thursday: 4 days, taken before the 31 March
            // expiry.
            Apply(_member, "LEAVESUB_ABSENCE", new DateTime(2031, 2, 10), new DateTime(2031, 2, 13), "APPROVAL");

            VacationYearStatistics year = Year(_member, 2031);
            Assert.Equal(10, year.CarriedLeave);
            Assert.Equal(new DateTime(2031, 3, 31), year.ExpiryDate);
            // Of the 10 carried days, 4 are used before expiry and 6 expire, so 30 + 10 - 4 - 6 =
            // 30 remain.
            Assert.Equal(6, year.ExpiredLeave);
            Assert.Equal(30, year.LeaveRemaining);
            // On 15 March nothing has expired yet, so 30 + 10 - 4 = 36.
            Assert.Equal(36, Year(_member, 2031, new DateTime(2031, 3, 15)).LeaveRemainingOnDueDate);

            // An expiry equal to the standard 31 March is not marked manual; 1 February is. Then
            // all 10 carried days expire, since the February leave comes after that date.
            _manager.SetAnnualLeaveExpiration(_member, 2031, new DateTime(2031, 3, 31));
            Assert.False(_manager.IsManualVacationExpiryDate(_member, 2031));
            _manager.SetAnnualLeaveExpiration(_member, 2031, new DateTime(2031, 2, 1));
            Assert.True(_manager.IsManualVacationExpiryDate(_member, 2031));
            Assert.Equal(10, Year(_member, 2031).ExpiredLeave);

            // With the flag true, the given 12 days replace the computed carried leave. With it
            // false, the given value is not used and the computed 10 come back.
            _manager.SetCarriedLeaveFromPrevYear(_member.ID, 2031, 12, true);
            _manager.UpdateCarriedLeaveForUser(_member, 2031);
            Assert.Equal(12, Year(_member, 2031).CarriedLeave);
            _manager.SetCarriedLeaveFromPrevYear(_member.ID, 2031, 65536, false);
            _manager.UpdateCarriedLeaveForUser(_member, 2031);
            Assert.Equal(10, Year(_member, 2031).CarriedLeave);

            // Locking 2032 makes 2031 count as a year at or before a locked one. No statistics are
            // added for 2032, and an entry in 2032 cannot be created (0).
            _manager.SetYearLock(2032, true);
            Assert.True(_manager.IsBeforeOrSameLockedYear(2031));
            Assert.Null(_manager.GetVacationYearStatisticsForUserWithIDAddMissing(_member.ID, 2032, new DateTime(2032, 12, 31)));
            var inLocked = new CalendarEntry(new DateTime(2032, 1, 5), new DateTime(2032, 1, 5)) { User = _member, Type = Type("LEAVESUB_ABSENCE") };
            Assert.Equal(0UL, _manager.SetCalendarEntry(inLocked, "CREATE", false));
        }

        [Fact]
        public void OvertimeIsCarriedIntoTheNextYearAndLimitsWhatCanBeTaken()
        {
            LogOn(null);
            var made = new CalendarEntry(new DateTime(2030, 11, 3, 18, 0, 0), new DateTime(2030, 11, 3, 18, 0, 0)) { User = _member, OverTimeMinutes = 180 };
            // 180 minutes worked and 60 taken in 2030 leave 2 hours, which are carried into 2031
            // and reported the same way by the per-user statistics for 1 January.
            Assert.NotEqual(0UL, _manager.SetManualOverTimeEntry(made, true, "CREATE"));
            var taken = new CalendarEntry(new DateTime(2030, 12, 1), new DateTime(2030, 12, 1)) { User = _member, OverTimeMinutes = -60 };
            _manager.SetManualOverTimeEntry(taken, false, "CREATE");

            Assert.Equal(2m, _manager.GetOverTimeLeaveOfPrevYearInHours(_member, 2031));
            Assert.Equal(1m, _manager.GetOvertimeEntriesOfUser(_member, new DateTime(2030, 1, 1), new DateTime(2030, 12, 31), true, true, true).OvertimeTakenInHours);
            Assert.Equal(2m, _manager.ZE_GetUserOvertimeStatisticsOnDate(new DateTime(2031, 1, 1))[(long)_member.ID]);

            var takeTooMuch = new CalendarEntry(new DateTime(2031, 1, 6, 8, 0, 0), new DateTime(2031, 1, 6, 12, 0, 0)) { User = _member, Type = Type("OVERTIME_TAKEN"), OverTimeMinutes = 240 };
            // Taking 240 minutes (4 hours) exceeds the 2 hours available and gives a warning; 60
            // minutes fits.
            Assert.Equal(EntryCreationWarningLevel.Warning, _manager.EntryExceeds(takeTooMuch, _member));
            takeTooMuch.OverTimeMinutes = 60;
            Assert.Equal(EntryCreationWarningLevel.None, _manager.EntryExceeds(takeTooMuch, _member));
        }
    }
}
