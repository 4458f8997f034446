/*
 * Checks the time-tracking facade and the static database classes beside it against a real SQL
 * Server database. xUnit builds a new instance for each test, so the constructor gives every test
 * a fresh database made by the schema script. It then points the shared facade at that database,
 * logs in as admin and creates one employee whose user ID is also its context ID. Tests write
 * through the database classes or plain SQL and read back through the facade, so both must reach
 * the database named in the facade's connection string. AssignEarlyShift is the common setup for
 * the shift tests.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using Evrolor.Common;
using Evrolor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Einstellungen;
using Evrolor.Zeiterfassung.Data.Overtime;
using Evrolor.Zeiterfassung.Logic;
using EvroLor.CommonDatabase;
using EvroLor.Utils;
using Urlaubsmanager4.Tests.SqlServer;
using Xunit;

namespace Urlaubsmanager4.Tests.CommonDatabase
{
    /// <summary>The time-tracking facade on a database made by the schema script, joined to it as 010's start does.</summary>
    public class BusinessFacadeTests : IClassFixture<SqlServerFixture>
    {
        /// <summary>
        /// Process-wide singleton: every constructor overwrites its connection string, which is one
        /// reason the assembly turns off parallel test runs.
        /// </summary>
        readonly SingletonBusinessFacade _facade = SingletonBusinessFacade.Instance;
        readonly Mitarbeiter _employee;

        public BusinessFacadeTests(SqlServerFixture server)
        {
            string db = server.CreateDatabase();
            server.RunScript(db, Path.Combine(SqlServerFixture.RepositoryRoot, "007_UM4DatabaseConfigurator", "src", "UM4_CREATE_DB.sql"));
            _facade.ConnectionString = server.ConnectionStringFor(db);
            string message = "";
            // AuthenticateUser takes the message by reference and must succeed before SetUser; the
            // assertion stops the setup if the script left no admin login the call accepts.
            Assert.True(_facade.UM4Manager.AuthenticateUser(0, "admin", ref message));
            var user = new AbsenceUser { SurName = "Meier", FirstName = "Eva", OrgUnit = new AbsenceOrganisationalUnit { ID = 0 } };
            // SetUser returns the new row's ID, which is written back so that later GetUser calls
            // in the tests find this user.
            user.ID = _facade.UM4Manager.SetUser(user, "secret");
            // ID and KtxId both carry the user ID, so the employee context and the absence user
            // name the same person.
            _employee = new Mitarbeiter { ID = user.ID, KtxId = user.ID, KtxTyp = KontextTyp.Mitarbeiter };
        }

        [Fact]
        public void GlobalSettingsAreReadBackAsStored()
        {
            var seit = new DateTimeOffset(2024, 3, 1, 0, 0, 0, DateTimeOffset.Now.Offset);
            EinstellungenDB.GlobaleEinstellungenSpeichern(new GlobaleEinstellungen
            {
                ZeiterfassungAktiv = true, ZeiterfassungAktivSeit = seit, UeberstundenkontoMax = 40.5,
                NachtarbeitVon = new TimeSpan(22, 0, 0), Mindestlohn = 12.41m, IstNettoZeitGlobalAktiviert = false
            });

            GlobaleEinstellungen gelesen = _facade.ErmittleGlobaleEinstellungen();

            Assert.True(gelesen.ZeiterfassungAktiv);
            Assert.Equal(seit, gelesen.ZeiterfassungAktivSeit);
            Assert.Equal(40.5, gelesen.UeberstundenkontoMax);
            Assert.Equal(new TimeSpan(22, 0, 0), gelesen.NachtarbeitVon);
            // NachtarbeitBis was never set, so its unset value must read back as null, not as a
            // default time.
            Assert.Null(gelesen.NachtarbeitBis);
            Assert.Equal(12.41m, gelesen.Mindestlohn);
            Assert.False(gelesen.IstNettoZeitGlobalAktiviert);
        }

        [Fact]
        public void AClosedMonthIsFoundClosedOnItsAccountOnly()
        {
            var stand = new UeberstundenStandDesMitarbeiters
            {
                MitarbeiterId = (long)_employee.ID, Monat = new DateTime(2024, 5, 1), KontoTyp = UeberstundenkontoTyp.STANDARD, UeberstundenStand = 7.5m, Kommentar = ""
            };
            // Stores 7.5 hours on the standard account for May 2024 with the second argument true,
            // after which the month counts as closed.
            UeberstundenDB.SetKontostandUeberstunden(stand, true);

            // Any day of May matches, and Überstundenkonto is the same enum value as STANDARD, so
            // this query finds the stored month.
            Assert.True(_facade.IsMonatAbgeschlossen(new UeberstundenStandDesMitarbeiters { MitarbeiterId = stand.MitarbeiterId, Monat = new DateTime(2024, 5, 31), KontoTyp = UeberstundenkontoTyp.Überstundenkonto }));
            // June has no row, and Bußgeldkonto is SONDERKONTO, a different account, so neither
            // the next month nor the other account of May counts as closed.
            Assert.False(_facade.IsMonatAbgeschlossen(new UeberstundenStandDesMitarbeiters { MitarbeiterId = stand.MitarbeiterId, Monat = new DateTime(2024, 6, 1), KontoTyp = UeberstundenkontoTyp.STANDARD }));
            Assert.False(_facade.IsMonatAbgeschlossen(new UeberstundenStandDesMitarbeiters { MitarbeiterId = stand.MitarbeiterId, Monat = new DateTime(2024, 5, 15), KontoTyp = UeberstundenkontoTyp.Bußgeldkonto }));

            // MonatFreigeben reopens the month, and the same query then answers false.
            UeberstundenDB.MonatFreigeben(stand);
            Assert.False(_facade.IsMonatAbgeschlossen(stand));
        }

        [Fact]
        public void AnOvertimeRequestIsStoredAndFoundByItsCalendarEntry()
        {
            var type = new CalendarEntryType { CalClass = "ZE_MOD_ABSENCE_DAYS" };
            var user = _facade.UM4Manager.GetUser(_employee.ID, false, false, false, false);
            var entry = new CalendarEntry(new DateTime(2024, 7, 1), new DateTime(2024, 7, 1), 4711, type, user, "", true, null,
                new CalendarEntryDayTime("MORNING", ""), 0, null, "Arzt");

            // Builds the request from calendar entry 4711; MORNING in its day time is what later
            // comes back as ZeitTyp.
            UeberstundenAntrag antrag = UMLib.EntryService.GetUeberstundenEntry(entry, false, _facade.UM4Manager, _facade, null);
            _facade.UeberstundenAntragSpeichern(antrag, true);

            ulong? id = _facade.GetUeberstundeneintragMitCalEntry(4711);
            Assert.NotNull(id);
            // Reading the employee's payments and leisure balancing for all of 2024 must give
            // exactly one record, the request just saved.
            var abfeiern = _facade.GetPaymentsAndLeisureBalancing(_employee, 1, new DateTime(2024, 1, 1), new DateTime(2024, 12, 31), null, ListSortDirection.Ascending, true).Single();
            Assert.Equal(id, abfeiern.Id);
            Assert.Equal(EventTimeTypes.MORNING, abfeiern.ZeitTyp);
            // Another calendar entry ID finds nothing, so the lookup matches by entry ID and not
            // by employee.
            Assert.Null(_facade.GetUeberstundeneintragMitCalEntry(4712));

            _facade.LoeschenZahlungOderFreizeitausgleich(id.Value);
            Assert.Null(_facade.GetUeberstundeneintragMitCalEntry(4711));
        }

        /// <summary>The employee's group works the standard profile (8:00 to 16:30, half an hour's break) from 2024 on, Sundays free.</summary>
        ulong AssignEarlyShift()
        {
            Zeitprofil profil = ZeitprofilDB.ErmittleStandardZeitprofil();
            profil.Bezeichnung = "Frueh";
            // Clearing Sunday's pair of times leaves Sunday without planned work.
            profil.AZSonntag = new UhrzeitPaar(null, null);
            // Saving returns the profile's ID, which also serves as its context ID.
            profil.ZeitprofilId = profil.KtxId = ZeitprofilDB.ZeitprofilErstellenAendern(profil);
            ulong gruppe = GruppenDB.GruppeErstellenAendern(new Gruppe { Bezeichnung = "Team", Kommentar = "" });
            var von = new DateTimeOffset(2024, 1, 1, 0, 0, 0, DateTimeOffset.Now.Offset);
            // Assigns the employee from 1 January 2024 with no end date.
            GruppenDB.MitarbeiterGruppeZuordnen(gruppe, new ObservableCollection<IKontext> { _employee }, von, null, true, null, null, 0, 0);
            // The shift starts on the same date, so both the assignment and the shift cover the
            // 2024 test dates.
            SchichtDB.SchichtErstellen(gruppe, profil, von, null, true, null, null, 0, 0);
            return gruppe;
        }

        [Fact]
        public void DeletingTheShiftsOfAGroupKeepsItsEmployees()
        {
            ulong gruppe = AssignEarlyShift();

            // Only the shifts are removed; the employee assignment made in AssignEarlyShift must
            // survive.
            SchichtDB.SchichtenLoeschen(SchichtDB.SchichtenErmitteln(gruppe));

            Assert.Empty(SchichtDB.SchichtenErmitteln(gruppe));
            Assert.Equal(_employee.ID, GruppenDB.ErmittleZugeordneteMitarbeiter(gruppe).Single().KtxId);
        }

        [Fact]
        public void TheWorkTimeOnADayComesFromTheShiftOfTheEmployeesGroup()
        {
            AssignEarlyShift();
            var montag = new DateTime(2024, 7, 1);

            // The shift exists, but while SHIFT_MODULE is not yet set to 1 the facade gives no
            // work time.
            Assert.Null(_facade.GetWorkTimeOnDay(montag, _employee).Worktime);

            _facade.UM4Manager.SetGlobalParameter("SHIFT_MODULE", "1");
            // 8:00 to 16:30 is 510 minutes; less the 30-minute break that gives 480.
            Assert.Equal(480m, _facade.GetWorkTimeOnDay(montag, _employee).Worktime);
            Assert.True(_facade.IstSchichtbetriebAmTag(montag, _employee));
            // 1 July 2024 is a Monday, so six days on is the Sunday cleared in AssignEarlyShift,
            // which has no work time.
            Assert.Null(_facade.GetWorkTimeOnDay(montag.AddDays(6), _employee).Worktime);
            // 29 December 2023 lies before the group assignment starts, so no shift applies.
            Assert.Null(_facade.GetWorkTimeOnDay(new DateTime(2023, 12, 29), _employee).Worktime);
        }

        [Fact]
        public void ATimeAccountAbsenceTakesThePlannedHoursOfItsDaysHalfDaysHalved()
        {
            AssignEarlyShift();
            _facade.UM4Manager.SetGlobalParameter("SHIFT_MODULE", "1");
            var user = _facade.UM4Manager.GetUser(_employee.ID, false, false, false, false);
            // Covers 1 and 2 July 2024 and starts in the afternoon, so only half of the first day
            // is taken.
            var entry = new CalendarEntry(new DateTime(2024, 7, 1), new DateTime(2024, 7, 2), 4711, new CalendarEntryType { CalClass = "ZE_MOD_ABSENCE_DAYS" },
                user, "", true, null, null, 0, null, "") { StartNachmittag = true };

            UeberstundenAntrag antrag = UMLib.EntryService.GetUeberstundenEntry(entry, true, _facade.UM4Manager, _facade, null);

            // Half of 8 hours on Monday plus 8 hours on Tuesday gives 12 hours.
            Assert.Equal(TimeSpan.FromHours(12), antrag.Stunden);
            // The time of day stays ALLDAY although the first day is only half taken.
            Assert.Equal(EventTimeTypes.ALLDAY, antrag.Tageszeit);
            // An empty calendar entry yields no request at all.
            Assert.Null(UMLib.EntryService.GetUeberstundenEntry(new CalendarEntry(), true, _facade.UM4Manager, _facade, null));
        }

        [Fact]
        public void TheHistoricalWorkTimeOfADayIsTheOneOfTheWeekValidThen()
        {
            using (var cn = new SqlConnection(_facade.ConnectionString))
            {
                cn.Open();
                // Weekday 1 has 480 minutes from 1 January 2024 and 240 from 1 June 2024; weekday
                // 2 has 300 from 1 June.
                new SqlCommand("INSERT INTO UserWorkDay (userID, weekDayID, workTime, validFrom) VALUES (@u, 1, 480, '20240101'), (@u, 1, 240, '20240601'), (@u, 2, 300, '20240601')", cn)
                    { Parameters = { new SqlParameter("@u", (long)_employee.ID) } }.ExecuteNonQuery();
            }

            // All three dates are Mondays. On 27 May only the January week applies, giving 480. On
            // 3 June the June week applies and only that day counts, giving 240 rather than 240
            // plus 300. On 25 December 2023 no week is valid yet, so the result is 0.
            Assert.Equal(480m, _facade.ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(_employee.ID, new DateTime(2024, 5, 27)).Minuten());
            Assert.Equal(240m, _facade.ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(_employee.ID, new DateTime(2024, 6, 3)).Minuten());
            Assert.Equal(0m, _facade.ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(_employee.ID, new DateTime(2023, 12, 25)).Minuten());
        }

        [Fact]
        public void AStampIsLoadedWithItsProjectAndItsAutomaticWorkTime()
        {
            long id;
            using (var cn = new SqlConnection(_facade.ConnectionString))
            {
                cn.Open();
                // OUTPUT INSERTED.timestampID returns the new stamp's key as a long; the insert
                // names no project column, so the stamp is stored without one.
                id = (long)new SqlCommand("INSERT INTO TimeTable (userID, timeTableTypeID, timeStamp, isStart, autoWorktime, comment) OUTPUT INSERTED.timestampID VALUES (@u, 1, @t, 1, 1, @c)", cn)
                    { Parameters = { new SqlParameter("@u", (long)_employee.ID), new SqlParameter("@t", new DateTimeOffset(2024, 7, 1, 8, 0, 0, TimeSpan.Zero)), new SqlParameter("@c", "Arzt") } }.ExecuteScalar();
            }

            ZeiterfassungZeitstempel stamp = TimeStampDB.GetZeitstempel(id);

            Assert.Equal(_employee.ID, stamp.UserId);
            // A stamp stored without a project loads with a Projekt named No project instead of a
            // null project.
            Assert.Equal("No project", stamp.Projekt.Name);
            Assert.Equal("Arzt", stamp.Kommentar);
            Assert.True(stamp.AutoWorktime);
        }
    }
}
