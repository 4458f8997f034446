/*
 * Paints the timeline grid and handles its clicks, keys and context menus. Each row's kind comes
 * from the object in its header cell Tag: User or AbsenceUser, Datelist, or OrganisationalUnit.
 * Columns carry a DateTime in their header Tag, and cells carry a CalendarEntryList, a
 * CalendarDate or an int availability count. dgTimeLine_Paint layers the overlays over each
 * displayed row, and dgTimeLine_CellPainting draws the availability numbers. Settings changes and
 * scrolling repaint through RefreshGraphics, which does nothing while _massUpdate is set, and menu
 * handlers find their row through an int index stored in the menu item Tag.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.Linq;
using EvroLor.Utils;
using EvroLor.AbsenceManagement;
using EvroLor.UserManagement;
using System.Globalization;
using System.Threading;
using log4net;
using Color = System.Drawing.Color;


namespace EvroLor.Controls
{
    public partial class TimeLine : UserControl
    {
        /// <summary>
        /// Draws one entry into rect for the row of user u. The background starts as the type's
        /// back colour at alpha 128, and status can replace it. The deputy hatch then overrides
        /// whatever status chose. Markers are drawn only on the owner's row, and the text comes
        /// last unless labels are hidden.
        /// </summary>
        private void DrawEntryGraphics(User u, CalendarEntry en, System.Drawing.Graphics g, Rectangle rect)
        {
            // An entry not shown for this user leaves the cell untouched.
            if (!EntryIsShownAtUser(en, u))
            {
                return;
            }

            // Type colours are ARGB ints; only the background is made half transparent, so the
            // cell's own colour shows through.
            Brush bBackground = new SolidBrush(Color.FromArgb(128, Color.FromArgb(en.Type.BackColor)));
            Brush bForeground = new SolidBrush(Color.FromArgb(en.Type.ForeColor));

            // All four pending statuses share the same gray fill and white text; PLAN uses a
            // lighter gray (alpha 64), and DISAPPROVAL gets a red hatch over transparent.
            if (en.ActualStatus == "CREATE" || en.ActualStatus == "APPLICATION" || en.ActualStatus == "DEPUTYAPPROVAL" || en.ActualStatus == "PARTIALAPPROVAL")
            {
                bBackground = new SolidBrush(Color.FromArgb(128, Color.Gray));
                bForeground = new SolidBrush(Color.White);
            }
            else if (en.ActualStatus == "PLAN")
            {
                bBackground = new SolidBrush(Color.FromArgb(64, Color.Gray));
                bForeground = new SolidBrush(Color.White);
            }
            else if (en.ActualStatus == "DISAPPROVAL")
            {
                bBackground = new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal,
                            Color.Red, Color.Transparent);
                bForeground = new SolidBrush(Color.Black);
            }

            // This runs after the status checks, so on the deputy's row the gray hatch replaces
            // any status background; the foreground brush is not used for that row because the
            // deputy label is drawn in black.
            if (en.Deputy.ID == u.ID)
            {
                bBackground = new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal,
                            Color.Gray, Color.Transparent);
            }

            g.FillRectangle(bBackground, rect);

            // The serial square and comment triangle belong to the entry's owner, so the deputy's
            // row never shows them.
            if (en.User.ID == u.ID)
            {
                // A positive SerialID puts a 2x2 black square at the top-left corner of the
                // rectangle.
                if (en.SerialID > 0)
                {
                    Brush bBlack = new SolidBrush(Color.Black);
                    Rectangle rSerial = new Rectangle();
                    rSerial.Height = 2;
                    rSerial.Width = 2;
                    rSerial.Location = rect.Location;
                    g.FillRectangle(bBlack, rSerial);

                }

                if (_showCommentMarkers && !string.IsNullOrWhiteSpace(en.Comment))
                {
                    // A right triangle with 7-pixel legs in the bottom-left corner marks a
                    // non-blank comment.
                    Point[] ptTip = new Point[]
                    {
                        new Point(rect.X, rect.Y+rect.Height),
                        new Point(rect.X+7, rect.Y+rect.Height),
                        new Point(rect.X, rect.Y+rect.Height-7),
                    };

                    g.FillPolygon(Brushes.Black, ptTip);
                }
            }

            // Hiding labels still leaves the fill and markers drawn; only the text is skipped.
            if (bHideEntryLabels)
            {
                return;
            }

            if (en.Deputy.ID == u.ID)
            {
                // With LineLimit, only lines that fit wholly inside rect are drawn, so a short
                // cell may show no text at all.
                g.DrawString(Properties.Resources.WORD_Substitution, _entryFont, new SolidBrush(Color.Black), rect, new StringFormat(StringFormatFlags.LineLimit));
            }
            else
            {
                g.DrawString(en.DisplayText, _entryFont, bForeground, rect, new StringFormat(StringFormatFlags.LineLimit));
            }

            }
        
        /// <summary>
        /// Collects the entries of row r from columns startIX to endIX inclusive. An entry spanning
        /// several cells is added once, on its first occurrence, by ID. Cells with other tags are
        /// skipped, and startIX &gt; endIX yields an empty list.
        /// </summary>
        private CalendarEntryList GetEntriesOfVisibleArea(DataGridViewRow r, int startIX, int endIX)
        {
            CalendarEntryList lst = new CalendarEntryList();
            for (int i = startIX; i <= endIX; i++)
            {
                DataGridViewCell c = dgTimeLine[i, r.Index];

                if (c.Tag is CalendarEntryList)
                {
                    foreach (CalendarEntry ce in (CalendarEntryList)c.Tag)
                    {
                        if (!lst.IDExists(ce.ID))
                        {
                            lst.Add(ce);
                        }
                    }
                }
            }

            return lst;
        }

        /// <summary>
        /// Draws one hatched bar per project of an AbsenceUser row. For each project it scans the
        /// columns from left to right, starting a rectangle at the start column, widening it over
        /// each later column up to the last date, and drawing it when the range ends or the grid
        /// runs out. Dates[0] is taken as the start and the last element as the end. Every column
        /// header Tag is cast to DateTime, so each column must carry one. Example: a project over
        /// days 3 to 5 with 20-pixel columns starts at width 20, grows to 60, and is drawn 59 wide
        /// in the column of day 6.
        /// </summary>
        private void DrawProjects(DataGridViewRow r, Graphics g)
        {
            if (!(r.HeaderCell.Tag is AbsenceUser))
            {
                return;
            }

            AbsenceUser au = (AbsenceUser)r.HeaderCell.Tag;

            DateTime dt;

            // This brush is only a default; it is replaced with the project's colour before each
            // bar is filled.
            Brush bBackground = new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent05,
                        Color.Black, Color.Transparent);

            Rectangle rec = new Rectangle();

            foreach (Datelist dl in au.ActualProjects)
            {
                bool blocked = false;

                // With _showProjects false, the scan still runs but every draw point hits the
                // continue, so no bar appears.
                for (int i = 0; i < dgTimeLine.Columns.Count; i++)
                {
                    dt = (DateTime)dgTimeLine.Columns[i].HeaderCell.Tag;
                    
                    if (dl.Dates.Count > 0)
                    {
                        // The column that contains the project start sets the rectangle and marks
                        // the project as found, so a later column outside the range, or the last
                        // column, can draw it.
                        if (dl.Dates[0].DateValue >= dt && dl.Dates[0].DateValue < dt.AddDays(1))
                        {
                            rec = dgTimeLine.GetCellDisplayRectangle(i, r.Index, true);
                            blocked = true;
                        }
                        else if (dt >= dl.Dates[0].DateValue && dt <= dl.Dates[dl.Dates.Count - 1].DateValue)
                        {
                            rec.Width += dgTimeLine.GetCellDisplayRectangle(i, r.Index, true).Width;

                            // A start column scrolled out of view gives an empty display
                            // rectangle, so the first visible column in the range supplies X, Y
                            // and Height; the bar then begins at the left edge of the visible
                            // area.
                            if (rec.Height == 0)
                            {
                                if (dgTimeLine.GetCellDisplayRectangle(i, r.Index, true).Height != 0)
                                {
                                    rec.Height = dgTimeLine.GetCellDisplayRectangle(i, r.Index, true).Height;
                                    rec.Y = dgTimeLine.GetCellDisplayRectangle(i, r.Index, true).Y;
                                    rec.X = dgTimeLine.GetCellDisplayRectangle(i, r.Index, true).X;
                                }
                            }
                        }
                        if ((blocked && dt > dl.Dates[dl.Dates.Count - 1].DateValue) || (i == dgTimeLine.Columns.Count - 1))
                        {
                            // The last column draws the bar also when it has just widened it, so a
                            // project that runs to or past it is drawn. It only draws if the start
                            // column was seen; otherwise the project started before the first
                            // column and is not drawn.
                            if (!blocked || !_showProjects)
                                continue;

                            bBackground = new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.NarrowHorizontal,
                                Color.FromArgb(128, Color.FromArgb(dl.BackColor)), Color.Transparent);
                            // One pixel is taken off the width and height so the bar stays inside
                            // the grid lines.
                            rec.Width = rec.Width - 1;
                            rec.Height = rec.Height - 1;
                            g.FillRectangle(bBackground, rec);
                            // Holds the leader suffix ": First Last", added only when a leader
                            // with a positive ID exists.
                            string empty = string.Empty;
                            if (dl.Leader != null && dl.Leader.ID > 0)
                            {
                                empty = ": " + dl.Leader.FirstName + " " + dl.Leader.SurName;
                            }

                            // The bar is already filled; only the name text is skipped, and break
                            // ends the scan for this project.
                            if (bHideEntryLabels)
                            {
                                break;
                            }

                            g.DrawString(dl.DateListName + empty, _entryFont, new SolidBrush(Color.FromArgb(dl.ForeColor)),
                                rec, new StringFormat(StringFormatFlags.LineLimit));

                            // Stops the column scan once the bar is drawn, so each project is
                            // drawn at most once.
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Writes the names of a Datelist row's dates. Each cell tagged with a CalendarDate opens a
        /// label that stretches over the whole range containing that date. The loop index then
        /// jumps past the covered columns, so a range is labelled once.
        /// </summary>
        private void DrawDateList(DataGridViewRow r, Graphics g)
        {
            if (!(r.HeaderCell.Tag is Datelist))
            {
                return;
            }

            Datelist dl = (Datelist)r.HeaderCell.Tag;
            Rectangle rec = new Rectangle();
            Rectangle cellrec;
            string s = string.Empty;
            DataGridViewCell cell;

            for (int i = 0; i < dgTimeLine.Columns.Count; i++)
            {
                cell = dgTimeLine[i, r.Index];
                cellrec = dgTimeLine.GetCellDisplayRectangle(i, r.Index, false);

                if (cell.Tag is CalendarDate)
                {
                    rec = new Rectangle(cellrec.X, cellrec.Y, cellrec.Width, cellrec.Height);
                    s = ((CalendarDate)cell.Tag).Name;
                    
                    int iLength = 0;

                    // Takes the first range of the list that contains the cell's date. With none,
                    // iLength stays 0 and the label covers one cell.
                    CalendarDateRange dbe = ((Datelist)r.HeaderCell.Tag).Ranges.Find(delegate (CalendarDateRange dbe1)
                    {
                        return dbe1.StartDate.DateValue <= ((CalendarDate)cell.Tag).DateValue &&
                        dbe1.EndDate.DateValue >= ((CalendarDate)cell.Tag).DateValue;
                    });

                    if (dbe != null)
                    {
                        // Whole days between start and end; the time of day is ignored.
                        iLength = (dbe.EndDate.DateValue - dbe.StartDate.DateValue).Days;
                    }

                    // Spans iLength + 1 columns, less the hidden part of a partly scrolled first
                    // cell. Example: range 10 to 13 gives iLength 3; with 20-pixel cells and 12
                    // visible, the width is 20*4 - (20-12) = 72.
                    rec.Width = (cell.Size.Width * (iLength + 1)) - (cell.Size.Width - cellrec.Width);

                    // A cell off screen has an empty display rectangle and gets no text, but the
                    // index still skips its range.
                    if (cellrec.X != 0 && cellrec.Y != 0 && cellrec.Width != 0 && cellrec.Height != 0)
                    {
                        g.DrawString(s, r.HeaderCell.InheritedStyle.Font, new SolidBrush(Color.FromArgb(dl.ForeColor)),
                            rec, new StringFormat(StringFormatFlags.LineLimit));
                    }

                    // Adding iLength, plus the loop's own increment, resumes at the column after
                    // the range end.
                    i += iLength;
                }

            }
        }

        /// <summary>
        /// Draws all overlays after the grid paints itself, in layers. The today band goes first so
        /// row graphics cover it. For each displayed user row, marks come before projects, and
        /// projects before entries and birthdays, each painting over the last. The position lines
        /// go last so they stay on top. When an entry is being moved, its position lines replace
        /// the current-position lines.
        /// </summary>
        private void dgTimeLine_Paint(object sender, PaintEventArgs e)
        {
            DrawTodayPosition(e.Graphics);

            for (int i = 0; i < dgTimeLine.Rows.Count; i++) 
            {
                if (dgTimeLine.Rows[i].Displayed)
                {
                    if (dgTimeLine.Rows[i].HeaderCell.Tag is Datelist)
                    {
                        // Hiding labels suppresses the whole date-list row, since it has no
                        // graphics besides text.
                        if (!bHideEntryLabels)
                        {
                            DrawDateList(dgTimeLine.Rows[i], e.Graphics);
                        }
                    }
                    else if (dgTimeLine.Rows[i].HeaderCell.Tag is User)
                    {
                        if (_markEntryAndExpiry)
                        {
                            DrawMarksForEntryAndExpiry(dgTimeLine.Rows[i], e.Graphics);
                        }

                        // DrawProjects returns at once unless the row tag is an AbsenceUser, so
                        // plain User rows draw no bars.
                        DrawProjects(dgTimeLine.Rows[i], e.Graphics);
                        DrawCalendarEntries(dgTimeLine.Rows[i], e.Graphics);
                        if (_showBirthdays || _showJubilees)
                        {
                            DrawBirthdays(dgTimeLine.Rows[i], e.Graphics);
                        }
                    }
                }
            }

            if (!_doMoveEntry)
            {
                DrawCurrentPositionLines(e.Graphics);
            }
            else
            {
                DrawEntryPositionLines(e.Graphics);
            }
        }

        /// <summary>
        /// Draws a 4-pixel translucent band down the full grid height, one pixel left of the column
        /// whose date contains the current time. Only the X of the last displayed row's cell is
        /// used. The search stops at the first matching column whether or not that column is
        /// displayed. Any exception is caught and the band is skipped.
        /// </summary>
        private void DrawTodayPosition(Graphics g)
        {
            try
            {
                DateTime dtToday = DateTime.Now;

                int iLastDisplayedRow = -1;
                foreach (DataGridViewRow r in dgTimeLine.Rows)
                {
                    if (r.Displayed)
                    {
                        iLastDisplayedRow = r.Index;
                    }
                }


                foreach (DataGridViewColumn column in dgTimeLine.Columns)
                {

                    if (column.HeaderCell.Tag is DateTime)
                    {
                        DateTime dt = (DateTime)column.HeaderCell.Tag;

                        // A column covers [date, date + 1 day), so any time of today matches its
                        // own column.
                        if (dtToday >= dt && dtToday < dt.AddDays(1))
                        {
                            if (column.Displayed)
                            {
                                Rectangle l = dgTimeLine.GetCellDisplayRectangle(column.Index, iLastDisplayedRow, false);
                                Rectangle left = new Rectangle(l.X - 1, 1, 4, dgTimeLine.Height);
                                Brush b = new SolidBrush(Color.FromArgb(60, Color.Black));
                                g.FillRectangle(b, left);
                            }

                            return;
                        }
                    }
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Acts only when the first selected cell holds entries; the entry itself is read from
        /// changeToolStripMenuItem.Tag, the same source the change handler uses.
        /// </summary>
        private void propertiesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (dgTimeLine.SelectedCells.Count > 0)
            {
                if (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList)
                {
                    PropertiesSelected((CalendarEntry)changeToolStripMenuItem.Tag);
                }
            }
        }

        private void changeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (dgTimeLine.SelectedCells.Count > 0)
            {
                if (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList)
                {
                    SetEntry((CalendarEntry)changeToolStripMenuItem.Tag);
                }
            }
        }

        /// <summary>
        /// A click on the row header of a User or Datelist row moves the selection to a cell in
        /// that row. The column is the selected column when greater than 0, otherwise the first
        /// displayed scrolling column. With no selection it is column 0. Setting CurrentCell raises
        /// CurrentCellChanged, which repaints the overlays.
        /// </summary>
        private void dgTimeLine_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex < 0 && e.RowIndex > 0)
            {
                if (sender != null)
                {
                    DataGridViewHeaderCell cell = ((RestrictedDataGridView)sender).Rows[e.RowIndex].HeaderCell;
                    if (cell.Tag is User || cell.Tag is Datelist)
                    {
                        int selcol = 0;

                        if (dgTimeLine.SelectedCells.Count > 0)
                        {
                            if (dgTimeLine.SelectedCells[0].ColumnIndex > 0)
                            {
                                selcol = dgTimeLine.SelectedCells[0].ColumnIndex;
                            }
                            else
                            {
                                selcol = dgTimeLine.FirstDisplayedScrollingColumnIndex;
                            }
                        }

                        dgTimeLine.ClearSelection();
                        dgTimeLine[selcol, e.RowIndex].Selected = true;
                        dgTimeLine.CurrentCell = dgTimeLine[selcol, e.RowIndex];
                    }
                }

                return;
            }
        }

        /// <summary>
        /// Overlays depend on the current cell, so any move of it triggers a full repaint.
        /// </summary>
        private void dgTimeLine_CurrentCellChanged(object sender, EventArgs e)
        {
            RefreshGraphics();
        }

        /// <summary>
        /// Reaches the grid's non-public HorizontalScrollBar property by reflection and hooks its
        /// Scroll event, so overlays drawn in Paint are redrawn while scrolling. Returns false when
        /// the property is not found or is not a ScrollBar, and then nothing is hooked.
        /// </summary>
        bool addScrollListener(DataGridView dgv)
        {
            bool result = false;
            System.Reflection.PropertyInfo pi = dgv.GetType().GetProperty("HorizontalScrollBar",
            System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic);

            ScrollBar sb = null;

            if (pi != null)
            {
                sb = pi.GetValue(dgv, null) as ScrollBar;
            }
            if (sb != null)
            {
                sb.Scroll += new ScrollEventHandler(s_Scroll);
                result = true;
            }
            return result;
        }
        void s_Scroll(object sender, ScrollEventArgs e)
        {
            RefreshGraphics();
        }

        /// <summary>
        /// Filters user rows by name. A blank filter shows every row. Otherwise the filter is split
        /// on spaces, and a user row stays visible only if its full name contains every part,
        /// case-insensitively and with current-culture comparison. Consecutive spaces give empty
        /// parts, which match any name.
        /// </summary>
        private void FilterUsers(string filter)
        {
            if (string.IsNullOrWhiteSpace(filter))
            {
                foreach (DataGridViewRow r in dgTimeLine.Rows)
                {
                    r.Visible = true;
                }

                return;
            }
            else
            {

                DataGridViewRow visibleRow = null;
                string[] filteritem = filter.Split(' ');

                // Row order defines parentage: each OrganisationalUnit row is hidden and then
                // shown again by any matching user below it before the next unit. Datelist rows
                // keep their visibility.
                foreach (DataGridViewRow r in dgTimeLine.Rows)
                {
                    if (r.HeaderCell.Tag is OrganisationalUnit)
                    {
                        visibleRow = r;
                        visibleRow.Visible = false;
                    }
                    
                    if (r.HeaderCell.Tag is User)
                    {
                        User u = (User)r.HeaderCell.Tag;
                        bool show = true;

                        foreach (string item in filteritem)
                        {
                            if (Thread.CurrentThread.CurrentCulture.CompareInfo.IndexOf(u.UserFullName, item, CompareOptions.IgnoreCase) == -1)
                            {
                                show = false;
                            }
                        }

                        r.Visible = show;

                        //if parent organisationalunit exits, set visible

                        if (visibleRow != null && show)
                        {
                            visibleRow.Visible = show;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Repaints the whole control synchronously through Refresh. While _massUpdate is set
        /// nothing repaints, so bulk changes avoid one repaint per step.
        /// </summary>
        public void RefreshGraphics()
        {
            if (!_massUpdate)
            {
                this.Refresh();
            }
        }

        public AbsenceManager Manager
        {
            get
            {
                return _manager;
            }
            set
            {
                _manager = value;
            }
        }

        /// <summary>
        /// The effective value is true only if requested, a manager is set and its enabled modules
        /// include "PERSONAL"; setting true without these keeps it false. Availability is
        /// recomputed and repainted only when the effective value changes.
        /// </summary>
        public bool ShowAvailability
        {
            get
            {
                return _showAvailability;
            }
            set
            {
                bool _value = value && 
                    _manager != null && 
                    _manager.EnabledModules.Contains("PERSONAL");

                if (_value != _showAvailability)
                {
                    _showAvailability = _value;
                    RefreshAvailability();
                    RefreshGraphics();
                }
            }
        }

        /// <summary>
        /// Recomputes availability and repaints only on an actual change, so setting the same value
        /// costs nothing.
        /// </summary>
        public bool CalcApplicatedAvailability
        {
            get
            {
                return _calcApplicatedAvailability;
            }
            set
            {
                if (value != _calcApplicatedAvailability)
                {
                    _calcApplicatedAvailability = value;
                    RefreshAvailability();
                    RefreshGraphics();
                }
            }
        }

        /// <summary>
        /// Same change-only pattern as the other availability switches.
        /// </summary>
        public bool CalcHalfDaysAvailability
        {
            get
            {
                return _calcHalfDaysAvailability;
            }
            set
            {
                if (value != _calcHalfDaysAvailability)
                {
                    _calcHalfDaysAvailability = value;
                    RefreshAvailability();
                    RefreshGraphics();
                }
            }
        }

        private void dgTimeLine_KeyDown(object sender, KeyEventArgs e)
        {
        }

        /// <summary>
        /// F5 on key release raises RefreshView if anything is subscribed.
        /// </summary>
        private void dgTimeLine_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F5)
            {
                if (RefreshView != null)
                {
                    RefreshView();
                }
            }
        }

        /// <summary>
        /// With availability shown, cells whose Tag is an int are painted by hand. This covers the
        /// background, the bottom grid line, a right line inset 4 pixels at the top and 5 at the
        /// bottom, and the number centred below a 4-pixel top margin. Handled stops the default
        /// painting.
        /// </summary>
        private void dgTimeLine_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (_showAvailability)
            {
                if (e.ColumnIndex > -1 && e.RowIndex > -1)
                {
                    DataGridViewCell cell = dgTimeLine[e.ColumnIndex, e.RowIndex];
                    if (cell.Tag is int)
                    {
                        Brush back = new SolidBrush(e.CellStyle.BackColor);
                        SolidBrush front = new SolidBrush(Color.Black);
                        e.Graphics.FillRectangle(back, e.CellBounds);
                        e.Graphics.DrawLine(new Pen(dgTimeLine.GridColor, 1), e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1);
                        e.Graphics.DrawLine(new Pen(dgTimeLine.GridColor, 1), e.CellBounds.Right - 1, e.CellBounds.Top + 4, e.CellBounds.Right - 1, e.CellBounds.Bottom - 5);
                        Rectangle rec = new Rectangle(e.CellBounds.X, e.CellBounds.Y + 4, e.CellBounds.Width, e.CellBounds.Height - 5);
                        StringFormat form = new StringFormat();
                        form.FormatFlags = StringFormatFlags.LineLimit;
                        form.Alignment = StringAlignment.Center;

                        // Row 0 also rebuilds the column header tooltip on each paint. It holds
                        // the sorted names of official holidays falling on the column date in
                        // startDate's year, or the header text when there are none, plus a line
                        // with the count. Assigning first and appending after keeps repeated
                        // paints from piling up text.
                        if (e.RowIndex == 0)
                        {
                            List<CalendarDate> lst = _officialHolidays.GetAllDates().FindAll(delegate (CalendarDate cd)
                            {
                                return cd.GetHolidayValue(startDate.Year) == ((DateTime)dgTimeLine.Columns[e.ColumnIndex].HeaderCell.Tag);
                            });

                            if (lst.Count > 0)
                            {
                                dgTimeLine.Columns[e.ColumnIndex].HeaderCell.ToolTipText = string.Join(Environment.NewLine, lst.Select(cd => cd.Name).OrderBy(s => s));
                            }
                            else
                            {
                                dgTimeLine.Columns[e.ColumnIndex].HeaderCell.ToolTipText = dgTimeLine.Columns[e.ColumnIndex].HeaderCell.Value.ToString();
                            }

                            dgTimeLine.Columns[e.ColumnIndex].HeaderCell.ToolTipText += Environment.NewLine + string.Format(Properties.Resources.TEXT_PersonalStrength, cell.Tag.ToString());
                        }


                        e.Graphics.DrawString(cell.Tag.ToString(), _availabilityFont, front, rec, form);


                        e.Handled = true;

                    }
                }
            }
        }

        /// <summary>
        /// Keeps a reference to the top-left displayed cell so LoadFirstDisplayedCell can restore
        /// the scroll position later.
        /// </summary>
        public void SaveFirstDisplayedCell()
        {
            fCell = dgTimeLine.FirstDisplayedCell;
        }

        /// <summary>
        /// Restores the saved cell. Any exception from setting it is ignored, and the scroll
        /// position then stays unchanged.
        /// </summary>
        public void LoadFirstDisplayedCell()
        {
            //load saved cell
            if (fCell != null)
            {
                try
                {
                    dgTimeLine.FirstDisplayedCell = fCell;
                }
                catch (Exception)
                {
                }
            }
        }

        /// <summary>
        /// The row index comes from the menu item's Tag; a missing or non-int Tag gives -1 and
        /// nothing happens, and so does a row that is not a Datelist.
        /// </summary>
        private void addDatebarEntryToolStripMenuItem_Click(object sender, EventArgs e)
        {
            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            Datelist dl = dgTimeLine.Rows[iRow].HeaderCell.Tag as Datelist;

            if (dl == null)
            {
                return;
            }

            AddDatebarEntry(dl);
        }

        /// <summary>
        /// Besides a Datelist row, this needs the first selected cell to hold a CalendarDate; the
        /// first range containing that date is the one edited.
        /// </summary>
        private void editDatebarEntryToolStripMenuItem_Click(object sender, EventArgs e)
        {

            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            Datelist dl = dgTimeLine.Rows[iRow].HeaderCell.Tag as Datelist;

            if (dl == null)
            {
                return;
            }

            CalendarDate cd = dgTimeLine.SelectedCells[0].Tag as CalendarDate;

            if (cd == null)
            {
                return;
            }


            CalendarDateRange dbe = dl.Ranges.Find(delegate (CalendarDateRange dbe1)
            {
                return dbe1.StartDate.DateValue <= cd.DateValue &&
                dbe1.EndDate.DateValue >= cd.DateValue;
            });

            if (dbe == null)
            {
                return;
            }

            EditDatebarEntry(dl, dbe);
        }

        /// <summary>
        /// Finds the range the same way as the edit handler: the first range of the row's Datelist
        /// that contains the selected cell's date.
        /// </summary>
        private void deleteDatebarEntryToolStripMenuItem_Click(object sender, EventArgs e)
        {
            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            Datelist dl = dgTimeLine.Rows[iRow].HeaderCell.Tag as Datelist;

            if (dl == null)
            {
                return;
            }

            CalendarDate cd = dgTimeLine.SelectedCells[0].Tag as CalendarDate;

            if (cd == null)
            {
                return;
            }


            CalendarDateRange dbe = dl.Ranges.Find(delegate (CalendarDateRange dbe1)
            {
                return dbe1.StartDate.DateValue <= cd.DateValue &&
                dbe1.EndDate.DateValue >= cd.DateValue;
            });

            if (dbe == null)
            {
                return;
            }

            DeleteDatebarEntry(dl, dbe);
        }

        /// <summary>
        /// Walks up from the clicked row, itself included, to the nearest OrganisationalUnit row
        /// and adds the datebar there; with no unit above, nothing happens.
        /// </summary>
        private void addDatebarToolStripMenuItem_Click(object sender, EventArgs e)
        {
            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            for (var i = iRow; i >= 0; i--)
            {
                object tagv = dgTimeLine.Rows[i].HeaderCell.Tag;

                if (tagv is OrganisationalUnit)
                {
                    OrganisationalUnit ou = (OrganisationalUnit)tagv;
                    AddDatebar(ou);
                    break;
                }
            }
        }

        private void editDatebarToolStripMenuItem_Click(object sender, EventArgs e)
        {

            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            Datelist dl = dgTimeLine.Rows[iRow].HeaderCell.Tag as Datelist;

            if (dl == null)
            {
                return;
            }

            EditDatebar(dl);
        }
        /// <summary>
        /// The datebar is hidden for the nearest OrganisationalUnit row at or above the clicked
        /// Datelist row.
        /// </summary>
        private void hideDatebarToolStripMenuItem_Click(object sender, EventArgs e)
        {
            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            Datelist dl = dgTimeLine.Rows[iRow].HeaderCell.Tag as Datelist;

            if (dl == null)
            {
                return;
            }

            for (var i = iRow; i >= 0; i--)
            {
                object tagv = dgTimeLine.Rows[i].HeaderCell.Tag;

                if (tagv is OrganisationalUnit)
                {
                    OrganisationalUnit ou = (OrganisationalUnit)tagv;
                    HideDatebar(ou, dl);
                    break;
                }
            }
        }

        /// <summary>
        /// Finds the owning unit the same way as addDatebarToolStripMenuItem_Click and adds the
        /// datebar to it.
        /// </summary>
        private void addDatebarToOrgUnitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            int iRow = (((ToolStripMenuItem)sender).Tag as int?) ?? -1;

            if (iRow == -1)
            {
                return;
            }

            for (var i = iRow; i >= 0; i--)
            {
                object tagv = dgTimeLine.Rows[i].HeaderCell.Tag;

                if (tagv is OrganisationalUnit)
                {
                    OrganisationalUnit ou = (OrganisationalUnit)tagv;
                    AddDatebar(ou);
                    break;
                }
            }
        }

        /// <summary>
        /// Applies the organisation name from the manager to the root unit, which has ID 0, and to
        /// every user in it. This covers the orgUnits and users lists, the row header tags and the
        /// root row's header text. orgUnits must contain a unit with ID 0. Drawing is suspended
        /// during the update and resumed at the end.
        /// </summary>
        public void ReloadRootName()
        {
            this.Cursor = Cursors.WaitCursor;
            ControlHelper.SuspendDrawing(this.dgTimeLine);

            string newRootName = _manager.GetOrganisationName();

            orgUnits.Find(ou => ou.ID == 0).Name = newRootName;
            users.FindAll(usr => usr.OrgUnit.ID == 0).ForEach(usr => usr.OrgUnit.Name = newRootName);

            foreach (DataGridViewRow r in dgTimeLine.Rows)
            {
                object tagv = r.HeaderCell.Tag;

                // The rows of the root and of its users take the root name.
                if (tagv is User && ((User)tagv).OrgUnit.ID == 0)
                {
                    ((User)tagv).OrgUnit.Name = newRootName;
                }
                else if (tagv is OrganisationalUnit && ((OrganisationalUnit)tagv).ID == 0)
                {
                    ((OrganisationalUnit)tagv).Name = newRootName;
                    // The header text is set separately because changing the tag's Name does not
                    // change the cell's shown value.
                    r.HeaderCell.Value = newRootName;
                }
            }
            ControlHelper.ResumeDrawing(this.dgTimeLine);
            this.Cursor = Cursors.Default;
        }
    }
}
