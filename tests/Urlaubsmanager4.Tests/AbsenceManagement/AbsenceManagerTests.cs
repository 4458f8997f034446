/*
 * Tests the leave manager against SQL Server: each test gets a new database built by the schema
 * script and a manager on it that only logs errors. The class fixture is shared, but the
 * constructor runs for every test, so no test sees another's data. The tests cover log-on with a
 * password, global parameters and per-user settings, and what a logged-on user may see by unit,
 * leader level and granted rights. The last test covers the database update pass, its progress
 * events and its stop on a newer database version. NewUser saves a user and then assigns the unit,
 * in that order.
 */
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
    /// <summary>The leave manager on a database made by the schema script, as 002, 008 and 010 create it.</summary>
    public class AbsenceManagerTests : IClassFixture<SqlServerFixture>
    {
        /// <summary>
        /// Kept so a test can run raw SQL on its own database, bypassing the manager.
        /// </summary>
        readonly SqlServerFixture _server;
        readonly string _db;
        readonly AbsenceManager _manager;

        /// <summary>
        /// A new database is made for each test. The schema path is resolved from the repository
        /// root, so the tests depend on that folder layout.
        /// </summary>
        public AbsenceManagerTests(SqlServerFixture server)
        {
            _server = server;
            _db = server.CreateDatabase();
            server.RunScript(_db, Path.Combine(SqlServerFixture.RepositoryRoot, "007_UM4DatabaseConfigurator", "src", "UM4_CREATE_DB.sql"));
            _manager = new AbsenceManager(DbEngine.SQLServer, server.ConnectionStringFor(_db), new ErrorManager(HandlingOption.LogOnly));
        }

        AbsenceUser NewUser(string name, string password, OrganisationalUnit unit, int level)
        {
            var user = new AbsenceUser { SurName = name, FirstName = "Test", OrgUnit = unit, OrgUnitLevel = level };
            // SetUser returns the new ID, and it is stored on the user before
            // SetUserOrganisationalUnit, which receives the user object.
            user.ID = _manager.SetUser(user, password);
            _manager.SetUserOrganisationalUnit(user, unit);
            return user;
        }

        [Fact]
        public void LogOnChecksThePasswordAndSetsTheLoggedUser()
        {
            var unit = new AbsenceOrganisationalUnit { ID = 0 };
            ulong id = NewUser("Meier", "secret", unit, User.LVL_STANDARD).ID;
            string message = "";

            // A wrong password returns false and fills the message, and LoggedUser stays
            // unauthenticated.
            Assert.False(_manager.AuthenticateUser(id, "wrong", ref message));
            Assert.NotEqual("", message);
            Assert.False(_manager.LoggedUser.Authenticated);

            Assert.True(_manager.AuthenticateUser(id, "secret", ref message));
            Assert.Equal(id, _manager.LoggedUser.ID);
            Assert.True(_manager.LoggedUser.Authenticated);
            Assert.False(_manager.LoggedUser.HasAuthorisation("UM_ADM_USERS"));

            // The test expects user ID 0 with password "admin" to exist after the schema script
            // and to hold the UM_ADM_USERS right that a new standard user lacks.
            Assert.True(_manager.AuthenticateUser(0, "admin", ref message));
            Assert.True(_manager.LoggedUser.HasAuthorisation("UM_ADM_USERS"));
        }

        [Fact]
        public void GlobalParametersAndUserSettingsAreStored()
        {
            // An unset global parameter reads back as an empty string, not null.
            Assert.Equal("", _manager.GetGlobalParameter("NOT_SET"));
            _manager.SetGlobalParameter("ROUND_LEAVE", "1");
            Assert.Equal("1", _manager.GetGlobalParameter("ROUND_LEAVE"));

            Assert.Equal("", _manager.GetUserSettings(7, "UM4_Language"));
            _manager.SetUserSettings(7, "UM4_Language", "de-DE");
            // The second write replaces the first, and settings are keyed by user ID, so user 8
            // still reads an empty value. Neither ID has to belong to a saved user.
            _manager.SetUserSettings(7, "UM4_Language", "en-GB");
            Assert.Equal("en-GB", _manager.GetUserSettings(7, "UM4_Language"));
            Assert.Equal("", _manager.GetUserSettings(8, "UM4_Language"));
        }

        [Fact]
        public void LeadersSeeTheEntriesOfTheirUnitsMembersOnlyTheirOwn()
        {
            // A parent with ID 0 makes Sales a top-level unit; Team sits below Sales.
            var sales = new AbsenceOrganisationalUnit { Name = "Sales", Parent = new OrganisationalUnit(0, "") };
            sales.ID = _manager.SetOrganisationalUnit(sales);
            var team = new AbsenceOrganisationalUnit { Name = "Team", Parent = sales };
            team.ID = _manager.SetOrganisationalUnit(team);
            AbsenceUser leader = NewUser("Leader", "l", sales, User.LVL_LEADER);
            AbsenceUser member = NewUser("Member", "m", sales, User.LVL_STANDARD);
            AbsenceUser teamMember = NewUser("TeamMember", "t", team, User.LVL_STANDARD);
            string message = "";

            // A standard member may see their own entries but not the leader's.
            _manager.AuthenticateUser(member.ID, "m", ref message);
            Assert.True(_manager.MayViewEntriesOfUser(member));
            Assert.False(_manager.MayViewEntriesOfUser(leader));

            // A leader sees members of the unit they lead, but without a further right not members
            // of the sub-unit Team.
            _manager.AuthenticateUser(leader.ID, "l", ref message);
            Assert.True(_manager.MayViewEntriesOfUser(member));
            Assert.False(_manager.MayViewEntriesOfUser(teamMember));

            _manager.SetUserAuthorisation(leader, new Authorisation("UM_CAN_VIEW_SUB_GROUPS", ""), true);
            // The test logs on again after granting the right, so the check uses the rights read
            // at that log-on. Team then appears in the authorised tree with the leader level taken
            // over from Sales.
            _manager.AuthenticateUser(leader.ID, "l", ref message);
            Assert.True(_manager.MayViewEntriesOfUser(teamMember));
            Assert.Equal(User.LVL_LEADER, ((AbsenceOrganisationalUnit)_manager.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(team.ID)).OrgUnitLevelOfLoggedUser);
        }
    
        [Fact]
        public void ViewRightsShowTheOwnUnitTheUnitsAboveOrAllWithoutLeadingThem()
        {
            var sales = new AbsenceOrganisationalUnit { Name = "Sales", Parent = new OrganisationalUnit(0, "") };
            sales.ID = _manager.SetOrganisationalUnit(sales);
            var team = new AbsenceOrganisationalUnit { Name = "Team", Parent = sales };
            team.ID = _manager.SetOrganisationalUnit(team);
            var other = new AbsenceOrganisationalUnit { Name = "Other", Parent = new OrganisationalUnit(0, "") };
            other.ID = _manager.SetOrganisationalUnit(other);
            AbsenceUser member = NewUser("Member", "m", team, User.LVL_STANDARD);
            AbsenceUser teamMate = NewUser("TeamMate", "t", team, User.LVL_STANDARD);
            string message = "";
            // Each call logs the member on again so that rights changed in between take effect. It
            // then flattens the authorised tree and sorts the IDs, so the comparisons below depend
            // on creation order of the IDs but not on tree order.
            System.Func<int[]> viewed = () => { _manager.AuthenticateUser(member.ID, "m", ref message); return _manager.AuthOrgUnits.FlattenTree(true).Select(u => u.ID).OrderBy(id => id).ToArray(); };

            // With no view right, a standard member's authorised tree is empty and a team mate's
            // entries stay hidden.
            Assert.Empty(viewed());
            Assert.False(_manager.MayViewEntriesOfUser(teamMate));

            _manager.SetUserAuthorisation(member, new Authorisation("UM_OWN_ORGUNIT_VISIBLE", ""), true);
            // UM_OWN_ORGUNIT_VISIBLE adds just the member's own unit, at standard level, which is
            // enough to see the team mate.
            Assert.Equal(new[] { team.ID }, viewed());
            Assert.True(_manager.MayViewEntriesOfUser(teamMate));
            Assert.Equal(User.LVL_STANDARD, ((AbsenceOrganisationalUnit)_manager.AuthOrgUnits[0]).OrgUnitLevelOfLoggedUser);

            _manager.SetUserAuthorisation(member, new Authorisation("UM_OWN_ORGUNIT_VISIBLE", ""), false);
            _manager.SetUserAuthorisation(member, new Authorisation("UM_ORG_VIEWING_TO_ROOT_FOLDER_ALLOWED", ""), true);
            // The path-to-root right alone yields Team and its parent Sales, but not the unrelated
            // top-level unit Other.
            Assert.Equal(new[] { sales.ID, team.ID }, viewed());

            _manager.SetUserAuthorisation(member, new Authorisation("UM_ORG_SHOW_ALL_ORG_ON", ""), true);
            // Adding the show-all right brings in Other as well; the path-to-root right is still
            // set at this point.
            Assert.Equal(new[] { sales.ID, team.ID, other.ID }, viewed());
        }

        [Fact]
        public void UpdateDatabaseCountsTheDaysOfEntriesWrittenByOtherProgramsAndStopsAtNewerDatabases()
        {
            ulong id = NewUser("Meier", "m", new AbsenceOrganisationalUnit { ID = 0 }, User.LVL_STANDARD).ID;
            // The entry is written with plain SQL, bypassing the manager, so no days are counted
            // yet. Monday 3 June to Sunday 9 June 2024 covers five weekdays.
            _server.Execute(_db, "INSERT INTO CalendarEntry (userID, calendarEntryTypeID, entryStart, entryEnd) VALUES (" + id + ", 1, '20240603', '20240609')");
            var progress = new System.Collections.Generic.List<string>();
            // Progress is reported as actual/total; with one entry to update, the events are "0/1"
            // and then "1/1".
            _manager.UpdateDbProgress += (actual, total) => progress.Add(actual + "/" + total);
            bool terminated = false;
            _manager.TerminateProcess += () => terminated = true;

            _manager.UpdateDatabase();
            Assert.Equal(new[] { "0/1", "1/1" }, progress);
            // The raw insert is the first entry in the new database, so it has ID 1. Its five
            // weekday multipliers add up to 5.
            Assert.Equal(5m, _manager.GetCalendarEntryByID(1).EntryDays.Sum(day => day.DayMultiplier));
            // A second pass reports no progress, since the entry's days already exist, and it does
            // not terminate.
            _manager.UpdateDatabase();
            Assert.Equal(2, progress.Count);
            Assert.False(terminated);

            // A stored DB_VERSION above what the program supports makes UpdateDatabase raise
            // TerminateProcess.
            _manager.SetGlobalParameter("DB_VERSION", "99");
            _manager.UpdateDatabase();
            Assert.True(terminated);
        }
    }
}
