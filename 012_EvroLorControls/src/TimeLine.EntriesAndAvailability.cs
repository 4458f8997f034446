using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using EvroLor.AbsenceManagement;
using EvroLor.UserManagement;
using EvroLor.Utils;
using Objects = System.Object;

namespace EvroLor.Controls
{
    /// <summary>
    /// A timeline showing entries for each day of a period for users or other objects; Graphical Abscence Planning
    /// </summary>
    public partial class TimeLine : UserControl
    {
        #region Calendar functions (create entries, cells, tooltip texts)

        /// <summary>
        /// Append a calendar entry to a cell
        /// </summary>
        /// <param name="en">Calendar entry</param>
        /// <param name="entryCell">Cell to add to</param>
        /// <param name="cellRowUser">Row user (required for holidays, birthday, etc.</param>
        /// <param name="cellColumnDate">Date with which the cell is associated</param>
        private void AddEntryToCell(CalendarEntry en, DataGridViewCell entryCell, AbsenceUser cellRowUser, DateTime cellColumnDate)
        {
            Boolean isCalEntryRef = false;
            CalendarEntryList calEntries = new CalendarEntryList();

            // Add calendar entry to cell tag
            if (entryCell.Tag is CalendarEntryList)
            {
                var entry = (CalendarEntryList)entryCell.Tag;
                // The base text (holidays, birthday, projects) is written again only when the cell
                // already held entries. Otherwise the tooltip keeps the base text that
                // ClearCalendarEntryCells wrote, and the entry text is appended to it.
                isCalEntryRef = entry.Any();
                // Drops any earlier copy of the same entry ID, so re-adding an updated entry
                // replaces it instead of duplicating it in the cell.
                calEntries.AddRange(entry.Where(exce => exce.ID != en.ID));
            }
            // The new entry always goes last; the mouse-down handlers take the last list element
            // as the entry to move or resize.
            calEntries.Add(en);

            // Create filtered list for tooltip; 
            // show only entries, which are relevant for the user shown in the current row
            var shownEntries = new CalendarEntryList();
            // Only entries that pass EntryIsShownAtUser count toward the tooltip, but the full
            // list, hidden ones included, is stored in the Tag.
            shownEntries.AddRange(calEntries.FindAll(tmpe => { return EntryIsShownAtUser(tmpe, cellRowUser); }));

            int entryCount = shownEntries.Count;

            // Assigning here instead of appending stops the base text from repeating each time
            // another entry lands on the same cell.
            if (isCalEntryRef == true && entryCount > 0)
                entryCell.ToolTipText = CreateCellBaseString(cellRowUser, cellColumnDate);

            // With no visible entries the tooltip is left untouched, apart from the overtime times
            // added below.
            if (entryCount > 0)
            {
                if (entryCount == 1)
                {
                    var curEntry = shownEntries[0];

                    entryCell.ToolTipText += CreateEntryTooltipString(curEntry, cellRowUser);

                    if (!string.IsNullOrEmpty(curEntry.Comment))
                    {
                        // Show comment only if one entry is given, 
                        // the entry belongs to the logged user 
                        // and the logged user is authorized to view the comment text
                        if (en.User.ID == cellRowUser.ID && !curEntry.Type.IsRestrictedByAuthorization)
                            entryCell.ToolTipText += Environment.NewLine + curEntry.Comment.Wrap(80);
                    }
                }
                else
                {
                    // more than one entry
                    var seperator = " / ";
                    entryCell.ToolTipText += string.Join(seperator, shownEntries.ConvertAll<string>(tmpe => { return CreateEntryTooltipString(tmpe, cellRowUser); }));
                }
            }

            // Overtime times are appended for the entry being added, whether or not that entry
            // passed the row filter.
            if (en.Type.CalClass.Contains("OVERTIME"))
            {
                entryCell.ToolTipText += Environment.NewLine + en.EntryStart.ToShortTimeString() + " - " + en.EntryEnd.ToShortTimeString();
            }
            entryCell.Tag = calEntries;
        }

        /// <summary>
        /// Check if a calendar entry shall be shown in a user's row
        /// </summary>
        /// <param name="en"></param>
        /// <param name="u"></param>
        /// <returns></returns>
        private bool EntryIsShownAtUser(CalendarEntry en, User u)
        {
            // Cancelled entries are never shown, whatever the dismissed or deputy settings.
            if (en.ActualStatus == "CANCELATION")
                return false;

            // True when the row belongs to the entry's deputy rather than to its owner.
            var isDeputyEntry = (en.Deputy != null && en.Deputy.ID == u.ID);
            // A dismissed entry is shown only with _showDismissed and only in the owner's row. A
            // deputy row shows an entry only with _showSubs, and never a dismissed one.
            return (_showDismissed && !isDeputyEntry) || ((_showSubs || !isDeputyEntry) && (en.ActualStatus != "DISAPPROVAL"));
        }

        /// <summary>
        /// Create a tooltip string for a given calendar entry, which  is relevant for the user shown in the current row
        /// </summary>
        /// <param name="en">The current user</param>
        /// <returns></returns>
        private static string CreateEntryTooltipString(CalendarEntry en, User RowUser = null)
        {
            // check the entry if it belongs to the user shown in the current row. 
            // if not, it is a deputy entry
            if ((RowUser != null) && (RowUser.ID != en.User.ID) && RowUser.ID == en.Deputy.ID)
                return string.Format(Properties.Resources.MSG_DeputyFor, en.User.UserFullName);

            // prepare tooltip text
            var o_sReturn = en.DisplayText;
            var sStatus = string.Empty;

            // Flexi entries show a status only when dismissed. Every other type shows its status
            // unless it is approved.
            if (en.Type.CalClass == "FLEXI_CAPTION")
            {
                if (en.ActualStatus == "DISAPPROVAL")
                    sStatus = " (" + en.ActualStatusString + ")";
            }
            else if (en.ActualStatus != "APPROVAL")
                sStatus = " (" + en.ActualStatusString + ")";

            return o_sReturn + sStatus;
        }

        /// <summary>
        /// Create the base string for the tooltip (holidays, birthday, entry date, ...)
        /// </summary>
        /// <param name="cellRowUser">Row user</param>
        /// <param name="cellColumnDate">Date of cell</param>
        /// <returns></returns>
        private string CreateCellBaseString(AbsenceUser cellRowUser, DateTime cellColumnDate)
        {
            StringBuilder tooltipString = new StringBuilder();

            // add region's festive day text to tooltip
            var localHolidays = string.Join(", ", cellRowUser.ActualRegionHolidays.Where(cd => cd.GetHolidayValue(cellColumnDate.Year) == cellColumnDate).Select(cd => cd.Name));

            if (!string.IsNullOrEmpty(localHolidays))
                tooltipString.AppendLine(localHolidays);

            // add birthday text to tooltip (if required)
            if (_showBirthdays && cellRowUser.Birthday > new DateTime(1900, 1, 1))
            {
                if (cellColumnDate.Month == cellRowUser.Birthday.Month)
                    if (cellColumnDate.Day == cellRowUser.Birthday.Day)
                        tooltipString.AppendLine(Properties.Resources.WORD_Birthday);
            }

            // add entry date text to tooltip (if required)
            if (_showJubilees && cellRowUser.EntryDate > new DateTime(1900, 1, 1) && cellColumnDate < cellRowUser.RetirementDate)
            {
                if (cellColumnDate.Month == cellRowUser.EntryDate.Month)
                {
                    if (cellColumnDate.Day == cellRowUser.EntryDate.Day)
                    {
                        // anniversary: anniversary for x years
                        var jubilee = cellColumnDate.Year - cellRowUser.EntryDate.Year;

                        // A negative count, meaning a date before the entry year, adds nothing.
                        if (jubilee == 0)
                            // entry day
                            tooltipString.AppendLine(Properties.Resources.CAPTION_EntryDate);
                        else if (jubilee > 0)
                            // *. anniversary
                            tooltipString.AppendLine(jubilee + ". " + Properties.Resources.CAPTION_Anniversary);
                    }
                }
            }

            // add project text to tooltip (if required)
            if (_showProjects)
            {
                // A project is listed when any of its dates equals the cell date. The leader's
                // name is added only when a leader with a positive ID is set.
                var projectStrings = string.Join(Environment.NewLine, cellRowUser.ActualProjects.Where(prj => prj.Dates.Any(dt => dt.DateValue == cellColumnDate)).Select(prj => prj.DateListName + (prj.Leader == null || prj.Leader.ID <= 0 ? string.Empty : ": " + prj.Leader.UserFullName)));
                if (!string.IsNullOrEmpty(projectStrings))
                    tooltipString.AppendLine(projectStrings);
            }

            return tooltipString.ToString();
        }

        /// <summary>
        /// Remove all calendar entries from the timeline for a period
        /// </summary>
        private void ClearCalendarEntryCells()
        {
            foreach (DataGridViewRow dgr in dgTimeLine.Rows)
                if (dgr.HeaderCell.Tag is AbsenceUser)
                {
                    foreach (DataGridViewCell dgc in dgr.Cells)
                    {
                        // A column whose header tag is not a DateTime throws on the cast. That
                        // cell is skipped, and its Tag has already been set to null.
                        try
                        {
                            dgc.Tag = null;
                            dgc.ToolTipText = CreateCellBaseString((AbsenceUser)dgr.HeaderCell.Tag, (DateTime)dgTimeLine.Columns[dgc.ColumnIndex].HeaderCell.Tag);
                        }
                        catch (Exception)
                        {
                            //ignored
                        }
                    }
                }
        }

        /// <summary>
        /// Completely refresh the timeline entries
        /// </summary>
        public void RefreshCalendarEntries()
        {
            // prepare graphics control
            dgTimeLine.SuspendLayout();
            // Drawing stays suspended until every cell is refilled, so the grid does not repaint
            // once per entry.
            ControlHelper.SuspendDrawing(dgTimeLine);

            // clear grid
            ClearCalendarEntryCells();

            // fill grid
            foreach (var en in calEntries)
            {
                // Cells must be filled before the availability is computed, because
                // SetOrgUnitAvailability reads the entry lists from the cell Tags.
                SetCalendarEntryCells(en);
            }
            if (_showAvailability) RefreshAvailability();

            // restart graphics control
            ControlHelper.ResumeDrawing(dgTimeLine);
            dgTimeLine.ResumeLayout();
        }

        /// <summary>
        /// Reset the organisational unit's availability to its user count (no absences of members considered)
        /// </summary>
        private void ResetOrgUnitAvailability()
        {
            foreach (DataGridViewRow row in dgTimeLine.Rows)
            {
                if (row.HeaderCell.Tag is OrganisationalUnit)
                {
                    var ou = (OrganisationalUnit)row.HeaderCell.Tag;
                    foreach (DataGridViewCell cell in row.Cells)
                    {
                        // A unit row's cell Tag holds that day's count of available members, as an
                        // Int32. Every day starts at the full member count.
                        cell.Tag = ou.UserCount;
                    }
                }
            }
        }

        /// <summary>
        /// Reduce organisational unit availability by one for a given organisational unit and date
        /// </summary>
        /// <param name="orgUnit"></param>
        /// <param name="colIx"></param>
        private void SubtractAvailability(OrganisationalUnit orgUnit, Int32 colIx)
        {
            // need to change header cell content, 
            // but this will break other controls, 
            // which require the original content
            // thats why we use cell tag
            foreach (DataGridViewRow row in dgTimeLine.Rows)
            {
                var ou = row.HeaderCell.Tag as OrganisationalUnit;
                if (ou != null && ou.ID == orgUnit.ID)
                {
                    // The count never goes below zero. Cells whose Tag is not an Int32 are left
                    // alone.
                    if (row.Cells[colIx].Tag is Int32)
                        row.Cells[colIx].Tag = Math.Max(0, (Int32)row.Cells[colIx].Tag - 1);
                    // Only the first row whose unit ID matches is reduced.
                    return;
                }
            }
        }

        /// <summary>
        /// Reduce organisational unit availability to a given taken number
        /// </summary>
        /// <param name="orgUnit"></param>
        /// <param name="colIx"></param>
        private void SubtractAvailability(OrganisationalUnit orgUnit, Int32 rowIx, Int32 colIx, Int32 substractValue)
        {
            if (rowIx >= dgTimeLine.Rows.Count || colIx >= dgTimeLine.Rows[rowIx].Cells.Count)
                return;
            var row = dgTimeLine.Rows[rowIx];
            var ou = row.HeaderCell.Tag as OrganisationalUnit;
            if (ou != null && ou.ID == orgUnit.ID)
            {
                if (row.Cells[colIx].Tag is Int32)
                {
                    var value = (Int32)row.Cells[colIx].Tag;
                    // When the count is smaller than the amount to subtract, the cell stays
                    // unchanged rather than dropping to zero.
                    if (value >= substractValue)
                        row.Cells[colIx].Tag = (value - substractValue);
                }
                return;
            }
        }

        /// <summary>
        /// Reduce organisational unit availability by one for each user, 
        /// who has an absence on that date
        /// </summary>
        private void SetOrgUnitAvailability()
        {
            // Falls back to the shared instance when no manager is attached. The historic-worktime
            // check below uses the same instance.
            var absenceManager = _manager ?? AbsenceManager.Instance;

            foreach (DataGridViewRow row in dgTimeLine.Rows)
                if (row.HeaderCell.Tag is AbsenceUser)
                {
                    var user = (AbsenceUser)row.HeaderCell.Tag;
                    // Department-type rows are skipped, so they never reduce any unit's count.
                    if (user.UserType != UnitUserType.UAlias)
                    {
                        // The holiday list is fetched once per row. Each day starts from it and can
                        // replace its own reference by an empty list for that day only.
                        var rowHolidays = absenceManager.GetRegionOfUser(user).GetAllDates();

                        foreach (DataGridViewCell cell in row.Cells)
                        {
                            // This reads the column's own Tag, whereas the tooltip code reads the
                            // column header cell's Tag.
                            var curDate = (DateTime)dgTimeLine.Columns[cell.ColumnIndex].Tag;
                            var holidays = rowHolidays;

                            // Entferne Feiertag, wenn MA Sondertag zugeordnet ist
                            var tmp = new Evrolor.Zeiterfassung.Data.Mitarbeiter();
                            tmp.ID = user.ID;
                            tmp.KtxId = user.ID;
                            tmp.KtxTyp = Evrolor.Zeiterfassung.Data.KontextTyp.Mitarbeiter;
                            Evrolor.Common.Core.WorktimeInfo actWorkTime = Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.GetWorkTimeOnDay(curDate, tmp);
                            decimal? actWorkTimeValue = actWorkTime.Worktime;
                            bool isWorkDay = false;
                            // A booked worktime decides whether this is a work day. Without one,
                            // the historic worktime definition decides, and otherwise the user's
                            // weekday pattern.
                            if (actWorkTimeValue.HasValue)
                            {
                                isWorkDay = actWorkTimeValue.Value > 0;
                                if (actWorkTime.Schichten.Count == 1)
                                {
                                    // A single shift that does not take precedence over holidays
                                    // means the employee works on regional holidays, so those
                                    // holidays are ignored.
                                    if (!actWorkTime.Schichten[0].VorrangFeiertage)
                                        holidays = new CalendarDateList(); // remove festive day of the organisational unit for emloyees with working time
                                }
                                else if (actWorkTime.Schichten.Count > 1) // more than one shift per day should not happen
                                {
                                    holidays = new CalendarDateList(); // remove festive day of the organisational unit for employees with working times
                                }
                            }
                            else if (ArbeitszeitUtil.HistArbeitszeitIstAktiviert(tmp.ID, absenceManager.Connection.ConnectionString))
                            {
                                // ArbeitszeitDefinition steht also fest...
                                var tempArbeitzeitDef = Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(tmp.ID, curDate);
                                isWorkDay = tempArbeitzeitDef.Minuten() > 0;
                            }
                            else
                            {
                                isWorkDay = user.IsWorkDay(curDate.DayOfWeek);
                            }

                            // A day off counts as absent for the whole day: not a work day,
                            // outside employment, or a holiday that subtracts no vacation.
                            if ((!isWorkDay) || (!user.CheckEmployment(curDate)) || holidays.Any(cd => (cd.VacationSubtractionValue == 0) && (cd.GetHolidayValue(curDate.Year) == curDate)))
                            {
                                // Für jeden MA, der den Tag frei hat, Verfügbarkeit beider Einheiten und der ausgrenzenden reduzieren
                                SubtractAvailability(new AbsenceOrganisationalUnit(0, ""), cell.ColumnIndex);
                                SubtractAvailability(user.OrgUnit, cell.ColumnIndex);
                            }
                            else
                            {
                                // MA arbeitet heute, kuck ob er einen Eintrag hat
                                var entries = cell.Tag as CalendarEntryList;
                                // A work day with no entries leaves the user available.
                                if (entries == null) continue;

                                // check the day
                                var halfDayAbsence = false;
                                var fullDayAbsence = false;

                                foreach (var entry in entries)
                                {
                                    var ownAbsenceEntry = entry.User.ID == user.ID; // is true if this is his own absence entry, not for half-day check internal absences (overtime...)
                                    // Only the user's own absence-type entries count. Deputy
                                    // entries and non-absence types, such as overtime, do not
                                    // reduce availability.
                                    var endabsenceEntry = entry.Type.IsAbsence & ownAbsenceEntry; // only external absences shall be considered here
                                    // Pending entries count only when availability is computed for
                                    // applications as well.
                                    var validAbsenceEntry = entry.IsCompleted || (_calcApplicatedAvailability && entry.IsPending); // entry valid?

                                    // Morning or all-day entries set this flag; afternoon or
                                    // all-day entries set the next one. An all-day entry sets
                                    // both.
                                    halfDayAbsence = halfDayAbsence || (validAbsenceEntry && endabsenceEntry && entry.EntryDayTime.ID != "AFTERNOON");
                                    fullDayAbsence = fullDayAbsence || (validAbsenceEntry && endabsenceEntry && entry.EntryDayTime.ID != "MORNING");

                                    // Without half-day counting, a user is absent only once both
                                    // halves are covered, for example a morning and an afternoon
                                    // entry. With it, either half is enough.
                                    if ((fullDayAbsence && halfDayAbsence) || ((fullDayAbsence || halfDayAbsence) && _calcHalfDaysAvailability))
                                    {
                                        SubtractAvailability(new AbsenceOrganisationalUnit(0, ""), cell.ColumnIndex);
                                        SubtractAvailability(user.OrgUnit, cell.ColumnIndex);
                                        // Each user is subtracted at most once per day.
                                        break;
                                    }
                                }
                            }
                        }
                    }
                }
        }

        /// <summary>
        /// Refresh organisational availability at timeline
        /// </summary>
        public void RefreshAvailability()
        {
            // The counts must be reset first, because the set step only subtracts from them.
            ResetOrgUnitAvailability();
            SetOrgUnitAvailability();
        }

        #endregion

        #region Scroller functions, ContextMenu, and so forth

        /// <summary>
        /// Moves the scroller used to browse through the timeline's months
        /// </summary>
        /// <param name="direction">The movement direction</param>
        private void MoveScroller(Movement direction)
        {
            // Works from the first visible column's date. Moves that cross a year boundary switch
            // YearsDate and reload the range through DateRangeChanged.
            DateTime tmp = (DateTime)dgTimeLine.Columns[dgTimeLine.FirstDisplayedScrollingColumnIndex].Tag, last;
            int vCols = dgTimeLine.DisplayedColumnCount(true);

            // determine month
            switch (direction)
            {
                case Movement.First:
                    if (tmp.Month == 1)
                    {
                        tmp = new DateTime(tmp.Year - 1, 12, 1);
                        YearsDate = new DateTime(tmp.Year, 1, 1);
                        DateRangeChanged(startDate, endDate);
                    }
                    else
                        tmp = new DateTime(tmp.Year, 1, 1);
                    break;
                case Movement.Previous:
                    if (tmp.Month == 1)
                    {
                        // The jump back to the previous December happens only when January is
                        // already at the first column. Otherwise the view scrolls to January 1.
                        if (dgTimeLine.FirstDisplayedScrollingColumnIndex == 0)
                        {
                            tmp = new DateTime(tmp.Year - 1, 12, 1);
                            YearsDate = new DateTime(tmp.Year, 1, 1);
                            DateRangeChanged(startDate, endDate);
                        }
                        else
                            tmp = new DateTime(tmp.Year, 1, 1);
                    }
                    else
                        tmp = new DateTime(tmp.Year, tmp.Month - 1, 1);
                    break;
                case Movement.Next:
                    // The last fully displayed column decides whether December is already in view.
                    last = (DateTime)dgTimeLine.Columns[dgTimeLine.FirstDisplayedScrollingColumnIndex + vCols - 1].Tag; // last displayed
                    if (last.Month == 12)
                    {
                        // The move to the next year happens only when the grid's last column is
                        // visible. Otherwise the view scrolls to December 1.
                        if ((dgTimeLine.FirstDisplayedScrollingColumnIndex + vCols) >= dgTimeLine.Columns.Count)
                        {
                            tmp = new DateTime(tmp.Year + 1, 1, 1);
                            YearsDate = new DateTime(tmp.Year, 1, 1);
                            DateRangeChanged(startDate, endDate);
                        }
                        else
                            tmp = new DateTime(tmp.Year, 12, 1);
                    }
                    else
                        tmp = new DateTime(tmp.Year, tmp.Month + 1, 1);
                    break;
                case Movement.Last:
                    last = (DateTime)dgTimeLine.Columns[dgTimeLine.FirstDisplayedScrollingColumnIndex + vCols - 1].Tag; // last displayed
                    if (last.Month == 12)
                    {
                        tmp = new DateTime(tmp.Year + 1, 1, 1);
                        YearsDate = new DateTime(tmp.Year, 1, 1);
                        DateRangeChanged(startDate, endDate);
                    }
                    else
                        tmp = new DateTime(tmp.Year, 12, 1);
                    break;
            }

            //move scroller and refresh
            foreach (DataGridViewTextBoxColumn col in dgTimeLine.Columns)
                if ((DateTime)col.Tag == tmp)
                    dgTimeLine.FirstDisplayedScrollingColumnIndex = Math.Max(0, tmp.DayOfYear - ((DateTime)dgTimeLine.Columns[0].HeaderCell.Tag).DayOfYear);
            RefreshGraphics();
        }

        /// <summary>
        /// Show a context menu
        /// </summary>
        private void RightMouseButton(DataGridViewCell e)
        {
            if (e.ColumnIndex > -1 && e.RowIndex > -1)
            {
                var cell = dgTimeLine[e.ColumnIndex, e.RowIndex];
                // A right-click on an empty cell drops the earlier selection.
                if (cell.Tag == null) dgTimeLine.ClearSelection();
                if (cell.ContextMenuStrip == null)
                    if (dgTimeLine.Rows[cell.RowIndex].HeaderCell.Tag is User || dgTimeLine.Rows[cell.RowIndex].HeaderCell.Tag is Datelist)
                        cell.Selected = true;
            }
        }

        /// <summary>
        /// Show the context menu for a specific entry and/or user
        /// </summary>
        /// <param name="en">Entry; null, if for user entry can be created</param>
        /// <param name="rowUser">User for entry creation; null, if there is an entry in the context menu</param>
        private void ShowEntryContextMenu(CalendarEntry en, AbsenceUser rowUser)
        {
            // Disable all items, then enable those that are needed for the specific context
            newEntryToolStripMenuItem.Enabled = false;
            approveToolStripMenuItem.Enabled = false;
            dismissToolStripMenuItem.Enabled = false;
            cancelToolStripMenuItem.Enabled = false;
            sendRequestToolStripMenuItem.Enabled = false;
            sendRequestToolStripMenuItem.Visible = false;
            tspSendApplication.Visible = false;
            cancelSeriesToolStripMenuItem.Visible = false;
            changeToolStripMenuItem.Enabled = false;
            propertiesToolStripMenuItem.Enabled = false;

            // Every item carries the entry, so the click handlers know which entry to act on. The
            // tag is null when the cell has no entry.
            newEntryToolStripMenuItem.Tag = en;
            approveToolStripMenuItem.Tag = en;
            dismissToolStripMenuItem.Tag = en;
            cancelToolStripMenuItem.Tag = en;
            cancelSeriesToolStripMenuItem.Tag = en;
            changeToolStripMenuItem.Tag = en;
            propertiesToolStripMenuItem.Tag = en;

            if (_manager != null) // no manager control? do nothing
            {
                AbsenceOrganisationalUnit rowOrganisationalUnit = null;
                // This stays a new user when an entry was clicked. The own-user check below then
                // compares against that placeholder's ID.
                User rowUserFound = new AbsenceUser();
                if (en != null)
                    rowOrganisationalUnit = (AbsenceOrganisationalUnit)_manager.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(en.User.OrgUnit.ID);
                else if (rowUser != null)
                {
                    rowUserFound = rowUser;
                    rowOrganisationalUnit = (AbsenceOrganisationalUnit)_manager.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(rowUserFound.OrgUnit.ID);
                }

                if (en == null) // did we click on an empty cell?
                {
                    // Can user create new entries?
                    if (_manager.LoggedUser.ID == 0 || rowOrganisationalUnit != null || rowUserFound.ID == _manager.LoggedUser.ID)
                        newEntryToolStripMenuItem.Enabled = true;
                    cmsTimeLine.Show(Cursor.Position);
                    return;
                }

                // Did we click on a calendar entry?
                // Show relevant action items
                if (_manager.LoggedUser.ID == 0 || rowOrganisationalUnit != null || rowUserFound.ID == _manager.LoggedUser.ID)
                    newEntryToolStripMenuItem.Enabled = true;
                // The same msg is reused by every action check. Only the Boolean results are used
                // here.
                String msg = string.Empty;

                // Are we allowed to approve the entry?
                if (en.ActualStatus != "APPROVAL")
                {
                    approveToolStripMenuItem.Enabled = _manager.CheckCalendarEntryAction(en, "APPROVAL", false, ref msg);
                }
                else
                    approveToolStripMenuItem.Enabled = false;

                // Are we allowed to dismiss the entry?
                if (en.ActualStatus != "DISAPPROVAL")
                {
                    dismissToolStripMenuItem.Enabled = _manager.CheckCalendarEntryAction(en, "DISAPPROVAL", false, ref msg);
                }
                else
                    dismissToolStripMenuItem.Enabled = false;

                // Are we allowed to cancel the entry?
                if (en.ActualStatus != "CANCELATION")
                {
                    var mayCancel = _manager.CheckCalendarEntryAction(en, "CANCELATION", false, ref msg);
                    cancelToolStripMenuItem.Enabled = mayCancel;
                    // Cancelling a series is offered only for series entries (SerialID not 0) that
                    // may be cancelled.
                    if (en.SerialID != 0 && mayCancel)
                        cancelSeriesToolStripMenuItem.Visible = true;
                }
                else
                {
                    cancelToolStripMenuItem.Enabled = false;
                    cancelSeriesToolStripMenuItem.Visible = false;
                }

                // Special some more actions for request entries
                if (en.ActualStatus == "PLAN")
                {
                    // Only planned entries offer sending the request, together with its separator.
                    sendRequestToolStripMenuItem.Visible = true;
                    tspSendApplication.Visible = true;
                    sendRequestToolStripMenuItem.Enabled = _manager.CheckCalendarEntryAction(en, "APPLICATION", false, ref msg);
                }

                // Are we allowed to edit the entry?
                changeToolStripMenuItem.Enabled = _manager.MayEditEntry(en, false);
                propertiesToolStripMenuItem.Enabled = _manager.MayViewEntriesOfUser(en.User);
            }
            cmsTimeLine.Show(Cursor.Position);
        }

        /// <summary>
        /// Show entry list context menu, if there is more than one entry displayed in a cell
        /// </summary>
        /// <param name="el">List of entries</param>
        /// <param name="rowUser">User for actions in context menu</param>
        private void ShowEntryListContextMenu(CalendarEntryList el, AbsenceUser rowUser)
        {
            var cms = new ContextMenuStrip();
            // Sorts the cell's list in place, which also changes the last element that the move
            // and resize handlers pick.
            el.Sort(CompareEntriesByDaytime);
            foreach (CalendarEntry ce in el)
            {
                var tsmi = new ToolStripMenuItem();
                var daytimeString = ce.EntryDayTime.ID == "MORNING" ? Properties.Resources.WORD_AM : ce.EntryDayTime.ID == "AFTERNOON" ? Properties.Resources.WORD_PM : Properties.Resources.WORD_AllDay;
                tsmi.Text = daytimeString + ": " + CreateEntryTooltipString(ce, rowUser);
                tsmi.Tag = ce;
                tsmi.Click += new EventHandler(HalfClicked);
                cms.Items.Add(tsmi);
            }
            cms.Show(Cursor.Position);
        }

        /// <summary>
        /// Comparison method, gibt den entry früheren Tagzeitanteils an 1. Stelle
        /// </summary>
        /// <param name="x"></param>
        /// <param name="y"></param>
        /// <returns></returns>
        private int CompareEntriesByDaytime(CalendarEntry x, CalendarEntry y)
        {
            // Order: morning, then afternoon, then all day. Unknown IDs compare as equal.
            if (x.EntryDayTime.ID == y.EntryDayTime.ID) return 0;
            if (x.EntryDayTime.ID == "MORNING") return -1;
            if (y.EntryDayTime.ID == "MORNING") return 1;
            if (x.EntryDayTime.ID == "ALL_DAY") return 1;
            if (y.EntryDayTime.ID == "ALL_DAY") return -1;
            return 0;
        }


        #endregion

        #region Hooked events Form events

        private void HalfClicked(object sender, EventArgs e)
        {
            var tsmi = (ToolStripMenuItem)sender;
            // Passing a null user makes ShowEntryContextMenu take its rights from the entry's own
            // user.
            ShowEntryContextMenu((CalendarEntry)tsmi.Tag, null);
        }

        /// <summary>
        /// Form resize event
        /// </summary>
        private void TimeLine_SizeChanged(object sender, EventArgs e)
        {
            dgTimeLine.Height = this.Height - splcTimeLineHeader.Height;
            AdjustSplitters();
            if (dgTimeLine.FirstDisplayedCell != null)
            {
                // Scrolling back one column and then forward nudges the grid, so the visible
                // columns realign after a resize.
                dgTimeLine.FirstDisplayedScrollingColumnIndex = Math.Max(dgTimeLine.FirstDisplayedCell.ColumnIndex - 1, 0);
                dgTimeLine.FirstDisplayedScrollingColumnIndex = Math.Min(dgTimeLine.FirstDisplayedCell.ColumnIndex + 1, dgTimeLine.Columns.Count - 1);
            }
        }

        /// <summary>
        /// Row header size change event
        /// </summary>
        private void dgTimeLine_RowHeadersWidthChanged(object sender, EventArgs e)
        {
            AdjustSplitters();
            DrawCornerPanel();
        }

        /// <summary>
        /// Scroll event for grid
        /// </summary>
        private void dgTimeLine_Scroll(object sender, ScrollEventArgs e)
        {
            // Vertical scrolling is locked while a mouse-down is in progress; this handler sets
            // the flag.
            if (e.ScrollOrientation == ScrollOrientation.VerticalScroll && preventVerticalScroll)
                e.NewValue = e.OldValue;

            if (e.ScrollOrientation == ScrollOrientation.HorizontalScroll)
            {
                // The header panel is shifted by the scroll offset so the day headers stay aligned
                // with the columns.
                pnlTimeLineHeader.Location = new Point(-e.NewValue, 0);
                RefreshMonthLabel();
            }
        }

        private void dgTimeLine_SizeChanged(object sender, EventArgs e)
        {
            DrawCornerPanel();
        }

        private void btnFirst_Click(object sender, EventArgs e)
        {
            MoveScroller(Movement.First);
        }

        private void btnBack_Click(object sender, EventArgs e)
        {
            MoveScroller(Movement.Previous);
        }

        private void btnForward_Click(object sender, EventArgs e)
        {
            MoveScroller(Movement.Next);
        }

        private void btnLast_Click(object sender, EventArgs e)
        {
            MoveScroller(Movement.Last);
        }

        /// <summary>
        /// Cell mouse down event
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgTimeLine_CellMouseDown(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Prepare cursor for move
            if (e.ColumnIndex >= 0 && e.RowIndex > 0 && dgTimeLine[e.ColumnIndex, e.RowIndex].Tag is CalendarEntryList)
            {
                var entries = (List<CalendarEntry>)(CalendarEntryList)dgTimeLine[e.ColumnIndex, e.RowIndex].Tag;
                var moveEntry = entries[entries.Count - 1];

                // Only all-day entries that are not overtime and not dismissed can be moved, and
                // only while Ctrl is held.
                if (moveEntry.EntryDayTime.ID == "ALL_DAY" && !moveEntry.Type.CalClass.Contains("OVERTIME") && moveEntry.ActualStatus != "DISAPPROVAL" && (System.Windows.Forms.Control.ModifierKeys == System.Windows.Forms.Keys.Control))
                {
                    this.Cursor = Cursors.Hand;
                    _canMoveEntry = true;
                }
            }

            // Prepare calendar entry for resize
            _doResizeEntry = false;
            _resizeID = 0;
            _resizeEntry = null;
            _resizeEntryList = null;
            if (e.Button == System.Windows.Forms.MouseButtons.Left && (System.Windows.Forms.Control.ModifierKeys != System.Windows.Forms.Keys.Control) && e.ColumnIndex >= 0 && e.RowIndex > 0 && dgTimeLine[e.ColumnIndex, e.RowIndex].Tag is CalendarEntryList && _canResizeEntry)
            {
                _doResizeEntry = true;

                var entryList = (CalendarEntryList)dgTimeLine[e.ColumnIndex, e.RowIndex].Tag;

                _resizeID = entryList[entryList.Count - 1].ID;
                _resizeEntryList = entryList;
                _resizeEntry = entryList[entryList.Count - 1];
            }

            // Prepare calendar entry for move
            _doMoveEntry = false;
            _beginDate = null;
            _endDate = null;
            _moveCell = null;
            _moveEntry = null;
            _moveEntryList = null;
            // _canMoveEntry is set only above and is not cleared in this handler, so an earlier
            // press can leave it true. With Ctrl held, that lets a later press go ahead, and
            // _moveCell.Tag may then be null.
            if (e.Button == System.Windows.Forms.MouseButtons.Left && (System.Windows.Forms.Control.ModifierKeys == System.Windows.Forms.Keys.Control) && _canMoveEntry)
            {
                _doMoveEntry = true;

                _moveCell = dgTimeLine[e.ColumnIndex, e.RowIndex];
                var entryList = (CalendarEntryList)_moveCell.Tag;

                _moveEntryList = entryList;
                _moveEntry = entryList[entryList.Count - 1];
                _beginDate = _moveEntry.EntryStart;
                _endDate = _moveEntry.EntryEnd;
            }

            if (dgTimeLine.SelectedCells.Count == 1)
            {
                prevSelectedCell = dgTimeLine.SelectedCells[0];
            }

            // Prevent scroll for others
            preventVerticalScroll = true;
            dgTimeLine.PreventScroll = preventVerticalScroll;
        }

        #endregion
    }
}
