/*
 * Checks presence and balance values derived from stored stamps. AtWork, InType and OutOfOffice
 * follow from LastCheck, the last check-in or check-out, and from the type and start flag of
 * LastStamp. UserAccountStats derives today's balance and adds it to the accumulated one.
 */
using System;
using Evrolor.Zeiterfassung.Data;
using Xunit;

namespace Urlaubsmanager4.Tests.Evrolor
{
    public class UserStatusTests
    {
        private static TimeTableEntry Stamp(TimeTableType type, bool isStart)
        {
            return new TimeTableEntry { Type = type, IsStart = isStart };
        }

        [Fact]
        public void AUserIsOutOfOfficeWhenNotCheckedInOrInAnOpenOutOfOfficeActivity()
        {
            var checkInOut = new TimeTableType { ID = TimeTableType.CHECKIN_CHECKOUT_TYPE_VALUE };
            var errand = new TimeTableType { ID = 5, IsOutOfOffice = true };

            var status = new UserStatus { LastCheck = Stamp(checkInOut, false) };
            // After a check-out the user is not at work and counts as out of office.
            Assert.False(status.AtWork);
            Assert.True(status.OutOfOffice);

            status.LastCheck = Stamp(checkInOut, true);
            status.LastStamp = Stamp(checkInOut, true);
            // Checked in, with a check-in as the last stamp, no activity type is running and the
            // user is in the office.
            Assert.Null(status.InType);
            Assert.False(status.OutOfOffice);

            status.LastStamp = Stamp(errand, true);
            Assert.Same(errand, status.InType);
            Assert.True(status.OutOfOffice);

            status.LastStamp = Stamp(errand, false);
            // Once the out-of-office activity ends, the user is back in the office.
            Assert.False(status.OutOfOffice);
        }

        [Fact]
        public void TheCurrentBalanceAddsTodaysBalanceToTheAccumulatedOne()
        {
            var stats = new UserAccountStats
            {
                TodayPlannedWorkTime = TimeSpan.FromHours(8),
                TodayActualWorkTime = TimeSpan.FromHours(6),
                AccumulatedWorkTimeBalance = TimeSpan.FromHours(10),
            };
            Assert.Equal(TimeSpan.FromHours(-2), stats.TodayWorkTimeBalance);
            // Today's 6 minus 8 hours is -2; added to the accumulated 10 hours that gives 8.
            Assert.Equal(TimeSpan.FromHours(8), stats.CurrentWorkTimeBalance);
        }
    }
}
