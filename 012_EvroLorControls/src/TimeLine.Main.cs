/*
 * Holds the time line's state and builds its grid. The constructor creates the entry list and then
 * calls CreateHeader, which makes the day columns. AddUserRow puts each user row into the block of
 * that user's unit. Columns and row headers keep their date, unit, date bar or user in Tag, and
 * the painting and menu code reads these back by type. Row captions come from UserRowText, so
 * after SurnameFirst or the personal number flag changes, RefreshPersonalNumberView must run to
 * rewrite them.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

using EvroLor.AbsenceManagement;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.Controls
{
    /// <summary>
    /// The time line's state, its events and the building of its columns and user rows; the other
    /// parts (TimeLine.cs, .2 ... .8) fill and draw the rows.
    /// </summary>
    public partial class TimeLine : UserControl
    {
        private AbsenceManager _manager;
        private List<AbsenceUser> users = new List<AbsenceUser>();
        private UserList allUsers = new UserList();
        private OrganisationalUnitList orgUnits = new OrganisationalUnitList();
        private CalendarEntryList calEntries;
        private Datelist _officialHolidays = new Datelist();
        /// <summary>
        /// startDate and endDate bound the day columns, both days included; CreateHeader uses only
        /// their date parts.
        /// </summary>
        private DateTime startDate;
        private DateTime endDate;

        private bool _autoLoad;
        /// <summary>
        /// While set, RefreshGraphics skips the repaint, so many changes cost a single redraw
        /// later.
        /// </summary>
        private bool _massUpdate;
        private bool _isInFullReload;
        /// <summary>
        /// AddUserRow repaints the day colours of a row that already exists only while this is set;
        /// new rows are always painted.
        /// </summary>
        private bool refreshColors;
        private bool _surnameFirst;
        private string _userFilter = string.Empty;

        private bool _showBirthdays;
        private bool _showJubilees;
        private bool _showAvailability;
        private bool _showSubs;
        private bool _showDismissed;
        private bool _showProjects;
        private bool _showPersonalNr;
        private bool _showCommentMarkers;
        private bool _markEntryAndExpiry;
        private bool _calcApplicatedAvailability;
        private bool _calcHalfDaysAvailability;
        public bool bHideEntryLabels;

        private Color _workDayColor = Color.White;
        private Color _freeDayColor = Color.LightGray;
        private Color _lineColor = Color.FromArgb(170, 170, 170);
        private Color _selectionLineColor = Color.Blue;
        private readonly Font _entryFont = new Font("Calibri", 8F);
        private readonly Font _availabilityFont = new Font("Calibri", 8F, FontStyle.Bold);
        /// <summary>
        /// Used for column width, row height and the week label positions alike, so changing it
        /// keeps header labels and cells aligned.
        /// </summary>
        private readonly int _cellSize = 22;

        private DataGridViewCell prevSelectedCell;
        private DataGridViewCell fCell;
        private bool preventVerticalScroll;
        private bool _canMoveEntry;
        /// <summary>
        /// While set, the paint handler draws the position lines for the entry being moved instead
        /// of the selected cell.
        /// </summary>
        private bool _doMoveEntry;
        private DataGridViewCell _moveCell;
        private CalendarEntry _moveEntry;
        private CalendarEntryList _moveEntryList;
        private DateTime? _beginDate;
        private DateTime? _endDate;
        private bool _canResizeEntry;
        private bool _doResizeEntry;
        private ulong _resizeID;
        private CalendarEntry _resizeEntry;
        private CalendarEntryList _resizeEntryList;

        public event SelectedUserChangedHandler SelectedUserChanged;
        public event GetUserAvailabilityHandler GetUseravailability;
        public event OpenUserEntriesHandler OpenUserEntries;
        public event UserDoubleClickHandler UserDoubleClick;
        public event PrintCalendarHandler PrintCalendar;
        public event AddDatebarHandler AddDatebar;
        public event EditDatebarHandler EditDatebar;
        public event AddDatebarEntryHandler AddDatebarEntry;
        public event EditDatebarEntryHandler EditDatebarEntry;
        public event DeleteDatebarEntryHandler DeleteDatebarEntry;
        public event HideDatebarHandler HideDatebar;
        public event ApproveEntryHandler ApproveEntry;
        public event DeleteEntryHandler CancelEntry;
        public event CancelSeriesEntryHandler CancelSeries;
        public event DismissEntryHandler DismissEntry;
        public event ShowOvertimeDetailsHandler ShowOvertimeDetails;
        public event SetEntryHandler SetEntry;
        public event SendApplicationHandler SendApplication;
        public event AddNewUserToUnitEventHandler AddNewUserToUnit;
        public event DeleteUserFromUnitEventHandler DeleteUserFromUnit;
        public event ShowUnitPropertiesEventHandler ShowUnitProperties;
        public event PrintApplicationFormHandler PrintApplicationForm;
        public event PropertiesSelectedHandler PropertiesSelected;
        public event DateRangeChangeHandler DateRangeChanged;
        public event RefreshEventHandler RefreshView;

        public TimeLine()
        {
            // Must run first, because CreateHeader and addScrollListener use dgTimeLine and
            // pnlTimeLineHeader.
            InitializeComponent();
            CalEntries = new CalendarEntryList();
            YearsDate = DateTime.Today;
            CreateHeader();
            // Ties horizontal scrolling to a repaint so the drawn bars move with the columns.
            addScrollListener(dgTimeLine);
        }

        /// <summary>
        /// User rows show "surname, first name" instead of "first name surname".
        /// </summary>
        public bool SurnameFirst
        {
            get { return _surnameFirst; }
            set { _surnameFirst = value; }
        }

        /// <summary>
        /// One column per day from StartDate to EndDate, its date in Tag and HeaderCell.Tag, and a
        /// label per calendar week in the header panel. Columns that already show the range stay,
        /// so the rows keep their cells.
        /// </summary>
        private void CreateHeader()
        {
            // Both ends count, so a start on a Monday and an end on the next Sunday give 6 + 1 = 7
            // columns.
            int days = (endDate.Date - startDate.Date).Days + 1;
            dgTimeLine.GridColor = _lineColor;
            // The same count and the same first date mean the same range, so the existing columns,
            // and the cells of existing rows, are kept.
            if (dgTimeLine.Columns.Count == days && dgTimeLine.Columns[0].Tag is DateTime && (DateTime)dgTimeLine.Columns[0].Tag == startDate.Date)
                return;

            dgTimeLine.Columns.Clear();
            pnlTimeLineHeader.Controls.Clear();
            var columns = new DataGridViewColumn[days];
            for (int i = 0; i < days; i++)
            {
                DateTime day = startDate.Date.AddDays(i);
                var col = new DataGridViewTextBoxColumn
                {
                    Width = _cellSize,
                    ReadOnly = true,
                    SortMode = DataGridViewColumnSortMode.NotSortable,
                    Tag = day
                };
                col.HeaderCell.Tag = day;
                // Gives the first two letters of the culture's day abbreviation above the day
                // number, for example "Mo" and "5" on two lines.
                col.HeaderCell.Value = day.ToString("ddd").Substring(0, 2) + Environment.NewLine + day.Day;
                if (day.DayOfWeek == DayOfWeek.Saturday || day.DayOfWeek == DayOfWeek.Sunday)
                    col.HeaderCell.Style.BackColor = _freeDayColor;
                columns[i] = col;
                // A week label starts at the first column and at every Monday, so a range that
                // begins mid-week still has a label for its first part.
                if (i == 0 || day.DayOfWeek == DayOfWeek.Monday)
                {
                    int week = CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(day, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
                    pnlTimeLineHeader.Controls.Add(new Label
                    {
                        Text = Properties.Resources.WORD_CalendarWeek + " " + week,
                        Location = new Point(i * _cellSize, 0),
                        Size = new Size((7 - ((int)day.DayOfWeek + 6) % 7) * _cellSize, pnlTimeLineHeader.Height),
                        BorderStyle = BorderStyle.FixedSingle
                    });
                }
            }
            // All columns are added in one call rather than one at a time.
            dgTimeLine.Columns.AddRange(columns);
            // The panel gets the full width of all columns, so the labels line up with the day
            // cells.
            pnlTimeLineHeader.Width = days * _cellSize;
        }

        /// <summary>
        /// Adds a row for the user below the rows of his unit (after its date bars and members),
        /// or at the end when his unit has no row; a user already shown there keeps his row and
        /// gets his day colours again only with refreshColors.
        /// </summary>
        private void AddUserRow(AbsenceUser user, bool GlobalSettingSchichten)
        {
            int index = -1;
            bool inUnit = false;
            // One pass both looks for an existing row and tracks where a new row would go.
            foreach (DataGridViewRow r in dgTimeLine.Rows)
            {
                User rowUser = r.HeaderCell.Tag as User;
                // Rows match on ID, user type and unit, so the same user in two units gets two
                // rows.
                if (rowUser != null && rowUser.ID == user.ID && rowUser.UserType == user.UserType && rowUser.OrgUnit.ID == user.OrgUnit.ID)
                {
                    if (refreshColors)
                        PaintUserRowDays(user, r, GlobalSettingSchichten);
                    return;
                }
                // inUnit turns on at the user's unit row and off at the next unit row; meanwhile
                // index follows each row, ending just after the unit's last row. Example: rows
                // UnitA, bar, user1, UnitB with the user in UnitA give index 3, before UnitB.
                if (r.HeaderCell.Tag is OrganisationalUnit)
                    inUnit = ((OrganisationalUnit)r.HeaderCell.Tag).ID == user.OrgUnit.ID;
                if (inUnit)
                    index = r.Index + 1;
            }

            var row = new DataGridViewRow();
            // Gives one cell per current column, so the header must already be built.
            row.CreateCells(dgTimeLine);
            row.Height = _cellSize;
            row.HeaderCell.Tag = user;
            row.HeaderCell.Value = UserRowText(user);
            // If no row of the user's unit was found, the row goes to the end.
            if (index < 0)
                index = dgTimeLine.Rows.Count;
            dgTimeLine.Rows.Insert(index, row);
            // A new row gets its day colours right away, whatever refreshColors says.
            PaintUserRowDays(user, dgTimeLine.Rows[index], GlobalSettingSchichten);
        }

        private string UserRowText(User u)
        {
            // Gives "SurName, FirstName" or "FirstName SurName".
            string name = _surnameFirst ? u.SurName + ", " + u.FirstName : u.FirstName + " " + u.SurName;
            // The personal number is added in brackets only when the flag is set and the number is
            // not empty.
            if (_showPersonalNr && !string.IsNullOrEmpty(u.PersonalNumber))
                name += " (" + u.PersonalNumber + ")";
            return name;
        }

        /// <summary>
        /// Writes the user rows' captions again, after SurnameFirst or ShowPersonalNr changed.
        /// </summary>
        public void RefreshPersonalNumberView()
        {
            foreach (DataGridViewRow r in dgTimeLine.Rows)
            {
                // Rows of units and date bars have no User in Tag and keep their caption.
                User u = r.HeaderCell.Tag as User;
                if (u != null)
                    r.HeaderCell.Value = UserRowText(u);
            }
        }
    }
}
