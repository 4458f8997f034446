/*
 * Checks calendar-entry arithmetic without a database, using a user who works 480 minutes on each
 * weekday and leave entries charged per work day. It covers calendar and work-day lengths with
 * half days and holidays, leave balances with expiring carried leave, status flags, collision
 * levels and overtime sums.
 */
using System;
using EvroLor.Utils;
using Xunit;

namespace Urlaubsmanager4.Tests.Utils
{
    public class CalendarEntryTests
    {
        // Monday 2 to Friday 13 March 2020; the user works Monday to Friday.
        private static readonly DateTime Monday = new DateTime(2020, 3, 2);

        /// <summary>
        /// No work days are added for Saturday or Sunday, so weekends count as zero work days.
        /// </summary>
        private static AbsenceUser Worker()
        {
            var user = new AbsenceUser();
            foreach (var day in new[] { WorkWeekDay.Monday, WorkWeekDay.Tuesday, WorkWeekDay.Wednesday, WorkWeekDay.Thursday, WorkWeekDay.Friday })
                user.WorkDays.Add(new WorkDay(day, 480));
            return user;
        }

        private static CalendarEntry Leave(AbsenceUser user, DateTime start, DateTime end)
        {
            // Entries of this type are charged against leave: four work days become a charge of
            // -4.
            var type = new CalendarEntryType { CalClass = "LEAVESUB_ABSENCE", DayTypeX = "WORK_DAY", DayValue = 1 };
            return new CalendarEntry(start, end, 0, type, user, "", true, null, null, 0, null, "");
        }

        [Fact]
        public void LeaveCountsWorkingDaysWithHalfDaysAndHolidays()
        {
            var user = Worker();
            // Wednesday 4 March is a holiday, Thursday 5 March a half holiday.
            user.ActualRegionHolidays.Add(new CalendarDate { DateValue = new DateTime(2000, 3, 4), VacationSubtractionValue = 0 });
            user.ActualRegionHolidays.Add(new CalendarDate { DateValue = new DateTime(2000, 3, 5), VacationSubtractionValue = 0.5m });
            // Monday to the next Monday is eight calendar days; StartNachmittag halves the first
            // of them.
            var entry = Leave(user, Monday, Monday.AddDays(7));
            entry.StartNachmittag = true;

            // Calendar days: 8, less half of the first.
            Assert.Equal(7.5m, entry.TotalLengthInDays);
            // Mon 0.5, Tue 1, Wed 0, Thu 0.5, Fri 1, weekend 0, Mon 1.
            Assert.Equal(4m, entry.TotalLengthInWorkDays);
            // For leave, the charge is the negative of the work-day length, and DisplayLength
            // shows that charge.
            Assert.Equal(-4m, entry.TotalChargeValueInDays);
            Assert.Equal(-4m, entry.DisplayLength);
            // The afternoon start is stored per day as a multiplier of 0.5 on the first entry day.
            Assert.Equal(0.5m, entry.EntryDays[0].DayMultiplier);

            entry.EntryDayTime = new CalendarEntryDayTime("MORNING", "");
            Assert.Equal(4m, entry.TotalLengthInDays);
        }

        [Fact]
        public void LeaveAccountGivesBackTakenCarriedLeaveOnceItExpired()
        {
            var user = Worker();
            // 2 to 4 March (3 days) before the carried leave expires on 9 March, 9 to 12 March
            // (4 days) after, and a request for 16 and 17 March.
            var taken1 = Leave(user, Monday, Monday.AddDays(2));
            var taken2 = Leave(user, Monday.AddDays(7), Monday.AddDays(10));
            var requested = Leave(user, Monday.AddDays(14), Monday.AddDays(15));
            // The chained assignment approves both taken entries; only approved entries count
            // towards the 3 + 4 = 7 days taken.
            taken1.ActualStatus = taken2.ActualStatus = "APPROVAL";
            requested.ActualStatus = "APPLICATION";
            var account = new CalendarEntryList { taken1, taken2, requested };
            account.SpareLeaveInDays = 30;
            account.ExtraLeaveInDays = 2;
            account.LeavePaidInDays = 1;
            account.LeaveOfPrevYearInDays = 5;
            // Expiry falls on the day taken2 starts, so only taken1's 3 days come before it, and 5
            // - 3 = 2 carried days expire.
            account.LeaveExpiration = Monday.AddDays(7);

            Assert.Equal(7m, account.TotalLeaveChargeInDaysApproved);
            Assert.Equal(2m, account.LeaveInDaysApplied);
            Assert.Equal(2m, account.ExpiredLeaveInDays);
            // The values fit 30 + 2 - 1 - 7 = 24 while the carried leave is still valid, and 24 +
            // 3 = 27 once the 3 days taken before expiry are given back. Passing true also
            // subtracts the 2 days applied for.
            Assert.Equal(27m, account.GetRemainingLeaveInDays(false));
            Assert.Equal(25m, account.GetRemainingLeaveInDays(true));

            // With expiry far in the future, nothing has expired, so the 3 days are not given
            // back.
            account.LeaveExpiration = new DateTime(2200, 1, 1);
            Assert.Equal(24m, account.GetRemainingLeaveInDays(false));
        }

        [Theory]
        [InlineData("CREATE", false, false, false)]
        [InlineData("APPLICATION", true, false, false)]
        [InlineData("PARTIALAPPROVAL", true, false, false)]
        [InlineData("CANCELAPPLICATION", true, false, false)]
        [InlineData("APPROVAL", false, true, false)]
        [InlineData("DISAPPROVAL", false, false, false)]
        [InlineData("CANCELATION", false, false, true)]
        public void StatusDecidesPendingCompletedAndDeleted(string status, bool pending, bool completed, bool deleted)
        {
            // A one-day entry, so only the status varies between cases.
            var entry = Leave(Worker(), Monday, Monday);
            entry.ActualStatus = status;
            Assert.Equal(pending, entry.IsPending);
            Assert.Equal(completed, entry.IsCompleted);
            Assert.Equal(deleted, entry.IsDeleted);
        }

        [Fact]
        public void CollisionResultsCarryTheirHighestLevelAndViewsDropClosedEntries()
        {
            // An empty result set has no level. The & test treats the levels as flags, so after a
            // Warning and a Severe collision the Severe bit must be set.
            var results = new CollisionTestResults();
            Assert.Equal(EntryCreationWarningLevel.None, results.HighestWarnLevel);
            results.EntryCollisions.Add(new CalendarEntryCollision { CollisionLevel = EntryCreationWarningLevel.Warning });
            results.EntryCollisions.Add(new CalendarEntryCollision { CollisionLevel = EntryCreationWarningLevel.Severe });
            Assert.NotEqual(EntryCreationWarningLevel.None, results.HighestWarnLevel & EntryCreationWarningLevel.Severe);

            // A light entry without a status is not shown; APPLICATION is shown and CANCELATION is
            // not.
            var light = new CalendarEntryLight();
            Assert.False(light.IsForView());
            light.ActualStatus = new CalendarEntryActualStatus("APPLICATION");
            Assert.True(light.IsForView());
            light.ActualStatus = new CalendarEntryActualStatus("CANCELATION");
            Assert.False(light.IsForView());
        }

        [Fact]
        public void OvertimeSumsCountMadeAndTakenButNotCancelled()
        {
            // Overtime amounts are given in minutes: 150 is 2.5 hours made and 60 is 1 hour taken.
            // The cancelled 600 minutes are ignored, so the total is 2.5 - 1 = 1.5.
            var made = new CalendarEntryType { CalClass = "OVERTIME_MADE" };
            var taken = new CalendarEntryType { CalClass = "OVERTIME_TAKEN" };
            var list = new CalendarEntryList
            {
                new CalendarEntry(Monday, Monday, 1, made, null, "", true, null, null, 150, null, ""),
                new CalendarEntry(Monday, Monday, 2, taken, null, "", true, null, null, 60, null, ""),
                new CalendarEntry(Monday, Monday, 3, made, null, "", true, null, null, 600, null, "") { ActualStatus = "CANCELATION" },
            };
            Assert.Equal(2.5m, list.OvertimeMadeInHours);
            Assert.Equal(1m, list.OvertimeTakenInHours);
            Assert.Equal(1.5m, list.TotalOvertimeInHours);
            Assert.True(list.IDExists(2));
            Assert.Equal(2.5m, list[0].DisplayLength);
        }
    }
}
