/*
 * Exercises the time-line control against demo data, with the control filled the way the main
 * window fills it. xUnit builds a new instance of this class for every test, so each test gets its
 * own freshly created and scripted database on the class's shared server. The helpers reach the
 * control's private grid, header panel, context menus and drawing method through reflection. Cell
 * maps a user ID and a date to a grid cell by the row header's tag and the day offset from
 * StartDate.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvroLor.AbsenceManagement;
using EvroLor.DataManagement;
using EvroLor.ErrorManagement;
using EvroLor.UserManagement;
using EvroLor.Utils;
using Evrolor.Zeiterfassung.Logic;
using Urlaubsmanager4.Tests.SqlServer;
using Xunit;
using TimeLineControl = EvroLor.Controls.TimeLine;

namespace Urlaubsmanager4.Tests.TimeLine
{
    /// <summary>
    /// 012's time line on the demo company (units Sales and Development) of the current year,
    /// filled as 010's main window fills it.
    /// </summary>
    public class TimeLineTests : IClassFixture<SqlServerFixture>
    {
        readonly AbsenceManager _manager;
        readonly TimeLineControl _timeLine;
        /// <summary>
        /// Cell builds its dates in this year, so it finds the right column only while the time
        /// line shows the current year.
        /// </summary>
        readonly int _year = DateTime.Today.Year;

        /// <summary>
        /// Creates the database, logs in as admin and attaches the control to the manager, so every
        /// test starts from an unfilled control.
        /// </summary>
        public TimeLineTests(SqlServerFixture server)
        {
            string db = server.CreateDatabase();
            string scripts = Path.Combine(SqlServerFixture.RepositoryRoot, "007_UM4DatabaseConfigurator", "src");
            // The schema script must run before the demo data script that fills its tables.
            server.RunScript(db, Path.Combine(scripts, "UM4_CREATE_DB.sql"));
            server.RunScript(db, Path.Combine(scripts, "UM4_CREATE_DB_DemoData.sql"));
            // The singleton facade is pointed at the same new database as the manager, so both
            // access paths see the same demo data.
            SingletonBusinessFacade.Instance.ConnectionString = server.ConnectionStringFor(db);
            _manager = new AbsenceManager(DbEngine.SQLServer, server.ConnectionStringFor(db), new ErrorManager(HandlingOption.LogOnly));
            string message = "";
            _manager.AuthenticateUser(0, "admin", ref message);
            _timeLine = new TimeLineControl { Manager = _manager };
            _timeLine.SelectedUserChanged += u => { };
        }

        void Load()
        {
            // Each unit is added before its users, so each unit's users follow that unit in the
            // lists the grid is built from. AnEntryFillsItsDaysInTheRowsOfItsUserAndDeputy checks
            // this grouping.
            foreach (int unitID in new[] { 2, 3 })
            {
                AbsenceOrganisationalUnit unit = _manager.GetOrganisationalUnitByID(unitID);
                _timeLine.OrgUnits.Add(unit);
                foreach (AbsenceUser user in _manager.GetUserListLight(unit, 1, false))
                {
                    // Work days and region holidays are set on each user before it is added; the
                    // free-day colouring test depends on them.
                    user.WorkDays = _manager.GetUserWorkDays(user);
                    user.ActualRegionHolidays.AddRange(_manager.GetHolidayListOfUser(user));
                    _timeLine.Users.Add(user);
                }
            }
            // Entries are fetched only after every user has been added, for the whole span from
            // StartDate to EndDate. FullReload comes last, once users, units and entries are in
            // place.
            _timeLine.CalEntries.AddRange(_manager.GetCalendarEntriesOfUsers(_timeLine.Users, _timeLine.StartDate, _timeLine.EndDate, false, true, true, false));
            _timeLine.FullReload();
        }

        /// <summary>The time line in a shown window of 900 x 400, filled as the main window fills it.</summary>
        Form ShowFilled()
        {
            // The form is shown before Load, so the grid already has a size and a handle when it
            // is filled.
            var form = new Form { Size = new Size(900, 400) };
            _timeLine.Dock = DockStyle.Fill;
            form.Controls.Add(_timeLine);
            form.Show();
            Load();
            return form;
        }

        /// <summary>
        /// Reads the private dgTimeLine field; if that field were renamed, every test that uses
        /// Grid would fail.
        /// </summary>
        DataGridView Grid => (DataGridView)typeof(TimeLineControl).GetField("dgTimeLine", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(_timeLine);

        DataGridViewCell Cell(ulong userID, int month, int day)
        {
            DataGridViewRow row = Grid.Rows.Cast<DataGridViewRow>().Single(r => (r.HeaderCell.Tag as User)?.ID == userID);
            // Single throws if the user has no row or more than one. The column is the number of
            // whole days since StartDate; with StartDate on 1 January, 10 December is column 343
            // in a common year.
            return row.Cells[(new DateTime(_year, month, day) - _timeLine.StartDate).Days];
        }

        /// <summary>
        /// False when the cell has no CalendarEntryList tag, so days without entries simply do not
        /// hold the ID.
        /// </summary>
        static bool Holds(DataGridViewCell cell, ulong entryID) => (cell.Tag as CalendarEntryList)?.IDExists(entryID) == true;

        object Field(string name) => typeof(TimeLineControl).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(_timeLine);

        /// <summary>Hands the grid the mouse messages that a click on a row's name sends it.</summary>
        void Click(int rowIndex, params int[] messages)
        {
            Rectangle row = Grid.GetRowDisplayRectangle(rowIndex, false);
            // lParam packs y into the high 16 bits and x into the low 16 bits. With a row top of
            // 40, a height of 22 and a header width of 100, that is (51 << 16) | 50, the middle of
            // the row's name.
            var at = (IntPtr)(((row.Top + row.Height / 2) << 16) | (Grid.RowHeadersWidth / 2));
            foreach (int message in messages)
                typeof(Control).GetMethod("WndProc", BindingFlags.NonPublic | BindingFlags.Instance)
                               .Invoke(Grid, new object[] { Message.Create(Grid.Handle, message, (IntPtr)(message < 0x204 ? 1 : 2), at) });
            // DoEvents lets any work the messages posted, such as opening a context menu, run
            // before the asserts.
            Application.DoEvents();
        }

        [Fact]
        public void ANameOrAUnitIsOpenedByADoubleClickOrItsMenu()
        {
            // These are the Win32 mouse message codes for left down, up and double click and for
            // right down and up.
            const int LeftDown = 0x201, LeftUp = 0x202, LeftDouble = 0x203, RightDown = 0x204, RightUp = 0x205;
            using (var form = new Form { Size = new Size(900, 600) })
            {
                _timeLine.Dock = DockStyle.Fill;
                form.Controls.Add(_timeLine);
                form.Show();
                Load();
                Application.DoEvents();
                AbsenceUser user = null;
                OrganisationalUnit unit = null;
                _timeLine.UserDoubleClick += u => user = u;
                _timeLine.ShowUnitProperties += u => unit = u;
                // The row of demo user 4 and the first unit header row are located by their header
                // tags, not by fixed indexes.
                int userRow = Grid.Rows.Cast<DataGridViewRow>().First(r => (r.HeaderCell.Tag as User)?.ID == 4).Index;
                int unitRow = Grid.Rows.Cast<DataGridViewRow>().First(r => r.HeaderCell.Tag is OrganisationalUnit).Index;

                // A double click reaches a window as down, up, double click and up, so the
                // sequence is replayed in that order.
                Click(userRow, LeftDown, LeftUp, LeftDouble, LeftUp);
                Assert.Equal(4UL, user?.ID);
                Click(unitRow, LeftDown, LeftUp, LeftDouble, LeftUp);
                Assert.Equal(((OrganisationalUnit)Grid.Rows[unitRow].HeaderCell.Tag).ID, unit?.ID);

                // The results are reset so that only the menu items below can set them again.
                user = null;
                unit = null;
                Click(userRow, RightDown, RightUp);
                // The header menus are private fields; PerformClick raises the menu item's Click
                // as if the item had been chosen.
                Assert.True(((ContextMenuStrip)Field("cmsUserHeader")).Visible);
                ((ToolStripItem)Field("userPropertiesToolStripMenuItem")).PerformClick();
                Assert.Equal(4UL, user?.ID);
                Click(unitRow, RightDown, RightUp);
                Assert.True(((ContextMenuStrip)Field("cmsOrgUnitHeader")).Visible);
                ((ToolStripItem)Field("unitPropertiesToolStripMenuItem")).PerformClick();
                Assert.Equal(((OrganisationalUnit)Grid.Rows[unitRow].HeaderCell.Tag).ID, unit?.ID);
            }
        }

        [Fact]
        public void TheYearIsShownDayByDay()
        {
            // Any date in the year selects the whole year. The end is 23:59 on 31 December, not
            // midnight. 2024 is a leap year, so there are 366 columns, and column 59 (day 60) is
            // 29 February, held in the header cell's tag.
            _timeLine.YearsDate = new DateTime(2024, 6, 15);
            _timeLine.FullReload();
            Assert.Equal(new DateTime(2024, 1, 1), _timeLine.StartDate);
            Assert.Equal(new DateTime(2024, 12, 31, 23, 59, 0), _timeLine.EndDate);
            Assert.Equal(366, Grid.Columns.Count);
            Assert.Equal(new DateTime(2024, 2, 29), Grid.Columns[59].HeaderCell.Tag);
            // ColumnIndexToDate maps back from a column: the last index, 365, is 31 December.
            Assert.Equal(new DateTime(2024, 12, 31), _timeLine.ColumnIndexToDate(365));

            // A time of day on the year's last day still selects that year. 2023 has 365 columns,
            // so column 59 is 1 March, read here from the column's own Tag.
            _timeLine.YearsDate = new DateTime(2023, 12, 31, 18, 0, 0);
            _timeLine.FullReload();
            Assert.Equal(365, Grid.Columns.Count);
            Assert.Equal(new DateTime(2023, 3, 1), Grid.Columns[59].Tag);
        }

        [Fact]
        public void EachWeekLabelSpansItsOwnDays()
        {
            // 2026 begins on a Thursday: its first week has four days, the second begins on 5 January.
            _timeLine.YearsDate = new DateTime(2026, 6, 1);
            _timeLine.FullReload();
            // The header panel's labels are the week labels in control order; the cast fails if
            // the panel holds anything else.
            Label[] weeks = ((Panel)Field("pnlTimeLineHeader")).Controls.Cast<Label>().ToArray();
            Assert.Equal(new[] { "KW 1", "KW 2" }, weeks.Take(2).Select(w => w.Text));
            // Week 1 covers Thursday to Sunday, so week 2 starts four day columns in, assuming
            // every day column is as wide as the first.
            Assert.Equal(4 * Grid.Columns[0].Width, weeks[1].Left);
            // Each label's right edge must meet the next label's left edge, with neither a gap nor
            // an overlap.
            Assert.All(weeks.Zip(weeks.Skip(1), (week, next) => next.Left - week.Right), gap => Assert.Equal(0, gap));
        }

        [Fact]
        public void TheWeekRowKeepsToTheScrolledDaysAfterAResize()
        {
            using (Form form = ShowFilled())
            {
                Application.DoEvents();
                var grid = (EvroLor.Controls.RestrictedDataGridView)Grid;
                var weeks = (Panel)Field("pnlTimeLineHeader");
                // The year's end: the grid shows its last days, where its offset could go further.
                _timeLine.JumpToDate(new DateTime(_year, 12, 15));
                Application.DoEvents();
                Assert.NotEqual(0, weeks.Left);
                // The week panel is shifted left by the columns scrolled out of view: with the
                // first shown column at 300 and columns 20 px wide, Left is -6000.
                Assert.Equal(-grid.FirstDisplayedScrollingColumnIndex * grid.Columns[0].Width, weeks.Left);

                // Enlarging the form changes how far the grid can scroll at the year's end, and
                // the panel must follow the new first shown column.
                form.Size = new Size(1400, 700);
                Application.DoEvents();
                Assert.Equal(-grid.FirstDisplayedScrollingColumnIndex * grid.Columns[0].Width, weeks.Left);
            }
        }

        [Fact]
        public void AProjectRunningToTheYearsLastDayIsDrawn()
        {
            using (Form form = ShowFilled())
            {
                // Jumping to mid-December scrolls the last column into view; otherwise its display
                // rectangle would be empty.
                _timeLine.ShowProjects = true;
                _timeLine.JumpToDate(new DateTime(_year, 12, 15));
                Application.DoEvents();
                DataGridViewRow row = Grid.Rows.Cast<DataGridViewRow>().First(r => r.HeaderCell.Tag is AbsenceUser);
                // The project covers dates up to the year's last day, so its bar must reach the
                // last column.
                var project = new Datelist(1, "Year-end closing") { BackColor = Color.Blue.ToArgb() };
                project.Dates.Add(new CalendarDate { DateValue = new DateTime(_year, 12, 29) });
                project.Dates.Add(new CalendarDate { DateValue = new DateTime(_year, 12, 31) });
                ((AbsenceUser)row.HeaderCell.Tag).ActualProjects.Add(project);
                using (var bitmap = new Bitmap(Grid.Width, Grid.Height))
                {
                    using (Graphics g = Graphics.FromImage(bitmap))
                        typeof(TimeLineControl).GetMethod("DrawProjects", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(_timeLine, new object[] { row, g });
                    Rectangle lastDay = Grid.GetCellDisplayRectangle(Grid.Columns.Count - 1, row.Index, true);
                    // A new Bitmap starts fully transparent, so any pixel with non-zero alpha in
                    // the middle of the last day's cell shows that the bar was drawn there.
                    Assert.Contains(Enumerable.Range(lastDay.Y, lastDay.Height - 1), y => bitmap.GetPixel(lastDay.X + lastDay.Width / 2, y).A != 0);
                }
            }
        }

        [Fact]
        public void AnEntryFillsItsDaysInTheRowsOfItsUserAndDeputy()
        {
            Load();
            // Demo entry 8: Wagner (3), 8 to 12 December, deputy Schmidt (2), cancel applied for.
            foreach (ulong user in new ulong[] { 3, 2 })
            {
                Assert.False(Holds(Cell(user, 12, 7), 8));
                // Range(8, 5) covers days 8 to 12. The checks on days 7 and 13 ensure that the
                // entry stops exactly at its ends in both the user's row and the deputy's row.
                Assert.True(Enumerable.Range(8, 5).All(day => Holds(Cell(user, 12, day), 8)));
                Assert.False(Holds(Cell(user, 12, 13), 8));
            }
            Assert.Contains("Christmas shopping (", Cell(3, 12, 10).ToolTipText);
            // unitAbove tracks the most recent unit header. It starts at -1, so a user row placed
            // before any unit fails the check.
            int unitAbove = -1;
            foreach (DataGridViewRow row in Grid.Rows)
            {
                if (row.HeaderCell.Tag is OrganisationalUnit)
                    unitAbove = ((OrganisationalUnit)row.HeaderCell.Tag).ID;
                else if (row.HeaderCell.Tag is User)
                    Assert.Equal(unitAbove, ((User)row.HeaderCell.Tag).OrgUnit.ID);
            }
        }

        [Fact]
        public void DeputyAndDismissedEntriesAreShownOnlyWhenAskedFor()
        {
            Load();
            // Demo entry 4: Schmidt (2), 20 to 24 October, deputy Wagner (3), dismissed.
            Assert.True(Holds(Cell(2, 10, 21), 4) && Holds(Cell(3, 10, 21), 4));
            Assert.DoesNotContain("Autumn holiday", Cell(2, 10, 21).ToolTipText);
            // Before the flags are set, user 2's December cell, where user 2 is deputy for entry
            // 8, does not show that entry.
            Assert.DoesNotContain("Christmas shopping", Cell(2, 12, 10).ToolTipText);

            _timeLine.ShowDismissed = true;
            _timeLine.ShowSubstitutions = true;
            // RefreshCalendarEntries applies the two flags without a full reload.
            _timeLine.RefreshCalendarEntries();
            Assert.Contains("Autumn holiday", Cell(2, 10, 21).ToolTipText);
            // The deputy's cell for entry 4 does not name the absent user, while user 2's December
            // cell as deputy does name user 3.
            Assert.DoesNotContain("Schmidt", Cell(3, 10, 21).ToolTipText);
            Assert.Contains("Wagner", Cell(2, 12, 10).ToolTipText);
        }

        [Fact]
        public void WeekendsAndHolidaysAreFreeDays()
        {
            Load();
            // Exactly one of the days 1 to 7 is a Saturday. Adding two days gives the Monday, at
            // most 9 March, which is still in March.
            DateTime saturday = Enumerable.Range(1, 7).Select(d => new DateTime(_year, 3, d)).First(d => d.DayOfWeek == DayOfWeek.Saturday);
            // The first holiday of user 4 that falls on a weekday this year, so its colour cannot
            // come from the weekend rule.
            DateTime holiday = _manager.GetHolidayListOfUser(new User { ID = 4 }).Select(cd => cd.GetHolidayValue(_year))
                                       .First(d => d.DayOfWeek != DayOfWeek.Saturday && d.DayOfWeek != DayOfWeek.Sunday);
            Assert.Equal(_timeLine.FreeDayColor, Cell(4, saturday.Month, saturday.Day).Style.BackColor);
            Assert.Equal(_timeLine.WorkDayColor, Cell(4, saturday.Month, saturday.Day + 2).Style.BackColor);
            Assert.Equal(_timeLine.FreeDayColor, Cell(4, holiday.Month, holiday.Day).Style.BackColor);
        }
    }
}
