/*
 * Checks small model rules: a shift's weekday times, the lookup of context types by ID, employees
 * made from absence users, the first-wins name-value map and the enum aliases of the overtime
 * accounts. Time puts an hour and a minute on 1 January 2018, so only the clock time matters.
 */
using System;
using EvroLor.Utils;
using Evrolor.Common;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Overtime;
using Xunit;

namespace Urlaubsmanager4.Tests.Evrolor
{
    public class ZeiterfassungModelTests
    {
        private static DateTime Time(int hour, int minute)
        {
            return new DateTime(2018, 1, 1, hour, minute, 0);
        }

        [Fact]
        public void AShiftGivesACopyOfItsWeekdaysTimesAndATimePairRunsPastMidnight()
        {
            var profil = new Zeitprofil { KtxId = 4, AZMontag = new UhrzeitPaar(Time(22, 0), Time(6, 0)) };
            var schicht = new Schicht(profil);
            // The shift takes its context ID from the profile and has the time-profile context
            // type.
            Assert.Equal(4ul, schicht.KtxId);
            Assert.True(schicht.KtxTyp.IsZeitprofil());

            var montag = schicht.GetZeitdefinition(new DateTime(2020, 1, 6));
            // 22:00 to 6:00 across midnight is 2 plus 6 hours, 480 minutes.
            Assert.Equal(480m, montag.GetMinuten());
            montag.Bis = Time(0, 0);
            // Changing the returned pair leaves the profile's Monday untouched, so
            // GetZeitdefinition hands out a copy.
            Assert.Equal(Time(6, 0), profil.AZMontag.Bis);

            // Tuesday has no times in the profile, so there is no definition.
            Assert.Null(schicht.GetZeitdefinition(new DateTime(2020, 1, 7)));
            // A pair without an end counts 0 minutes.
            Assert.Equal(0m, new UhrzeitPaar(Time(8, 0), null).GetMinuten());
        }

        [Fact]
        public void AContextTypeReadFromItsIdIsTheKnownType()
        {
            // Casting a known ID gives back the same static instance, not a new one.
            Assert.Same(KontextTyp.Mitarbeiter, (KontextTyp)KontextTyp.Mitarbeiter.id);
            Assert.True(((KontextTyp)KontextTyp.Zeitprofil.id).IsZeitprofil());
            // An unknown ID still yields a type carrying that ID, just not one of the known types.
            var unknown = (KontextTyp)42;
            Assert.Equal(42, unknown.id);
            Assert.False(unknown.IsMitarbeiter() || unknown.IsZeitprofil());
            Assert.True(new Mitarbeiter().KtxTyp.IsMitarbeiter());
        }

        [Fact]
        public void AnEmployeeMadeFromAnAbsenceUserIsThatUsersContextWithItsVisibilityAsDeletedAndHidden()
        {
            var absenceUser = new AbsenceUser { ID = 12, FirstName = "Eva", SurName = "Lorenz", Visible = false, AppVisible = true };
            var mitarbeiter = new Mitarbeiter(absenceUser);
            Assert.Equal(12ul, mitarbeiter.KtxId);
            Assert.Equal("Eva Lorenz", mitarbeiter.FullName);
            // Visible false makes the employee deleted, while AppVisible true keeps it from being
            // hidden.
            Assert.True(mitarbeiter.IsDeleted);
            Assert.False(mitarbeiter.IsHidden);
            // The employee keeps a reference to the absence user itself.
            Assert.Same(absenceUser, mitarbeiter.AbsUser);
        }

        [Fact]
        public void TheFirstValueReadUnderANameStays()
        {
            var map = new StringHashMap();
            map.Add("UeberstundenMax", "10");
            map.Add("UeberstundenMax", "5");
            // A second Add under the same name neither overwrites the first value nor throws.
            Assert.Equal("10", map.Value("UeberstundenMax"));
            Assert.False(map.ContainsKey("Ruestzeit"));
            // A missing name reads as null, not as an exception.
            Assert.Null(map.Value("Ruestzeit"));
        }

        [Theory]
        [InlineData(UeberstundenkontoTyp.Kompens, UeberstundenkontoTyp.Zusatz)]
        [InlineData(UeberstundenkontoTyp.AbgegoltenUeberstunden, UeberstundenkontoTyp.DurchFreizeitgeltendgemachteUeberstunden)]
        [InlineData(UeberstundenkontoTyp.Überstundenkonto, UeberstundenkontoTyp.Bußgeldkonto)]
        public void TheAccountPairsOfTheClosedMonthCheckAreTheStandardAndTheSpecialAccount(UeberstundenkontoTyp first, UeberstundenkontoTyp second)
        {
            // Each row compares two enum members with the two account values, so these names are
            // aliases; the closed-month test in BusinessFacadeTests relies on Überstundenkonto
            // being STANDARD and Bußgeldkonto being SONDERKONTO.
            Assert.Equal(UeberstundenkontoTyp.STANDARD, first);
            Assert.Equal(UeberstundenkontoTyp.SONDERKONTO, second);
        }
    }
}
