/*
 * Keeps the rows of a day-by-day timeline grid in step with users, organisational units and date
 * lists, and colours their day cells. Each column stands for one day, with that DateTime in its
 * header tag. Each row's header tag says what the row shows: an OrganisationalUnit, a User or
 * AbsenceUser, or a Datelist. A unit's block is its own row plus every row after it up to the next
 * unit row, so most row edits walk the grid in order and track the current unit. Loading rebuilds
 * rows from the users and orgUnits lists, paints work and free days, then paints holidays over
 * them. Bulk edits are wrapped in ControlHelper.SuspendDrawing and ResumeDrawing, and the jump
 * controls scroll to a day and switch the shown year through DateRangeChanged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;

using log4net;
using DevComponents.DotNetBar;

using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Logic;

using EvroLor.UserManagement;
using EvroLor.AbsenceManagement;
using EvroLor.Utils;
using User = EvroLor.UserManagement.User;
using OrganisationalUnit = EvroLor.UserManagement.OrganisationalUnit;

namespace EvroLor.Controls
{

	public partial class TimeLine : UserControl
	{
		/// <summary>
		/// Appends entry-date, anniversary and birthday text to the tooltips of day cells that fall
		/// on the user's dates, with 1 Jan 1900 treated as "no date set". Each caption is added at
		/// most once per cell, and a new line separates it from any existing text.
		/// </summary>
		[Obsolete("Probably unnecessary, now that CreateCellBaseString exists")]
		private void AddSpecialDaysToolTipsToUserRow (User u, DataGridViewRow r) {
			// Returns at once unless an enabled feature has a real date to show.
			if (!(_showBirthdays && u.Birthday != new DateTime(1900, 1, 1)) && !(_showJubilees && u.EntryDate != new DateTime(1900, 1, 1)))
				return;

			foreach (DataGridViewColumn c in dgTimeLine.Columns) {
				// Assumes every column's header tag holds a DateTime.
				var d = (DateTime) c.HeaderCell.Tag;

				// Matches on month and day only, so the date repeats every year, but only up to
				// the user's RetirementDate.
				if (_showJubilees && u.EntryDate > new DateTime(1900, 1, 1) && d.Month == u.EntryDate.Month && d.Day == u.EntryDate.Day && d < u.RetirementDate) {
					// Example: entry on 2010-03-15 and a column for 2020-03-15 gives 10, so the
					// tooltip gets "10." followed by the anniversary caption. A result of 0 means
					// the entry day itself.
					int difference = d.Year - u.EntryDate.Year;
					if (difference == 0) {
						if (!r.Cells[c.Index].ToolTipText.Contains(Properties.Resources.CAPTION_EntryDate)) {
							if (!string.IsNullOrWhiteSpace(r.Cells[c.Index].ToolTipText))
								r.Cells[c.Index].ToolTipText += Environment.NewLine;

							r.Cells[c.Index].ToolTipText += Properties.Resources.CAPTION_EntryDate;
						}

					} else if (difference > 0) {
						if (!r.Cells[c.Index].ToolTipText.Contains(Properties.Resources.CAPTION_Anniversary)) {
							if (!string.IsNullOrWhiteSpace(r.Cells[c.Index].ToolTipText))
								r.Cells[c.Index].ToolTipText += Environment.NewLine;

							r.Cells[c.Index].ToolTipText +=
								d.Year - u.EntryDate.Year + "." + Properties.Resources.CAPTION_Anniversary;
						}
					}
				}

				// The Contains check keeps the caption from being doubled when this runs again on
				// the same row.
				if (_showBirthdays && u.Birthday > new DateTime(1900, 1, 1) && d.Month == u.Birthday.Month && d.Day == u.Birthday.Day
						&& !r.Cells[c.Index].ToolTipText.Contains(Properties.Resources.WORD_Birthday)) {

					if (!string.IsNullOrWhiteSpace(r.Cells [c.Index].ToolTipText))
						r.Cells [c.Index].ToolTipText += Environment.NewLine;

					// Append the tooltip
					r.Cells [c.Index].ToolTipText += Properties.Resources.WORD_Birthday;
				}
			}
		}
		/* Absence Manager - Time Line stuff */
		public void removeUserRows(User u) {
			// Walks backwards so that RemoveAt does not shift rows not yet visited. Every row for
			// that user ID is removed, including duplicates.
			for (int i = dgTimeLine.Rows.Count - 1; i >= 0; --i) {
				User u2 = dgTimeLine.Rows[i].HeaderCell.Tag as User;
				if (u2 != null && u2.ID == u.ID)
					dgTimeLine.Rows.RemoveAt(i);
			}
		}

		public void removeOrgUnitRows(OrganisationalUnit ou)
		{
			// Collects the index of the unit's row and of every following row up to the next unit
			// row, which covers its date lists and users.
			List<int> lstInnerrow = new List<int>();
			int i = 0;
			for (i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				OrganisationalUnit rowou = dgTimeLine.Rows[i].HeaderCell.Tag as OrganisationalUnit;
				if ((rowou != null) && (rowou.ID == ou.ID))
				{
					lstInnerrow.Add(i);
					// When the inner loop ends, i points at the next unit row, and the for loop's
					// own increment then moves past it.
					i++;
					while ((i < dgTimeLine.Rows.Count) && 
                        !(dgTimeLine.Rows[i].HeaderCell.Tag is OrganisationalUnit))
					{
						lstInnerrow.Add(i);
						i++;
					}
				}
			}

			// Indices were collected in ascending order, so they are reversed to remove from the
			// bottom up and keep the remaining indices valid.
			lstInnerrow.Reverse();

			foreach (int ssr in lstInnerrow)
			{
				dgTimeLine.Rows.RemoveAt(ssr);
			}
		}

		/// <summary>
		/// Colours each day cell of a user row as a work or free day. The first source that applies
		/// decides: the shift model's worktime when that module is on and returns a value, then the
		/// historical worktime definition if it is activated for the user, else the user's weekday
		/// pattern.
		/// </summary>
		private void PaintUserRowDays(AbsenceUser au, DataGridViewRow r, bool GlobalSettingSchichten)
		{
			foreach (DataGridViewColumn col in dgTimeLine.Columns)
			{
				if (!(col.HeaderCell.Tag is DateTime))
					continue;

				// A Mitarbeiter is built per column, with the user ID used as both ID and context
				// ID.
				Mitarbeiter m = new Mitarbeiter {
					ID = au.ID,
					KtxId = au.ID,
					KtxTyp = KontextTyp.Mitarbeiter
				};

				decimal? schichtenmodell = null;

				if (GlobalSettingSchichten)
				{
                    var worktime = SingletonBusinessFacade.Instance.GetWorkTimeOnDay((DateTime)col.HeaderCell.Tag, m);//Arbeitszeit wird aus DB geholt. NULL wenn nicht zugewiesen.
					schichtenmodell = worktime.Worktime;
				}
				bool HasWorkDay = false;

				// A shift worktime of 0 marks the day free and still overrides the other two
				// sources.
				if (schichtenmodell.HasValue)
					HasWorkDay = (schichtenmodell.Value) > 0;
				else if ( ArbeitszeitUtil.HistArbeitszeitIstAktiviert(m.ID, _manager.Connection.ConnectionString) )
					HasWorkDay = SingletonBusinessFacade.Instance.ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(
						m.ID, (DateTime)col.HeaderCell.Tag).BerechnetTimeInMinuten() > 0;
				else
					HasWorkDay = au.IsWorkDay(((DateTime) col.HeaderCell.Tag).DayOfWeek);


				if (HasWorkDay) {
					r.Cells[col.Index].Style.BackColor = _workDayColor;
				} else {
					r.Cells[col.Index].Style.BackColor = _freeDayColor;
				}
			}
		}

		/// <summary>
		/// Marks Cells for Calendardates so that they will be shown as free.
		/// </summary>
		/// <param name="usr"></param>
		private void SetCalendarDateCells(Utils.AbsenceUser usr) {
			// Must run after PaintUserRowDays, because it paints over that colouring. Only the
			// given user's rows are touched.
			foreach (DataGridViewRow r in dgTimeLine.Rows) {
				// If that wasn't a user row...
				if (!(r.HeaderCell.Tag is AbsenceUser) || ((AbsenceUser)r.HeaderCell.Tag).ID != usr.ID) {
					continue;
				}
				foreach (DataGridViewColumn c in dgTimeLine.Columns) {
					DateTime htag = (DateTime) c.HeaderCell.Tag;
					// Only holidays that take nothing off vacation (subtraction value 0) are
					// painted free. The holiday's date is computed for the column's year and must
					// equal the column date exactly.
					if (usr.ActualRegionHolidays.Any(cd => cd.VacationSubtractionValue == 0.0M && cd.GetHolidayValue(htag.Year) == htag))
						dgTimeLine[c.Index, r.Index].Style.BackColor = _freeDayColor;
				}
			}
		}

		/// <summary>
		/// Adds a row in the time line displaying the passed organisational unit.
		/// </summary>
		/// <param name="unit">
		/// The organisational unit to display.
		/// </param>
		private void AddOrganisationalUnitRow (OrganisationalUnit unit) {
			// A null unit, or a unit whose ID already has a row, adds nothing.
			if (unit == null)
				return;

			// If the unit was already added
			foreach (DataGridViewRow r in dgTimeLine.Rows) {
				OrganisationalUnit u = r.HeaderCell.Tag as OrganisationalUnit;
				if (u != null && u.ID == unit.ID)
					return;
			}

			var statisticsRow = new DataGridViewRow();

			// Shows the short name only when the setting is the exact string "False". Any other
			// value shows the full unit path.
			statisticsRow.HeaderCell.Value = _manager.GetUserSettings(_manager.LoggedUser.ID,
						 "UM4_ShowFullOrgUnitPath") == "False" ? unit.Name : unit.GetFullOrgUnitPath();
			statisticsRow.HeaderCell.Tag = unit;
			dgTimeLine.Rows.Add(statisticsRow);

			statisticsRow.ReadOnly = true;
			statisticsRow.HeaderCell.Style.Font = new Font("Calibri", 10F, FontStyle.Bold);
			// When availability is hidden, each cell is replaced by an HMergedCell spanning from
			// its column to the next. Otherwise each cell's tag carries the unit's user count.
			for (int i = 0; i < statisticsRow.Cells.Count; i++)
			{
				if (!_showAvailability) {
					// Mono's cell indexer inserts instead of replacing, so the cell is swapped by hand.
					statisticsRow.Cells.RemoveAt(i);
					statisticsRow.Cells.Insert(i, new HMergedCell());
					((HMergedCell) statisticsRow.Cells[i]).LeftColumn = i;
					((HMergedCell) statisticsRow.Cells[i]).RightColumn = i + 1;
				}
				else {
					statisticsRow.Cells[i].Tag = unit.UserCount;
				}
				statisticsRow.Cells[i].Style.BackColor = Color.FromArgb(228, 236, 247);
			}
			// Date-list bars are appended at the grid's end right after the unit row, which places
			// them inside the unit's block. AddDateListBar filters them by the shown range.
			if (unit is AbsenceOrganisationalUnit) {
				AbsenceOrganisationalUnit ou = (AbsenceOrganisationalUnit) unit;
				foreach (Datelist list in ou.Datelists) {
					AddDateListBar(list);
				}
			}
		}

		/// <summary>
		/// Removes the unit's row and every following row until a row of a different unit. Row
		/// objects are collected rather than indices, so removal order does not matter.
		/// </summary>
		private void RemoveOrganisationalUnit (OrganisationalUnit unit) {
			if (unit == null)
				return;

			List<DataGridViewRow> rowsToRemove = new List<DataGridViewRow>();

			var rowAlreadyFound = false;
			foreach (DataGridViewRow r in dgTimeLine.Rows) {
				DataGridViewRow row = r;
				OrganisationalUnit u = row.HeaderCell.Tag as OrganisationalUnit;
				// A later row for the same unit ID does not stop the scan; it joins the block
				// being removed.
				if(rowAlreadyFound && u != null && u.ID != unit.ID)
					break;
				if (u != null && u.ID == unit.ID) {
					rowsToRemove.Add(row);
					rowAlreadyFound = true;
				} else if (rowAlreadyFound) {
					rowsToRemove.Add(row);
				}
			}
			foreach (DataGridViewRow r in rowsToRemove) {
				dgTimeLine.Rows.Remove(r);
			}
		}

		/// <summary>
		/// Appends at the end of the grid, so the bar lands under a unit only if that unit's row
		/// was the last one added.
		/// </summary>
		private void AddDateListBar (Datelist dl) {
			if (DateListBarIsShown(dl)) {
				DataGridViewRow datebarRow = CreateDateBarRow(dl);
				dgTimeLine.Rows.Add(datebarRow);
			}
		}

		/// <summary>
		/// Checks whether the DateList should be shown in the current Viewrange.
		/// </summary>
		/// <param name="dl"></param>
		/// <returns></returns>
		public bool DateListBarIsShown(Datelist dl)
		{
            // A list with no dates is always shown. Otherwise at least one date must lie within
            // startDate to endDate, both inclusive.
            return dl.Dates.Count == 0 ||

				 dl.Dates.Exists(dateDate => startDate <= dateDate.DateValue && dateDate.DateValue <= endDate);
		}


		/// <summary>
		/// Builds a bar row whose cells come from the grid's columns, so the cell count matches the
		/// columns. Cells start light grey, and each list date paints the first column with an
		/// equal DateTime in the list's colours, tooltip and tag. Dates with no matching column are
		/// ignored.
		/// </summary>
		public DataGridViewRow CreateDateBarRow (Datelist datebar) {
			var datebarRow = new DataGridViewRow();
			datebarRow.CreateCells(dgTimeLine);
			datebarRow.Height = _cellSize;
			datebarRow.HeaderCell.Value = datebar.DateListName;
			datebarRow.HeaderCell.Tag = datebar;
			// BackColor and ForeColor are stored as ARGB integers.
			datebarRow.HeaderCell.Style.BackColor = Color.FromArgb(datebar.BackColor);
			datebarRow.HeaderCell.Style.ForeColor = Color.FromArgb(datebar.ForeColor);
			for (int i = 0; i < datebarRow.Cells.Count; i++) {
				datebarRow.Cells[i].Style.BackColor = Color.FromArgb(240, 240, 240);
			}
			foreach (CalendarDate datebarDate in datebar.Dates) {
				for (var i = 0; i < dgTimeLine.Columns.Count; i++) {
					var column = dgTimeLine.Columns[i].HeaderCell.Tag;
					if (column is DateTime) {
						var columnDate = (DateTime) column;
						// Exact DateTime equality, so the time of day must match the column's too.
						if (datebarDate.DateValue == columnDate) {
							var cell = datebarRow.Cells[i];
							cell.Style.BackColor = Color.FromArgb(datebar.BackColor);
							cell.Style.ForeColor = Color.FromArgb(datebar.ForeColor);
							cell.ToolTipText = datebarDate.Name;
							cell.Tag = datebarDate;
							break;
						}
					}
				}
			}
			return datebarRow;
		}

		/// <summary>
		/// Drops every date-list row, then for each unit row fetches the unit afresh and swaps it
		/// into both the row tag and orgUnits. Each of its date lists is inserted directly below
		/// the unit row, with no check against the shown range.
		/// </summary>
		public void ReloadDateBars ()
		{
			ControlHelper.SuspendDrawing(this);
			RemoveAllDateLists();
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				DataGridViewRow row = dgTimeLine.Rows[i];
				if (row.HeaderCell.Tag is OrganisationalUnit)
				{
					int rowOUID = ((OrganisationalUnit)row.HeaderCell.Tag).ID;

					AbsenceOrganisationalUnit ou = _manager.GetOrganisationalUnitByID(rowOUID);
					row.HeaderCell.Tag = ou;
					orgUnits.RemoveAll(delegate(OrganisationalUnit organisationalUnit) { return organisationalUnit.ID == rowOUID; });
					orgUnits.Add(ou);
					foreach (Datelist dl in ou.Datelists) {
						// Advancing i before each insert keeps the lists in order under the unit
						// and stops the loop from scanning the rows it just inserted.
						i++;
						dgTimeLine.Rows.Insert(i, CreateDateBarRow(dl));
					}
				}
			}
			ControlHelper.ResumeDrawing(this);
		}

		public void UpdateDateList (Datelist dl)
		{
			var dlc = new DateListCollection {dl};
			UpdateDateLists(dlc);
		}

		/// <summary>
		/// First records each matching row's index and list ID, then swaps each of those rows for a
		/// freshly built one at the same index. Row count never changes, so the recorded indices
		/// stay valid. A list shown under several units is refreshed in every place.
		/// </summary>
		public void UpdateDateLists (DateListCollection dlc)
		{
			ControlHelper.SuspendDrawing(this);
			var rowlist = new List<Tuple<int, int>>();
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				DataGridViewRow row = dgTimeLine.Rows[i];
				if (row.HeaderCell.Tag is Datelist)
				{
					Datelist rowList = (Datelist) row.HeaderCell.Tag;
					if (dlc.Exists(delegate(Datelist datelist) { return datelist.DateListID == rowList.DateListID; })) {
						rowlist.Add(new Tuple<int, int>(i, rowList.DateListID));						
					}
				}
			}
			foreach (var datelist in dlc)
			{
				foreach (int rl in rowlist.FindAll(ip => ip.Item2 == datelist.DateListID).ConvertAll(ip => ip.Item1))
				{
					var dgr = CreateDateBarRow(datelist);
					dgTimeLine.Rows.RemoveAt(rl);
					dgTimeLine.Rows.Insert(rl, dgr);
				}
			}
			ControlHelper.ResumeDrawing(this);
		} 

		public void RemoveDateList(OrganisationalUnit ou, Datelist dl)
		{
			ControlHelper.SuspendDrawing(this);
			// ID -1 stands for "no unit seen yet", so date-list rows above the first unit row
			// cannot match.
			var currentou = new OrganisationalUnit { ID = -1 }; // just to be sure, the first datelist is somewhere below the ou (or missing)
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				object currentTag = dgTimeLine.Rows[i].HeaderCell.Tag;
				if (currentTag is OrganisationalUnit)
				{
					currentou = (OrganisationalUnit)currentTag ?? currentou;

				}
				else if (currentTag is Datelist)
				{
					// Removes only the first matching bar inside the given unit's block, then
					// returns.
					if (currentou.ID == ou.ID && ((Datelist)currentTag).DateListID == dl.DateListID)
					{
						dgTimeLine.Rows.RemoveAt(i);
						// Drawing is resumed before the early return so that suspend and resume
						// stay paired.
						ControlHelper.ResumeDrawing(this);
						return;
					}
				}
			}
			ControlHelper.ResumeDrawing(this);
		}

		/// <summary>
		/// Removes associated Datelists from the ous. Used for OU assign list when a Datelist gets deleted.
		/// </summary>
		/// <param name="removedAssociations"></param>
		public void RemoveDateLists(Dictionary<int, DateListCollection> removedAssociations)
		{
			ControlHelper.SuspendDrawing(this);
			var dgvrToRemove = new List<int>();
			var currentou = new OrganisationalUnit();
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				DataGridViewRow currentRow = dgTimeLine.Rows[i];
				object currentTag = currentRow.HeaderCell.Tag;
				if (currentTag is OrganisationalUnit)
				{
					currentou = (OrganisationalUnit)currentTag;
				}
				else if (currentTag is Datelist && removedAssociations.ContainsKey(currentou.ID) && removedAssociations[currentou.ID].Exists(
						delegate(Datelist list) { return list.DateListID == ((Datelist)currentTag).DateListID; }))
				{
					dgvrToRemove.Add(i);
				}
			}

			// Reversed so removal goes from the highest index down.
			dgvrToRemove.Reverse();

			foreach (int remRow in dgvrToRemove)
			{
				dgTimeLine.Rows.RemoveAt(remRow);
			}
			ControlHelper.ResumeDrawing(this);
		}

		/// <summary>
		/// Adds associated Datelists to the ous.
		/// </summary>
		/// <param name="addAssociations"></param>
		public void AddDateLists(Dictionary<int, DateListCollection> addAssociations)
		{
			ControlHelper.SuspendDrawing(this);
			var currentou = new OrganisationalUnit();
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				object currentTag = dgTimeLine.Rows[i].HeaderCell.Tag;
				if (currentTag is OrganisationalUnit)
				{
					currentou = (OrganisationalUnit)currentTag;
					if (addAssociations.ContainsKey(currentou.ID))
					{
						foreach (Datelist addList in addAssociations[currentou.ID])
						{
							i++;
							dgTimeLine.Rows.Insert(i, CreateDateBarRow(addList));
						}
					}
				}
			}
			ControlHelper.ResumeDrawing(this);
		}

		/// <summary>
		/// Removes every bar whose list ID is in the collection, under whichever unit it sits.
		/// </summary>
		public void RemoveDateLists(DateListCollection dlc)
		{
			ControlHelper.SuspendDrawing(this);
			var rowlist = new List<int>();
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				DataGridViewRow row = dgTimeLine.Rows[i];
				if (row.HeaderCell.Tag is Datelist)
				{
					Datelist rowList = (Datelist)row.HeaderCell.Tag;
					if (dlc.Exists(delegate(Datelist datelist) { return datelist.DateListID == rowList.DateListID; })) {
						rowlist.Add(i);
					}
				}
			}
			rowlist.Reverse();
			foreach (int rl in rowlist)
			{
				dgTimeLine.Rows.RemoveAt(rl);
			}
			ControlHelper.ResumeDrawing(this);
		}

		/// <summary>
		/// Does not suspend drawing itself. ReloadDateBars calls it inside its own suspended block.
		/// </summary>
		public void RemoveAllDateLists ()
		{
			for (int i = 0; i < dgTimeLine.Rows.Count; i++)
			{
				DataGridViewRow row = dgTimeLine.Rows[i];
				if (row.HeaderCell.Tag is Datelist)
				{
					dgTimeLine.Rows.RemoveAt(i);
					// Stepping back re-checks the row that moved up into index i after the
					// removal.
					i--;
				}
			}
		}

		/// <summary>
		/// Places a label over the grid's top-left corner showing today's long date, sized to the
		/// header height and row-header width.
		/// </summary>
		private void DrawCornerPanel()
		{
			var lblCorner = new LabelX
			{
				Location = new Point(0, 0),
				Text = DateTime.Now.ToLongDateString(),
				Font = new Font("Calibri", 10F, FontStyle.Bold),
				TextAlignment = StringAlignment.Center
			};
			// Clears every child control the grid hosts, not only an earlier corner label.
			dgTimeLine.Controls.Clear();
			lblCorner.Height = dgTimeLine.ColumnHeadersHeight;
			lblCorner.Width = dgTimeLine.RowHeadersWidth;
			dgTimeLine.Controls.Add(lblCorner);
		}

		private void btnToday_Click (object sender, EventArgs e)
		{
			MoveScrollerTo(DateTime.Now);
		}

		private void dtJumpToPicker_ValueChanged (object sender, EventArgs e)
		{
			// When look-back is time-limited, dates before the limit are ignored and the view does
			// not move.
			if (Manager != null && Manager.ZeitbegrenztesRueckblick && dtJumpToPicker.Value < Manager.ZeitgrenzeRueckblick)
				return;

			MoveScrollerTo(dtJumpToPicker.Value);
			dtJumpToPicker.ResetValue(); //wg. Hotkey-Umstellung auf Referenzdatum -> JumpToToday: automatisch auf Heute setzen
		}

		/// <summary>
		/// Drops the time part first. When the year differs, YearsDate becomes 1 January of the
		/// target year and DateRangeChanged is raised with the current start and end dates before
		/// any column is searched.
		/// </summary>
		private void MoveScrollerTo(DateTime date)
		{
			var target = new DateTime(date.Year, date.Month, date.Day);
			if(YearsDate.Year != date.Year) {
				YearsDate = new DateTime(target.Year, 1, 1);
				DateRangeChanged.Invoke(startDate, endDate);
			}
			foreach (DataGridViewTextBoxColumn col in dgTimeLine.Columns)
			{
				if ((DateTime)col.Tag == target)
				{
					// Assumes consecutive daily columns within one year. Example: first column on
					// 1 January (day 1) and target 1 March in a non-leap year (day 60) gives index
					// 59.
					dgTimeLine.FirstDisplayedScrollingColumnIndex = target.DayOfYear - ((DateTime)dgTimeLine.Columns[0].HeaderCell.Tag).DayOfYear;
				}
			}
			// Clamps dates before the first column to column 0.
			int columnIndex = Math.Max(0, target.DayOfYear - ((DateTime)dgTimeLine.Columns[0].HeaderCell.Tag).DayOfYear);
			// With no current cell, or one in column 0, the first User row gets the target column
			// selected. Otherwise the current row is kept and only the column changes.
			if (dgTimeLine.CurrentCell == null || dgTimeLine.CurrentCell.ColumnIndex == 0)
			{
				for (int i = 0; i < dgTimeLine.Rows.Count - 1; i++)
				{
					if (dgTimeLine.Rows[i].HeaderCell.Tag is User)
					{
						DataGridViewCell cell = dgTimeLine[columnIndex, i];
						if(cell.Visible)
							dgTimeLine.CurrentCell = cell;
						// Returns after the first user row whether or not its cell was visible,
						// which skips RefreshGraphics.
						return;
					}
				}
			}
			else
			{
				DataGridViewCell cell = dgTimeLine[columnIndex, dgTimeLine.CurrentCell.RowIndex];
				if(cell.Visible)
					dgTimeLine.CurrentCell = cell;
			}
			RefreshGraphics();
		}

        /// <summary>
        /// Drops rows whose user, matched by ID and UserType, is no longer in users, plus every
        /// Control-type user row. Then it adds rows for all users and paints holidays last, so they
        /// override the work-day colours.
        /// </summary>
        private void LoadUserList()
        {
            Log.Debug("LoadUserList...IN 1.");
            List<DataGridViewRow> removeList = new List<DataGridViewRow>();
            foreach (DataGridViewRow row in dgTimeLine.Rows)
            {
                if (row.HeaderCell.Tag is User)
                {
                    UserManagement.User rowuser = (UserManagement.User)row.HeaderCell.Tag;
                    if (!users.Exists(
                        delegate(AbsenceUser user) { return user.ID == rowuser.ID && user.UserType == rowuser.UserType; })
                        || rowuser.UserType == UserManagement.UnitUserType.Control)
                        removeList.Add(row);
                }
            }

            Log.Debug("LoadUserList...IN 2.");
            dgTimeLine.SuspendLayout();
            ControlHelper.SuspendDrawing(dgTimeLine);
            Log.Debug("LoadUserList...IN 3.");

            foreach (DataGridViewRow row in removeList)
            {
                dgTimeLine.Rows.Remove(row);
            }

            Log.Debug("LoadUserList...IN 4.");

            // The shift-module setting is read once and passed to every AddUserRow call instead of
            // being queried per row.
            bool GlobalSettingSchichten = _manager.IsSchichtenModulAktiv();

            foreach (AbsenceUser user in users)
            {
                AddUserRow(user, GlobalSettingSchichten);
            }

            Log.Debug("LoadUserList...IN 5.");

            foreach (AbsenceUser user in users)
            {
                SetCalendarDateCells(user);
            }

            Log.Debug("LoadUserList...IN 6.");

            ControlHelper.ResumeDrawing(dgTimeLine);
            dgTimeLine.ResumeLayout();

            Log.Debug("LoadUserList...IN 7.");
        }

		/// <summary>
		/// Removes the blocks of units no longer in orgUnits, then offers every unit to
		/// AddOrganisationalUnitRow. That method skips units already shown, so only new units are
		/// appended at the grid's end.
		/// </summary>
		private void LoadOrganisationalUnitList ()
		{
			OrganisationalUnitList removeList = new OrganisationalUnitList();
			foreach (DataGridViewRow row in dgTimeLine.Rows)
			{
				if (row.HeaderCell.Tag is OrganisationalUnit)
				{
					OrganisationalUnit rowou = (OrganisationalUnit)row.HeaderCell.Tag;
					if (!orgUnits.IDExists(rowou.ID))
						removeList.Add(rowou);
				}
			}

			foreach (OrganisationalUnit ou in removeList)
			{
				RemoveOrganisationalUnit(ou);
			}
			foreach (OrganisationalUnit unit in orgUnits) {
				AddOrganisationalUnitRow (unit);
			}
		}

		private void AdjustSplitters()
		{
			// Aligns the header splitter with the grid's row-header width so the header panels
			// line up with the columns.
			splcTimeLineHeader.SplitterDistance = dgTimeLine.RowHeadersWidth;
		}

		private void RefreshMonthLabel()
		{
			if (dgTimeLine.Columns.Count > 0)
			{
				// Uses the first visible column's Tag, so "MMMM yyyy" gives something like "March
				// 2024" in the current culture.
				DateTime startdate = (DateTime)dgTimeLine.Columns[dgTimeLine.FirstDisplayedScrollingColumnIndex].Tag;
				lblMonth.Text = startdate.ToString("MMMM yyyy");
			}
		}

		private void SetCalendarEntryCells (CalendarEntry en)
		{
			// Entry types not marked visible in the app are not drawn.
			if (!en.Type.VisibleInApp)
				return;
			// A deputy counts only when present with a non-zero ID.
			bool hasDeputy = en.Deputy != null && en.Deputy.ID != 0;
			var dateColumns = new List<DataGridViewColumn>();
			foreach (DataGridViewColumn col in dgTimeLine.Columns)
			{
				if (col.HeaderCell.Tag is DateTime)
				{
					DateTime day = (DateTime)col.HeaderCell.Tag;
					// Relies on columns being sorted by date ascending, so the scan can stop after
					// the entry's end.
					if (day > en.EntryEnd)
						break;
					// A column before the start still counts when it is the same calendar day.
					// Example: an entry starting at 08:00 on the 5th includes the 5th's column at
					// 00:00.
					if (day < en.EntryStart && day.Date != en.EntryStart.Date) {
						continue;
					}
					dateColumns.Add(col);
				}
			}

			foreach (DataGridViewRow r in dgTimeLine.Rows)
			{
				if (!(r.HeaderCell.Tag is AbsenceUser))
					continue;
				AbsenceUser user = (AbsenceUser)r.HeaderCell.Tag;
				// The entry is drawn in both the user's row and, if present, the deputy's row.
				if ( user.ID != en.User.ID && !(hasDeputy && user.ID == en.Deputy.ID) )
				    continue;
			    foreach (DataGridViewColumn col in dateColumns) {
			        DataGridViewCell currentCell = dgTimeLine[col.Index, r.Index];
			        AddEntryToCell(en, currentCell, user, (DateTime) col.HeaderCell.Tag);
			    }
			}
		}
	}
}
