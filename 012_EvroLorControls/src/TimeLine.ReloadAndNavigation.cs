/*
 * Rebuilds, navigates and paints a DataGridView timeline. Each row's header Tag is a user or an
 * organisational unit, and each day column carries a DateTime in its header Tag. FullReload
 * remembers the current user and date, rebuilds header, rows and entries in a fixed order, then
 * puts the current cell back. The Selected* properties read dgTimeLine.SelectedCells and return
 * distinct users, dates or entries. JumpToDate, SelectEntry and ScrollToOrganizationalUnit scroll
 * the grid, the last two through GoToCell. The Draw* methods paint bars, markers and a crosshair
 * over cells located with GetCellDisplayRectangle, and _isInFullReload keeps the selection handler
 * quiet during a rebuild.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Drawing.Drawing2D;
using System.Linq;
using DevComponents.DotNetBar;
using DevComponents.DotNetBar.Controls;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.Controls
{
    public partial class TimeLine : UserControl
    {
        #region Eigenschaften

        /// <summary>
        /// Takes one calendar entry out of every user row's cells and rebuilds each affected cell's
        /// tooltip. A cell is touched only if its Tag list holds an entry with the same ID. Its
        /// tooltip is first reset to the base text for that user and column date, then text for the
        /// remaining entries is appended.
        /// </summary>
        private void RemoveCalentryCells(CalendarEntry ce)
        {
            foreach (DataGridViewRow r in dgTimeLine.Rows)
            {
                AbsenceUser rowUser = r.HeaderCell.Tag as AbsenceUser;
                // Rows whose header Tag is not an AbsenceUser, such as organisational unit rows,
                // hold no per-user entries and are skipped.
                if (rowUser == null)
                {
                    continue;
                }

                foreach (DataGridViewCell dgvc in r.Cells)
                {
                    if (dgvc.Tag is CalendarEntryList)
                    {
                        CalendarEntryList cel = (CalendarEntryList)dgvc.Tag;
                        if (cel.Any(tmpe => tmpe.ID == ce.ID))
                        {
                            // The tooltip is reset before the removal so it is rebuilt from
                            // scratch and no text of the removed entry survives.
                            dgvc.ToolTipText = CreateCellBaseString(rowUser, (DateTime)dgTimeLine.Columns[dgvc.ColumnIndex].HeaderCell.Tag);

                            // RemoveAll drops every entry with that ID, so duplicates of the same
                            // entry in one cell disappear together.
                            cel.RemoveAll(tmpe => tmpe.ID == ce.ID);

                            if (cel.Count == 0)
                            {
                                // With a null Tag the cell fails the "is CalendarEntryList"
                                // checks, so SelectedEntries and this method treat it as empty.
                                // Its tooltip stays the base text set above.
                                dgvc.Tag = null;
                            }
                            else
                            {
                                CalendarEntryList tmpCel = new CalendarEntryList();
                                // Only entries that EntryIsShownAtUser accepts for this row's user
                                // contribute tooltip text. The others stay in the cell's Tag list
                                // but are not described.
                                tmpCel.AddRange(cel.FindAll(tmpe => EntryIsShownAtUser(tmpe, rowUser)));
                                switch (tmpCel.Count)
                                {
                                    // If no remaining entry is shown for this user, the tooltip
                                    // stays the base text alone.
                                    case 0:
                                        dgvc.ToolTipText += "";
                                        break;
                                    case 1:
                                        dgvc.ToolTipText += CreateEntryTooltipString(tmpCel[0], rowUser);
                                        // The comment is added, wrapped at 80 characters, only if
                                        // it is non-empty and the entry type is not restricted by
                                        // authorization.
                                        if (!string.IsNullOrEmpty(tmpCel[0].Comment) && !tmpCel[0].Type.IsRestrictedByAuthorization)
                                        {
                                            dgvc.ToolTipText += Environment.NewLine + tmpCel[0].Comment.Wrap(80);
                                        }
                                        break;
                                    default:
                                        // Several visible entries are joined on one line, e.g. two
                                        // entries give "text1 / text2", and comments are left out
                                        // in this case.
                                        dgvc.ToolTipText += string.Join(" / ", tmpCel.ConvertAll(tmpe => CreateEntryTooltipString(tmpe, rowUser))); ;
                                        break;
                                }
                            }
                        }
                    }
                }
            }
        }


        /// <summary>
        /// A null assignment is replaced by an empty list, so the event subscriptions and later
        /// reads never see null. The list's add and remove events are wired to CalendarEntryAdded
        /// and CalendarEntryRemoved, and the entries are redrawn at once only when _autoLoad is
        /// set.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]

        public CalendarEntryList CalEntries {
            get {
                return calEntries;
            }
            set {
                calEntries = value;
                if (calEntries == null) {
                    calEntries = new CalendarEntryList();
                }
                calEntries.EintragHinzugefuegt += CalendarEntryAdded;
                calEntries.EintragEntfernt += CalendarEntryRemoved;
                if (_autoLoad) {
                    RefreshCalendarEntries();
                }
            }
        }

        /// <summary>
        /// Only stores the holiday list; setting it here neither rebuilds nor redraws the grid.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Datelist OfficialHolidays {
            get {
                return _officialHolidays;
            }
            set {
                _officialHolidays = value;
            }
        }

        /// <summary>
        /// Assumes one column per consecutive day starting at StartDate, e.g. StartDate 1 January
        /// and index 31 give 1 February.
        /// </summary>
        public DateTime ColumnIndexToDate(int ColumnIndex)
        {
            return StartDate.AddDays(ColumnIndex);
        }

        /// <summary>
        /// Returns null while the grid has no displayed cell, e.g. when it has no rows.
        /// </summary>
        public DateTime? GetFirstDisplayedDate()
        {
            var fc = dgTimeLine.FirstDisplayedCell;
            if (fc == null) { return null; }
            return ColumnIndexToDate(fc.ColumnIndex);
        }
        // Kompletter neuaufbau der Maske, löscht alle Einstellungen
        // nur nötig, wenn die grundsätzliche Datumsmarkierung verrutscht
        public void FullReload()
        {
            // While this flag is set, dgTimeLine_SelectionChanged returns at once, so the
            // rebuild's own selection changes raise no SelectedUserChanged.
            _isInFullReload = true;
            // Drawing stays suspended until ResumeDrawing at the end of the method, so the rebuild
            // steps are not painted one by one.
            ControlHelper.SuspendDrawing(dgTimeLine);
            // Aktuelle Auswahl merken
            User selectedUser = null;

            // 1 January 1900 serves as "no date"; it is only used when a user row was current.
            DateTime selectedDate = new DateTime(1900, 1, 1);

            if (dgTimeLine.CurrentCell!=null)
            {
                DataGridViewCell selectedCell = dgTimeLine.CurrentCell;
                DataGridViewRowHeaderCell rhc = dgTimeLine.Rows[selectedCell.RowIndex].HeaderCell;
                // Only a user row is remembered; if the current cell is on an organisational unit
                // row, selectedUser stays null and no position is restored.
                if (rhc.Tag is User)
                {
                    selectedUser = (User)rhc.Tag;
                    selectedDate = (DateTime)dgTimeLine.Columns[selectedCell.ColumnIndex].HeaderCell.Tag;
                }
                dgTimeLine.CurrentCell = dgTimeLine[0, 0];
            }

            CreateHeader();

            RefreshMonthLabel();

            // Rows are cleared here only when there are no organisational units.
            if (orgUnits.Count == 0)
            {
                dgTimeLine.Rows.Clear();
            }

            // Units must be loaded before users, then entries, then graphics, because each step
            // fills the rows the next one works on.
            LoadOrganisationalUnitList();
            LoadUserList();
            RefreshCalendarEntries();
            RefreshGraphics();
            // The flag is cleared before the current cell is restored, so the restore and the
            // explicit handler call below are handled normally.
            _isInFullReload = false;

            // Wieder springen, wo die Maus vor dem Forceupdate gestanden hat
            if (selectedUser!=null)
            {
                // If the user or the date is no longer present, the index stays 0, so the current
                // cell falls back to the first row or the first column.
                int uRow = 0;
                int dCol = 0;
                foreach (DataGridViewRow r in dgTimeLine.Rows)
                {
                    if (r.HeaderCell.Tag is User)
                    {
                        if (((User)r.HeaderCell.Tag).ID == selectedUser.ID)
                        {
                            uRow = r.Index;
                            break;
                        }
                    }
                }
                foreach (DataGridViewColumn col in dgTimeLine.Columns)
                {
                    if (col.HeaderCell.Tag is DateTime)
                    {
                        if ((DateTime)col.HeaderCell.Tag == selectedDate)
                        {
                            dCol = col.Index;
                            break;
                        }
                    }
                }
                // The indexer would fail on an empty grid, so the restore is skipped when the
                // rebuild produced no rows.
                if (dgTimeLine.Rows.Count > 0)
                {
                    dgTimeLine.CurrentCell = dgTimeLine[dCol, uRow];
                }
            }

            ControlHelper.ResumeDrawing(dgTimeLine);
            // The handler is called directly so SelectedUserChanged is raised once after the
            // rebuild whenever exactly one row cell is selected.
            dgTimeLine_SelectionChanged(null, null);
        }

        /// <summary>
        /// Runs the same rebuild sequence as FullReload while refreshColors is true. It does not
        /// save or restore the current cell, suspend drawing or set _isInFullReload.
        /// </summary>
        public void FullReloadWithColors()
        {
            refreshColors = true;

            CreateHeader();

            RefreshMonthLabel();

            if (orgUnits.Count == 0) { dgTimeLine.Rows.Clear(); }

            LoadOrganisationalUnitList();
            LoadUserList();
            RefreshCalendarEntries();
            RefreshGraphics();

            refreshColors = false;
        }


        #endregion Eigenschaften

        // Gibt die Benutzer der aktuell markierten Zellen zurück
        public List<AbsenceUser> SelectedUsers {
            // Collects the users of all selected cells, one per ID, in the order their cells
            // appear in SelectedCells. The header Tag must be a User and is then cast to
            // AbsenceUser.
            get {
                List<AbsenceUser> retval = new List<AbsenceUser>();

                AbsenceUser au;
                bool found = false;
                // Schleife über alle markierten Zellen
                foreach (DataGridViewCell dgvc in dgTimeLine.SelectedCells)
                {
                    if (dgTimeLine.Rows[dgvc.RowIndex].HeaderCell.Tag is User)
                    {
                        // The flag is reset for every cell, so each user is compared with the list
                        // built so far and added only once.
                        found = false;
                        au = (AbsenceUser)dgTimeLine.Rows[dgvc.RowIndex].HeaderCell.Tag;
                        foreach (AbsenceUser au2 in retval)
                        {
                            if (au.ID == au2.ID)
                            {
                                found = true;
                                break;
                            }
                        }
                        if (!found)
                        {
                            retval.Add(au);
                        }
                    }
                }

                return retval;
            }
        }

        public List<DateTime> SelectedDates {
            get {
                // Collects the distinct dates of the selected cells' columns from the column Tag,
                // not the header Tag, and returns them in ascending order.
                List<DateTime> retval = new List<DateTime>();
                bool found = false;
                // Schleife über alle markierten Zellen

                foreach (DataGridViewCell dgvc in dgTimeLine.SelectedCells)
                {
                    // Only columns whose Tag has exactly the type DateTime count as day columns.
                    if (dgTimeLine.Columns[dgvc.ColumnIndex].Tag.GetType() == typeof(DateTime))
                    {
                        found = false;

                        foreach (DateTime dt in retval)
                        {
                            if (dt == (DateTime)dgTimeLine.Columns[dgvc.ColumnIndex].Tag)
                            {
                                found = true;
                                break;
                            }
                        }

                        if (!found)
                        {
                            retval.Add((DateTime)dgTimeLine.Columns[dgvc.ColumnIndex].Tag);
                        }
                    }
                }
                // Sorting makes the result chronological regardless of the order in which the
                // cells were selected.
                retval.Sort();
                return retval;
            }
        }

        public IEnumerable<CalendarEntry> SelectedEntries {
            get {
                // Gathers the entries stored in the selected cells' Tag lists, one per ID, in
                // first-found order. Cells with a null Tag contribute nothing.
                List<CalendarEntry> retval = new List<CalendarEntry>();
                foreach (DataGridViewCell dgvc in dgTimeLine.SelectedCells)
                {
                    if (dgvc.Tag is CalendarEntryList)
                    {
                        foreach (CalendarEntry ce in (CalendarEntryList)dgvc.Tag)
                        {
                            if (!retval.Any(ee => ee.ID == ce.ID))
                            {
                                retval.Add(ce);
                            }
                        }
                    }
                }
                return retval;
            }
        }

        // Sucht nach dem angegebenen Datum und scrollt es an den Anfang des Controls
        public void JumpToDate(DateTime d, bool centerDate = false, bool selectCell = false)
        {
            // Scrolls to the first day column whose date is on or after d. If d lies after the
            // last column, the loop finds nothing and the grid does not move.
            foreach (DataGridViewColumn dc in dgTimeLine.Columns)
            {
                if (dc.HeaderCell.Tag is DateTime)
                {
                    DateTime hd = (DateTime)(dc.HeaderCell.Tag);
                    if (hd >= d)
                    {
                        // The index comes from the difference of DayOfYear values against column
                        // 0, not from dc.Index. For example, column 0 on 1 January (day 1) and a
                        // target of 10 February (day 41) give index 40, which matches only when
                        // the columns are consecutive days within one year.
                        int colIndex = hd.DayOfYear - ((DateTime)dgTimeLine.Columns[0].HeaderCell.Tag).DayOfYear;
                        if (centerDate)
                        {
                            // Centering moves the target a quarter of the visible columns away
                            // from the left edge: with 20 displayed columns, index 40 becomes 35.
                            // The result is clamped at 0.
                            colIndex = Math.Max(0, colIndex - dgTimeLine.DisplayedColumnCount(false) / 4);
                        }
                        dgTimeLine.FirstDisplayedScrollingColumnIndex = colIndex;
                        if (selectCell)
                        {
                            // Without a usable current cell, the first user row is chosen; the
                            // loop stops before the last row and skips organisational unit rows.
                            if (dgTimeLine.CurrentCell == null || dgTimeLine.CurrentCell.ColumnIndex == 0)
                            {
                                for (int i = 0; i < dgTimeLine.Rows.Count - 1; i++)
                                {
                                    if (dgTimeLine.Rows[i].HeaderCell.Tag is User)
                                    {
                                        dgTimeLine.CurrentCell = dgTimeLine[colIndex, i];
                                        break;
                                    }
                                }
                            }
                            else
                            {
                                // Otherwise the current row is kept and only the column moves to
                                // the target date.
                                dgTimeLine.CurrentCell = dgTimeLine[colIndex, dgTimeLine.CurrentCell.RowIndex];
                            }
                        }
                        // Only the first matching column is used.
                        break;
                    }
                }
            }
        }


        /// <summary>
        /// Selects the cell for the entry's user on the entry's start date, switching the displayed
        /// year first if needed.
        /// </summary>
        public void SelectEntry(CalendarEntry ce)
        {
            // Neue Auswahl
            dgTimeLine.ClearSelection();

            // Keeps only the year, month and day of the start, dropping any time of day.
            DateTime ceDate = new DateTime(ce.EntryStart.Date.Year, ce.EntryStart.Date.Month, ce.EntryStart.Date.Day);
            // Wenn das Jahr für den Eintrag nicht angezeigt wird, wird es geändert
            if (YearsDate.Year != ce.EntryStart.Date.Year)
            {
                // The timeline is moved to 1 January of the entry's year, and DateRangeChanged is
                // called with the current startDate and endDate fields.
                YearsDate = new DateTime(ceDate.Year, 1, 1);
                DateRangeChanged(startDate, endDate);
            }


            // When no row or no date matches, the indices keep their initial 0, so GoToCell
            // targets column 0 and row 0.
            int RowIndex = 0;
            int ColIndex = 0;
            DateTime logDate = ce.EntryStart.Date;
            foreach (DataGridViewRow r in dgTimeLine.Rows)
            {
                if (r.HeaderCell.Tag is User)
                {
                    if (((User)r.HeaderCell.Tag).ID == ce.User.ID)
                    {
                        RowIndex = r.Index;
                        foreach (DataGridViewColumn c in dgTimeLine.Columns)
                        {
                            // Columns whose header Tag is null or not a DateTime are skipped, and
                            // the match must be the exact date.
                            if (c.HeaderCell.Tag != null && c.HeaderCell.Tag.GetType() == typeof(DateTime) && (DateTime)c.HeaderCell.Tag == logDate)
                            {
                                ColIndex = c.Index;
                                break;
                            }
                        }
                        break;
                    }
                }
            }
            if (ColIndex > -1 && RowIndex > -1)
            {
                GoToCell(ColIndex, RowIndex, true, true);
            }
        }

        /// <summary>
        /// Scrolls to the row of the unit with the same ID and selects it. The horizontal position
        /// stays at the first displayed column, and no centering offset is applied. A null unit
        /// does nothing.
        /// </summary>
        public void ScrollToOrganizationalUnit(OrganisationalUnit ou)
        {
            if (ou == null) { return; }
            // Zur Abteilung in der Icalendaransicht scrollen
            foreach (DataGridViewRow r in dgTimeLine.Rows)
            {
                if (r.HeaderCell.Tag is OrganisationalUnit)
                {
                    if (((OrganisationalUnit)r.HeaderCell.Tag).ID == ou.ID)
                    {
                        GoToCell(dgTimeLine.FirstDisplayedScrollingColumnIndex, r.Index, false, true);
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Scrolls so the target cell is on screen, optionally with a margin, and optionally makes
        /// it the current cell. A hidden column or row stops the method before anything is scrolled
        /// or selected.
        /// </summary>
        private void GoToCell(int colIndex, int rowIndex, bool prettify, bool selectCell)
        {

            if (!dgTimeLine.Columns[colIndex].Visible || !dgTimeLine.Rows[rowIndex].Visible)
            {
                return;
            }
            // The whole control is suspended, not only the grid, and is resumed at the end of the
            // method.
            EvroLor.Controls.ControlHelper.SuspendDrawing(this);

            bool gotCols = dgTimeLine.Columns.Count > 0;
            bool gotRows = dgTimeLine.Rows.Count > 0;

            if (gotCols)
            {
                // With prettify, the target lands 7 columns from the left edge, e.g. column 20
                // gives first displayed column 13. The value is clamped to 0..Columns.Count-1.
                int colScrollValue = (Math.Max(0, Math.Min(prettify ? colIndex - 7 : colIndex, dgTimeLine.Columns.Count - 1)));
                dgTimeLine.FirstDisplayedScrollingColumnIndex = colScrollValue;
            }
            if (gotRows)
            {
                // With prettify, the target row lands a fifth of the visible rows down, e.g. 25
                // visible rows and row 50 give first displayed row 45. The value is clamped like
                // the column.
                int rowScrollValue = (Math.Max(0, Math.Min(prettify ? rowIndex - dgTimeLine.DisplayedRowCount(false) / 5 : rowIndex, dgTimeLine.Rows.Count - 1)));
                dgTimeLine.FirstDisplayedScrollingRowIndex = rowScrollValue;
            }

            if (selectCell && gotCols && gotRows)
            {
                // Setting Selected adds to any existing selection; SelectEntry clears the
                // selection beforehand.
                dgTimeLine[colIndex, rowIndex].Selected = true;
                dgTimeLine.CurrentCell = dgTimeLine[colIndex, rowIndex];
            }

            ControlHelper.ResumeDrawing(this);
        }

        #region Properties

        /// <summary>
        /// Color.Empty is ignored, so the previous color stays; the same rule applies to the other
        /// color properties below. Setting a color does not trigger a redraw.
        /// </summary>
        public Color WorkDayColor {
            get { return _workDayColor; }
            set
            {
                if (value != Color.Empty)
                {
                    _workDayColor = value;
                }
            }
        }

        public Color FreeDayColor {
            get { return _freeDayColor; }
            set
            {
                if (value != Color.Empty)
                {
                    _freeDayColor = value;
                }
            }
        }

        public Color LineColor {
            get { return _lineColor; }
            set
            {
                if (value != Color.Empty)
                {
                    _lineColor = value;
                }
            }
        }

        public Color SelectionLineColor {
            get { return _selectionLineColor; }
            set
            {
                if (value != Color.Empty)
                {
                    _selectionLineColor = value;
                }
            }
        }

        /// <summary>
        /// Filters the rows only when the text actually changed and users are already loaded.
        /// Otherwise the value is just stored.
        /// </summary>
        public string UserFilter {
            get { return _userFilter; }
            set
            {
                string oldvalue = _userFilter;
                _userFilter = value;
                if (oldvalue != _userFilter && users.Count > 0)
                {
                    FilterUsers(_userFilter);
                }
            }
        }

        /// <summary>
        /// Like most flags below, the grid is redrawn through RefreshGraphics only when the value
        /// changes.
        /// </summary>
        public bool ShowSubstitutions {
            get { return _showSubs; }
            set
            {
                if (value != _showSubs)
                {
                    _showSubs = value;
                    RefreshGraphics();
                }
            }
        }

        public bool ShowProjects {
            get { return _showProjects; }
            set
            {
                // This setter redraws on every assignment, even when the value is unchanged.
                _showProjects = value;
                RefreshGraphics();

            }
        }

        public bool ShowPersonalNr {
            get { return _showPersonalNr; }
            set
            {
                if (value != _showPersonalNr)
                {
                    _showPersonalNr = value;
                    // The personal number setting updates the row headers through
                    // RefreshPersonalNumberView rather than redrawing the graphics.
                    RefreshPersonalNumberView();
                }
            }
        }

        public bool ShowDismissed {
            get { return _showDismissed; }
            set
            {
                if (value != _showDismissed)
                {
                    _showDismissed = value;
                    RefreshGraphics();
                }
            }
        }

        public bool MarkEntryAndExpiry {
            get { return _markEntryAndExpiry; }
            set
            {
                if (value != _markEntryAndExpiry)
                {
                    _markEntryAndExpiry = value;
                    RefreshGraphics();
                }
            }
        }

        public bool ShowBirthdays {
            get { return _showBirthdays; }
            set
            {
                if (value != _showBirthdays)
                {
                    _showBirthdays = value;
                    RefreshGraphics();
                }
            }
        }

        public bool ShowJubilees {
            get { return _showJubilees; }
            set
            {
                if (value != _showJubilees)
                {
                    _showJubilees = value;
                    RefreshGraphics();
                }
            }
        }

        public bool ShowCommentMarkers {
            get { return _showCommentMarkers; }
            set
            {
                if (value != _showCommentMarkers)
                {
                    _showCommentMarkers = value;
                    RefreshGraphics();
                }
            }
        }

        #endregion

        #region Events

        /// <summary>
        /// Ignored during FullReload. It reports only when exactly one cell is selected and that
        /// cell is in a row (RowIndex above -1). For organisational unit rows, the "as" cast passes
        /// null to SelectedUserChanged.
        /// </summary>
        private void dgTimeLine_SelectionChanged(object sender, EventArgs e)
        {
            if (_isInFullReload) { return; }

            if (dgTimeLine.SelectedCells.Count == 1 && dgTimeLine.SelectedCells[0].RowIndex > -1)
            {
                SelectedUserChanged(dgTimeLine.Rows[dgTimeLine.SelectedCells[0].RowIndex].HeaderCell.Tag as AbsenceUser);
            }
        }

        /// <summary>
        /// Hatches the displayed day cells of a user row that lie before the entry date, then those
        /// after the retirement date. In each pass, the first matching cell starts the rectangle
        /// and every later match widens it by its own width.
        /// </summary>
        private void DrawMarksForEntryAndExpiry(DataGridViewRow r, Graphics g)
        {
            if (!(r.HeaderCell.Tag is User))
            {
                return;
            }
            System.Drawing.Drawing2D.HatchBrush hb = new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.NarrowHorizontal, Color.DarkGray, Color.Transparent);

            User u = (User)r.HeaderCell.Tag;

            // The start value is overwritten by the first day column, so it only matters if no
            // column is a day column.
            DateTime colDate = startDate;
            Rectangle cR = new Rectangle();
            bool first = false;

            for (int i = 0; i < dgTimeLine.Columns.Count; i++)
            {
                if (dgTimeLine.Columns[i].Tag.GetType() == typeof(DateTime))
                {
                    colDate = (DateTime)dgTimeLine.Columns[i].Tag;
                    Rectangle rect = dgTimeLine.GetCellDisplayRectangle(i, r.Index, true);
                    // Only displayed columns are measured, so the hatched area covers just the
                    // visible part of the range.
                    if (dgTimeLine.Columns[i].Displayed)
                    {
                        //Eintritt
                        if (colDate < u.EntryDate)
                        {
                            if (!first)
                            {
                                cR = new Rectangle(rect.X, rect.Y, rect.Width, rect.Height);
                                first = true;
                            }
                            else
                            {
                                cR.Width += rect.Width;
                            }
                        }
                    }
                }
            }
            // Shrinking by one pixel in width and height keeps the hatch inside the cells' outer
            // edge.
            cR.Height -= 1;
            cR.Width -= 1;
            g.FillRectangle(hb, cR);

            // The second pass restarts the merge so the retirement area is measured separately
            // from the entry area.
            colDate = startDate;
            first = false;
            for (int i = 0; i < dgTimeLine.Columns.Count; i++)
            {
                if (dgTimeLine.Columns[i].Tag.GetType() == typeof(DateTime))
                {
                    colDate = (DateTime)dgTimeLine.Columns[i].Tag;
                    Rectangle rect = dgTimeLine.GetCellDisplayRectangle(i, r.Index, true);
                    if (dgTimeLine.Columns[i].Displayed)
                    {
                        //Ende
                        if (colDate > u.RetirementDate)
                        {
                            if (!first)
                            {
                                cR = new Rectangle(rect.X, rect.Y, rect.Width, rect.Height);
                                first = true;
                            }
                            else
                            {
                                cR.Width += rect.Width;
                            }
                        }
                    }
                }
            }
            cR.Height -= 1;
            cR.Width -= 1;
            g.FillRectangle(hb, cR);
        }

        /// <summary>
        /// Draws a one-pixel crosshair in _selectionLineColor: a band across the full width at the
        /// current row and a band down the full height at the current column. Nothing is drawn on
        /// organisational unit rows, without a current cell, or when neither header is displayed.
        /// </summary>
        private void DrawCurrentPositionLines(Graphics g)
        {
            // Aktuelles Feld markieren
            DataGridViewCell _dgvc = dgTimeLine.CurrentCell;
            int x = 0;
            int y = 0;
            System.Drawing.Pen p = new System.Drawing.Pen(_selectionLineColor, 1);
            Rectangle r = new Rectangle();
            Rectangle rH = new Rectangle();
            Rectangle rV = new Rectangle();

            if (_dgvc != null && _dgvc.ColumnIndex > -1 && _dgvc.RowIndex > -1)
            {
                DataGridViewHeaderCell rHC = dgTimeLine.Rows[_dgvc.RowIndex].HeaderCell;
                DataGridViewHeaderCell cHC = dgTimeLine.Columns[_dgvc.ColumnIndex].HeaderCell;
                bool show = true;
                if (rHC.Tag is OrganisationalUnit)
                {
                    show = false;
                }
                if (show)
                {
                    if (cHC.Displayed && rHC.Displayed)
                    {
                        r = dgTimeLine.GetCellDisplayRectangle(_dgvc.ColumnIndex, _dgvc.RowIndex, false);
                        x = r.X;
                        y = r.Y;
                        // The bands start one pixel up and left of the cell so their outline lies
                        // on the cell's gridlines.
                        rH = new Rectangle(0, y - 1, dgTimeLine.Width, r.Height);
                        rV = new Rectangle(x - 1, 1, r.Width, dgTimeLine.Height);
                        g.DrawRectangle(p, rH);
                        g.DrawRectangle(p, rV);
                    }
                    else if (!cHC.Displayed && rHC.Displayed)
                    {
                        // When the column is scrolled away, only the row band is drawn, positioned
                        // from the row header cell's rectangle.
                        r = dgTimeLine.GetCellDisplayRectangle(rHC.ColumnIndex, rHC.RowIndex, false);
                        x = 0;
                        y = r.Y;
                        rH = new Rectangle(0, y - 1, dgTimeLine.Width, r.Height);
                        g.DrawRectangle(p, rH);
                    }
                    else if (cHC.Displayed && !rHC.Displayed)
                    {
                        // When the row is scrolled away, only the column band is drawn, positioned
                        // from the column header cell's rectangle.
                        r = dgTimeLine.GetCellDisplayRectangle(cHC.ColumnIndex, cHC.RowIndex, false);
                        x = r.X;
                        y = 0;
                        rV = new Rectangle(x - 1, 1, r.Width, dgTimeLine.Height);
                        g.DrawRectangle(p, rV);
                    }
                }
            }
        }

        /// <summary>
        /// Marks anniversaries in a user row, reading every column header Tag as a DateTime. Work
        /// anniversaries get a green 5-pixel triangle in the top-right corner, and birthdays get a
        /// red one in the bottom-left corner.
        /// </summary>
        private void DrawBirthdays(DataGridViewRow r, Graphics g)
        {
            if (!(r.HeaderCell.Tag is User))
            {
                return;
            }

            User u = (User)r.HeaderCell.Tag;

            Rectangle rect;

            foreach (DataGridViewColumn c in dgTimeLine.Columns)
            {
                DateTime cd = (DateTime)c.HeaderCell.Tag;

                // Dates on or before 1 January 1900 count as unset and get no marker.
                if (_showJubilees && u.EntryDate > new DateTime(1900, 1, 1))
                {
                    if (cd.Month == u.EntryDate.Month)
                    {
                        // Only month and day are compared, so an entry date of 15 March 2010 marks
                        // every 15 March column before the retirement date. A 29 February date
                        // matches only in leap years.
                        if (cd.Day == u.EntryDate.Day && cd < u.RetirementDate)
                        {
                            DataGridViewCell dgvc = dgTimeLine[c.Index, r.Index];
                            rect = dgTimeLine.GetCellDisplayRectangle(dgvc.ColumnIndex, dgvc.RowIndex, false);
                            // The triangle needs at least 6 pixels of cell width; narrower cells
                            // get no mark.
                            if (rect.Width >= 6)
                            {
                                Point[] ptc = new[] { new Point(rect.X + rect.Width - 1, rect.Y), new Point(rect.X + rect.Width - 6, rect.Y), new Point(rect.X + rect.Width - 1, rect.Y + 5) };
                                g.FillPolygon(Brushes.Green, ptc);
                            }
                        }
                    }
                }
                if (_showBirthdays && u.Birthday > new DateTime(1900, 1, 1))
                {
                    if (cd.Month == u.Birthday.Month)
                    {
                        if (cd.Day == u.Birthday.Day)
                        {
                            DataGridViewCell dgvc = dgTimeLine[c.Index, r.Index];
                            rect = dgTimeLine.GetCellDisplayRectangle(dgvc.ColumnIndex, dgvc.RowIndex, false);
                            // The birthday triangle needs a cell at least 5 pixels wide.
                            if (rect.Width >= 5)
                            {
                                Point[] ptb = new[] { new Point(rect.X, rect.Y + rect.Height - 1), new Point(rect.X + 5, rect.Y + rect.Height - 1), new Point(rect.X, rect.Y + rect.Height - 6) };
                                g.FillPolygon(Brushes.Red, ptb);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Paints one bar per calendar entry of an AbsenceUser row, limited to the visible columns.
        /// Each bar is built by merging the cell rectangles of the entry's days and is then trimmed
        /// for half days.
        /// </summary>
        private void DrawCalendarEntries(DataGridViewRow r, Graphics g)
        {
            if (!(r.HeaderCell.Tag is AbsenceUser))
            {
                return;
            }

            AbsenceUser au = (AbsenceUser)r.HeaderCell.Tag;

            // Erste sichtbare Spalte und letzte sichtbare Spalte finden
            int firstIndex = dgTimeLine.FirstDisplayedScrollingColumnIndex;
            // Walks right from the first displayed column while columns stay displayed. For
            // example, first column 10 with columns 11 to 30 displayed ends at 30, after stepping
            // back from 31. The walk stops at the last column if it is reached.
            int lastIndex = firstIndex;

            bool allcolumnsdisplayed = true;
            while (allcolumnsdisplayed)
            {
                lastIndex++;
                if (lastIndex > -1 && lastIndex < dgTimeLine.Columns.Count)
                {
                    allcolumnsdisplayed = dgTimeLine.Columns[lastIndex].Displayed;
                }
                if (lastIndex >= dgTimeLine.Columns.Count - 1)
                {
                    allcolumnsdisplayed = false;
                    break;
                }
                else if (!allcolumnsdisplayed)
                {
                    lastIndex--;
                }
            }

            DateTime firstDate = (DateTime)dgTimeLine.Columns[firstIndex].HeaderCell.Tag;

            // The clamp keeps lastIndex inside the column range before its header date is read.
            lastIndex = Math.Min(lastIndex, dgTimeLine.Columns.Count - 1);

            DateTime lastDate = (DateTime)dgTimeLine.Columns[lastIndex].HeaderCell.Tag;

            // Liste der für diesen Mitarbeiter sichtbaren Einträge holen
            CalendarEntryList dl = GetEntriesOfVisibleArea(r, firstIndex, lastIndex);
            int diff = 0;
            foreach (CalendarEntry ce in dl)
            {
                Rectangle _r = new Rectangle();
                bool first = false;
                for (int j = firstIndex; j <= lastIndex; j++)
                {
                    Rectangle rect = dgTimeLine.GetCellDisplayRectangle(j, r.Index, false);
                    DateTime cd = (DateTime)dgTimeLine.Columns[j].HeaderCell.Tag;
                    // A column joins the bar when its date lies within the entry's start and end
                    // dates, inclusive.
                    if (cd.Date >= ce.EntryStart.Date)
                    {
                        if (cd.Date <= ce.EntryEnd.Date)
                        {
                            if (!first)
                            {
                                _r = new Rectangle(rect.X, rect.Y, rect.Width, rect.Height);
                                first = true;
                            }
                            else
                            {
                                _r.Width += rect.Width;
                            }
                        }
                    }
                }
                // MORNING keeps the left half of the merged bar and AFTERNOON the right half; for
                // a multi-day entry, the whole bar is halved.
                if (ce.EntryDayTime.ID == "MORNING")
                {
                    _r.Width = _r.Width / 2;
                }
                else if (ce.EntryDayTime.ID == "AFTERNOON")
                {
                    _r.Width = _r.Width / 2;
                    _r.X = _r.X + _r.Width;
                }
                else if (ce.EntryDayTime.ID == "ALL_DAY" && ce.StartNachmittag && !ce.EndVormittag)
                {
                    // A start in the afternoon trims half a day from the left. For example, 3 days
                    // in 20-pixel columns give width 60 and diff 60/3/2 = 10, so the bar starts 10
                    // pixels later and is 50 wide.
                    diff = _r.Width / ce.EntryDays.Count() / 2;
                    _r.Width = _r.Width - diff;
                    _r.X = _r.X + diff;
                }
                else if (ce.EntryDayTime.ID == "ALL_DAY" && ce.EndVormittag && !ce.StartNachmittag)
                {
                    // An end in the morning trims half a day from the right only, e.g. width 60
                    // over 3 days becomes 50.
                    diff = _r.Width / ce.EntryDays.Count() / 2;
                    _r.Width = _r.Width - diff;
                }
                else if (ce.EntryDayTime.ID == "ALL_DAY" && ce.EndVormittag && ce.StartNachmittag)
                {
                    // Both half days trim each end, e.g. width 60 over 3 days becomes 40, shifted
                    // right by 10.
                    diff = _r.Width / ce.EntryDays.Count() / 2;
                    _r.Width = _r.Width - diff - diff;
                    _r.X = _r.X + diff;
                }
                // One pixel of height is removed so the bar stays off the row's bottom gridline.
                _r.Height = _r.Height - 1;
                DrawEntryGraphics(au, ce, g, _r);
            }
        }
        #endregion
    }

}
