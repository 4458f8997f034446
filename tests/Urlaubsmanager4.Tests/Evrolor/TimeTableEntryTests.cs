/*
 * Checks time table entries and pairs. It covers summing the time of one stamp type, the order in
 * which stamps of the same instant are stored, and the length of start and end pairs. Entry builds
 * a stamp from a type ID, a time and a start flag; type 1 is a pause type, as the last test shows.
 */
using System;
using System.Linq;
using Evrolor.Common;
using Evrolor.Zeiterfassung.Data;
using Xunit;

namespace Urlaubsmanager4.Tests.Evrolor
{
    public class TimeTableEntryTests
    {
        private static readonly DateTimeOffset Noon = new DateTimeOffset(2020, 1, 6, 12, 0, 0, TimeSpan.FromHours(1));

        private static TimeTableEntry Entry(int typeId, DateTimeOffset time, bool isStart)
        {
            return new TimeTableEntry { Type = new TimeTableType { ID = typeId }, TimeStamp = time, IsStart = isStart };
        }

        [Fact]
        public void AggregationPairsStartsWithEndsAndExtendsAnOpenStartOnlyWhenAsked()
        {
            var stamps = new[]
            {
                Entry(1, Noon.AddHours(-4), true),
                Entry(1, Noon.AddHours(-3), true),
                Entry(0, Noon.AddHours(-3), true),
                Entry(1, Noon.AddHours(-2), false),
                Entry(1, Noon.AddHours(-1), false),
                Entry(1, Noon, true),
            };
            // Only type 1 stamps count, and the total is 2 hours; the start at noon has no end and
            // adds nothing while the last argument is false.
            Assert.Equal(TimeSpan.FromHours(2), TimeTableEntryUtil.AggregateTimeForType(stamps, 1, false));

            var open = new[] { Entry(1, DateTimeUtil.GetCurrentTime().AddHours(-1), true) };
            // With true, an open start runs to the current time, so a start one hour ago gives one
            // hour, with a minute of slack for the test's own run time.
            var running = TimeTableEntryUtil.AggregateTimeForType(open, 1, true);
            Assert.InRange(running, TimeSpan.FromHours(1), TimeSpan.FromHours(1).Add(TimeSpan.FromMinutes(1)));
        }

        [Fact]
        public void StampsOfOneMillisecondAreStoredInCheckInPauseEndPauseStartCheckOutOrder()
        {
            // 4321 ticks is under half a millisecond past noon, so all four stamps fall in the
            // same millisecond.
            var time = Noon.AddTicks(4321);
            var checkOut = Entry(0, time, false);
            var pauseStart = Entry(1, time, true);
            var pauseEnd = Entry(1, time, false);
            var checkIn = Entry(0, time, true);

            var order = new[] { checkOut, pauseStart, pauseEnd, checkIn }.OrderBy(e => e.DBTimeStamp).ToArray();
            Assert.Equal(new[] { checkIn, pauseEnd, pauseStart, checkOut }, order);

            var request = new TimeTableEntryRequest { TypeID = (int)TimeTableTypes.Work, IsStart = true, TimeStamp = time };
            // A request to start work gets the same stored value as a check-in stamp.
            Assert.Equal(checkIn.DBTimeStamp, request.DBTimeStamp);

            var read = new TimeTableEntry { Type = new TimeTableType { ID = 0 }, DBTimeStamp = checkOut.DBTimeStamp };
            // The stored value reads back as exactly noon, so the part below the millisecond is
            // not kept in TimeStamp.
            Assert.Equal(Noon, read.TimeStamp);
        }

        [Fact]
        public void APairHasALengthOnlyWhenClosedAndAnOpenOneRunsToTheGivenEnd()
        {
            var open = new TimeTableEntryPair { StartEntry = Entry(0, Noon, true) };
            Assert.Null(open.Length);
            // An open pair has no Length, but measured to a given end three hours later it lasts 3
            // hours.
            Assert.Equal(TimeSpan.FromHours(3), open.LengthOrWithGivenEnd(Noon.AddHours(3)));

            var closed = new TimeTableEntryPair { StartEntry = open.StartEntry, EndEntry = Entry(0, Noon.AddHours(2), false) };
            Assert.Equal(TimeSpan.FromHours(2), closed.Length);
            // A closed pair ignores the given end.
            Assert.Equal(TimeSpan.FromHours(2), closed.LengthOrWithGivenEnd(Noon.AddHours(3)));

            var endOnly = new TimeTableEntryPair { EndEntry = new TimeTableEntry { UserID = 7, Type = new TimeTableType { ID = 1 } } };
            // A pair with only an end entry takes its user and its type from that entry.
            Assert.Equal(7, endOnly.UserID);
            Assert.True(endOnly.Type.IsPause);
        }
    }
}
