/*
 * Checks how a day derives planned and actual work time. Day builds Monday, 6 January 2020, with
 * an 8-hour week rule and the given calendar events. Stamp puts a stamp of a type at an hour and
 * minute of that day. Type 1 stamps are taken off as pauses.
 */
using System;
using Evrolor.Zeiterfassung.Data;
using Xunit;

namespace Urlaubsmanager4.Tests.Evrolor
{
    public class TimeTableDayTests
    {
        private static readonly DateTimeOffset Monday = new DateTimeOffset(2020, 1, 6, 0, 0, 0, TimeSpan.FromHours(1));

        private static TimeTableDay Day(params TimeTableDayEvent[] events)
        {
            var day = new TimeTableDay { Date = Monday, WeekRuleWorkTime = TimeSpan.FromHours(8) };
            day.CalendarEntries.AddRange(events);
            return day;
        }

        private static TimeTableEntry Stamp(int typeId, int hour, int minute, bool isStart)
        {
            return new TimeTableEntry { Type = new TimeTableType { ID = typeId }, TimeStamp = Monday.AddHours(hour).AddMinutes(minute), IsStart = isStart };
        }

        [Fact]
        public void TheLowestHolidayMultiplierScalesTheWeekRule()
        {
            var day = Day();
            Assert.Equal(TimeSpan.FromHours(8), day.UserDisplayPlannedWorkTime);
            day.Holidays.Add(new TimeTableHoliday { Multiplier = 1 });
            day.Holidays.Add(new TimeTableHoliday { Multiplier = 0.5 });
            // Of the multipliers 1 and 0.5 the lowest applies: 8 hours times 0.5 gives 4.
            Assert.Equal(TimeSpan.FromHours(4), day.RegularWorkTime);
            Assert.Equal(TimeSpan.FromHours(4), day.AccountPlannedWorkTime);
        }

        [Fact]
        public void AbsencesTakeTheirHalfOfTheDayAndTimeAccountAbsencesStayOnTheAccount()
        {
            var leaveMorning = Day(new TimeTableDayEvent { TimeType = EventTimeTypes.MORNING, Class = EventClass.One | EventClass.Work | EventClass.Off });
            // A morning absence takes half of the 8 hours, leaving 4 on the account.
            Assert.Equal(TimeSpan.FromHours(4), leaveMorning.AccountPlannedWorkTime);

            var overtimeDay = Day(new TimeTableDayEvent { TimeType = EventTimeTypes.ALLDAY, Class = EventClass.One | EventClass.TimeaccountDays | EventClass.Off });
            // An all-day time-account absence shows no planned work to the user and is no planned
            // work day, yet the account plan keeps the full 8 hours.
            Assert.Equal(TimeSpan.Zero, overtimeDay.UserDisplayPlannedWorkTime);
            Assert.Equal(TimeSpan.FromHours(8), overtimeDay.AccountPlannedWorkTime);
            Assert.False(overtimeDay.IsPlannedWorkDay);
        }

        [Fact]
        public void WorkEntriesCountAFullHalfDayAndTimedEntriesAddOrSubtractTheirLength()
        {
            var day = Day(new TimeTableDayEvent { IsWorkTime = true, TimeType = EventTimeTypes.AllDay });
            day.Holidays.Add(new TimeTableHoliday { Multiplier = 0 });
            // The holiday's multiplier 0 leaves nothing from the week rule, so the 8 hours come
            // from the all-day work entry alone.
            Assert.Equal(TimeSpan.FromHours(8), day.AccountPlannedWorkTime);

            var timed = Day(
                new TimeTableDayEvent { TimeType = EventTimeTypes.LengthInTimeUnits, FixedLength = TimeSpan.FromHours(2) },
                new TimeTableDayEvent { IsWorkTime = true, TimeType = EventTimeTypes.StartEnd, StartTime = Monday.AddHours(18), EndTime = Monday.AddHours(19) });
            // 8 hours, less the 2-hour entry that is not work time, plus the 1-hour work entry
            // from 18:00 to 19:00, gives 7.
            Assert.Equal(TimeSpan.FromHours(7), timed.AccountPlannedWorkTime);
        }

        [Fact]
        public void WorkTimeIsWorkLessPausesPlusSetUpTimeTwiceAndTheBalanceIsAgainstTheAccount()
        {
            var day = Day();
            day.SetUpTime = TimeSpan.FromMinutes(5);
            // With no stamps the set-up time is not added, so the sum stays zero.
            Assert.Equal(TimeSpan.Zero, day.ActualWorkTimeSum);

            day.TimeStamps.Add(Stamp(0, 8, 0, true));
            day.TimeStamps.Add(Stamp(1, 12, 0, true));
            day.TimeStamps.Add(Stamp(1, 12, 30, false));
            day.TimeStamps.Add(Stamp(0, 17, 0, false));
            // 8:00 to 17:00 is 9 hours; less the 30-minute pause and plus twice the 5-minute
            // set-up time that gives 8:40.
            Assert.Equal(new TimeSpan(8, 40, 0), day.ActualWorkTimeSum);
            // The balance is the actual time minus the 8-hour plan: 40 minutes.
            Assert.Equal(TimeSpan.FromMinutes(40), day.TotalWorkTimeBalance);
        }
    }
}
