/*
 * Checks holiday rules for a given year, grouping of a date list into named ranges with dates
 * inherited from a parent list, the string cryptor's round trip, and the licence verifier's answer
 * to an unusable key.
 */
using System;
using System.Linq;
using EvroLor.Common;
using EvroLor.Utils;
using Xunit;

namespace Urlaubsmanager4.Tests.Utils
{
    public class DateListTests
    {
        [Fact]
        public void HolidaysFallOnTheDateTheirRuleGivesForTheYear()
        {
            // Easter 2024 is 31 March, so an offset of 1 gives 1 April. The related holiday is
            // resolved first, and 1 April plus 49 days is 20 May.
            var easter = new CalendarDate { CalendarDateType = "RELATED_TO_EASTER", OffsetDays = 1 };
            Assert.Equal(new DateTime(2024, 4, 1), easter.GetHolidayValue(2024));
            var pentecost = new CalendarDate { CalendarDateType = "RELATED_TO_OTHER_HOLIDAY", RelatedCalendarDate = easter, OffsetDays = 49 };
            Assert.Equal(new DateTime(2024, 5, 20), pentecost.GetHolidayValue(2024));
            // Fourth Thursday of November, and the last Monday of May.
            var thanksgiving = new CalendarDate { CalendarDateType = "COMPLEX", SwitchWeekDay1 = 4, CalendarWeekOffset = 4, ComplexMonth = 11 };
            Assert.Equal(new DateTime(2024, 11, 28), thanksgiving.GetHolidayValue(2024));
            var memorial = new CalendarDate { CalendarDateType = "COMPLEX", SwitchWeekDay1 = 1, CalendarWeekOffset = -1, ComplexMonth = 5 };
            Assert.Equal(new DateTime(2024, 5, 27), memorial.GetHolidayValue(2024));
            // Wednesday before 23 November.
            var nov23 = new CalendarDate { DateValue = new DateTime(2000, 11, 23) };
            // With a related date instead of a month, -1 takes the Wednesday before it. 23
            // November 2024 is a Saturday, and the Wednesday before it is the 20th.
            var repentance = new CalendarDate { CalendarDateType = "COMPLEX", SwitchWeekDay1 = 3, CalendarWeekOffset = -1, RelatedCalendarDate = nov23 };
            Assert.Equal(new DateTime(2024, 11, 20), repentance.GetHolidayValue(2024));
            // A Sunday holiday moves to Monday.
            var rotation = new CalendarDate { CalendarDateType = "ROTATION", DateValue = new DateTime(2000, 12, 26), SwitchWeekDay1 = 0, OffsetDaysSWD1 = 1 };
            Assert.Equal(new DateTime(2021, 12, 27), rotation.GetHolidayValue(2021));
            Assert.Equal(new DateTime(2024, 12, 26), rotation.GetHolidayValue(2024));
        }

        [Fact]
        public void DateBarGroupsConsecutiveDaysOfOneNameAndRegionsInheritHolidays()
        {
            var bar = new Datelist(1, "Fairs");
            foreach (var d in new[] { 3, 4, 5, 9 })
                bar.Dates.Add(new CalendarDate { Name = "Fair", DateValue = new DateTime(2024, 6, d) });
            bar.Dates.Add(new CalendarDate { Name = "Audit", DateValue = new DateTime(2024, 6, 6) });

            // Ranges join consecutive dates with the same name and come out in date order, even
            // though Audit was added last. The Audit on the 6th ends the first Fair range, and the
            // 9th stands alone.
            var ranges = bar.Ranges;
            Assert.Equal(new[] { "3-5 Fair", "6-6 Audit", "9-9 Fair" },
                ranges.Select(r => r.StartDate.DateValue.Day + "-" + r.EndDate.DateValue.Day + " " + r.StartDate.Name));

            var region = new Datelist(2, "Bavaria") { Parent = bar };
            region.Dates.Add(new CalendarDate { Name = "Assumption", DateValue = new DateTime(2024, 8, 15) });
            // The region's own date plus the parent's five gives six.
            Assert.Equal(6, region.GetAllDates().Count);
        }

        [Fact]
        public void CryptorRoundTripsAndRejectsPlainText()
        {
            // Encryption must not leave the plain text readable, an empty string maps to an empty
            // string, and input that was never encrypted throws.
            var cryptor = new Cryptor();
            const string connection = "Data Source=127.0.0.1,14390;Initial Catalog=UM4;User Id=sa;Password=ä secret";
            string encrypted = cryptor.Encrypt(connection);
            Assert.False(encrypted.StartsWith("Data Source"));
            Assert.Equal(connection, cryptor.Decrypt(encrypted));
            Assert.Equal(string.Empty, cryptor.Decrypt(string.Empty));
            Assert.ThrowsAny<Exception>(() => cryptor.Decrypt("not encrypted"));
        }

        [Fact]
        public void LicenceVerifierRefusesWhatItCannotCheck()
        {
            // A key that cannot be used makes VerifyText return false rather than throw.
            Assert.False(new EvrolorRSAVerifier("no key").VerifyText("licence", "c2lnbmF0dXJl"));
        }
    }
}
