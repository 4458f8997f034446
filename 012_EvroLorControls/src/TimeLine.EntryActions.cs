/*
 * Handles mouse input on the timeline grid and the commands of its context menus, turning clicks,
 * drags and selections into calendar entries, datebar edits or menus. It also sorts user rows and
 * keeps the per-user entry lists in step with the grid. A mouse-up ends a drag: it reads the
 * resize or move state left by the drag handlers, clears that state, then acts by button and
 * selection, while double clicks open the fitting editor or start a new entry. Menu handlers take
 * their entry from the menu item's Tag. Setting the year, Users or OrgUnits rebuilds parts of the
 * grid when AutoLoad is true, and the change callbacks remove an entry's cells before drawing them
 * again.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using EvroLor.AbsenceManagement;
using EvroLor.UserManagement;
using EvroLor.Utils;
using Timer = System.Windows.Forms.Timer;

namespace EvroLor.Controls
{
	public partial class TimeLine : UserControl
	{
        #region Methodes
        
		/// <summary>
		/// Runs when any mouse button is released over the grid. Every path, by early return or at
		/// the end, resets preventVerticalScroll to false and passes it to the grid.
		/// </summary>
		private void dgTimeLine_CellMouseUp(object sender, DataGridViewCellMouseEventArgs e)
		{
			// Copied out before the drag state below is cleared, so the left-button resize
			// handling further down can still use them; selectedEntryID stays 0 when no resize was
			// in progress.
			ulong selectedEntryID = 0;
			CalendarEntry resizeEntry = null;
			if (e.Button == MouseButtons.Left)
			{
				if (_doResizeEntry)
				{
					selectedEntryID = _resizeID;
					resizeEntry = _resizeEntry;
				}
				// A finished move is committed at once with the entry built up during the drag.
				if (_doMoveEntry) SetEntry(_moveEntry);
			}
			// The drag state is reset whatever button was released, so any mouse-up ends a resize
			// or move.
			_doResizeEntry = false;
			_resizeID = 0;
			_resizeEntry = null;
			_resizeEntryList = null;

			_doMoveEntry = false;
			_moveCell = null;
			_beginDate = null;
			_endDate = null;
			_moveEntry = null;
			_moveEntryList = null;

			if (e.Button == MouseButtons.Right)
			{
				// Right click on a user's row header selects one cell in that row: at the column
				// of the first selected cell if that column is above 0, else at the first visible
				// scrolling column, and at column 0 when nothing was selected. The row menu is set
				// further down.
				if ((e.ColumnIndex < 0) && (e.RowIndex > 0) && (sender != null) && (((RestrictedDataGridView)sender).Rows[e.RowIndex].HeaderCell.Tag is User))
				{
					int zero = 0;
					if (dgTimeLine.SelectedCells.Count > 0)
					{
						if (dgTimeLine.SelectedCells[0].ColumnIndex > 0)
						{
							zero = dgTimeLine.SelectedCells[0].ColumnIndex;
						}
						else
						{
							zero = dgTimeLine.FirstDisplayedScrollingColumnIndex;
						}
					}
					dgTimeLine.ClearSelection();
					dgTimeLine[zero, e.RowIndex].Selected = true;
					dgTimeLine.CurrentCell = dgTimeLine[zero, e.RowIndex];
				}

				DataGridViewCell hitCell = null;
				if ((e.ColumnIndex > -1) && (e.RowIndex > -1))
				{
					hitCell = dgTimeLine[e.ColumnIndex, e.RowIndex];
				}
				// Narrows the selection to the clicked cell so the menus act on that cell alone.
				if (hitCell != null)
				{
					foreach (DataGridViewCell tempCell in dgTimeLine.SelectedCells)
					{
						if (tempCell != hitCell) tempCell.Selected = false;
					}
				}
				if ((e.ColumnIndex > -1) && (e.RowIndex > -1))
				{
					// The menu depends on the row header: user rows get a menu for several
					// entries, for one entry, or the row menu when none is visible; datebar rows
					// show cmsDateBars for date cells. A Tag of another type in a user row yields
					// an empty list and so the row menu.
					RightMouseButton(hitCell);
					if (hitCell.Tag != null)
					{
						var obj = dgTimeLine.Rows[e.RowIndex].HeaderCell.Tag;
						if (obj is AbsenceUser)
						{
							var user = (AbsenceUser)dgTimeLine.Rows[e.RowIndex].HeaderCell.Tag;
							CalendarEntryList visibleEntries = GetVisibleCalendarEntriesOfCell(hitCell, user);
							if (visibleEntries.Count > 1)
							{
								ShowEntryListContextMenu(visibleEntries, user);
							}
							else if (visibleEntries.Count == 1)
							{
								ShowEntryContextMenu(visibleEntries[0], user);
							}
							else
							{
								SetRowContextMenue(hitCell.RowIndex);
							}
						}
						else if (obj is Datelist && hitCell.Tag is CalendarDate)
						{
							// Logged user ID 0 or the datebar authorisation enables the datebar
							// actions; otherwise the menu still opens with them disabled. Each
							// item's Tag holds the row index so its click handler can find the
							// datebar row.
							bool isAdmin = ((User)_manager.LoggedUser).ID == 0 || ((User)_manager.LoggedUser).HasAuthorisation("UM_DATEBARS_ADMINISTRATION");
							addDatebarEntryToolStripMenuItem.Enabled = isAdmin;
							editDatebarEntryToolStripMenuItem.Enabled = isAdmin;
							deleteDatebarEntryToolStripMenuItem.Enabled = isAdmin;
							addDatebarToolStripMenuItem.Enabled = isAdmin;
							editDatebarToolStripMenuItem.Enabled = isAdmin;
							hideDatebarToolStripMenuItem.Enabled = isAdmin;

							editDatebarEntryToolStripMenuItem.Visible = true;
							deleteDatebarEntryToolStripMenuItem.Visible = true;

							addDatebarEntryToolStripMenuItem.Tag = hitCell.RowIndex;
							editDatebarEntryToolStripMenuItem.Tag = hitCell.RowIndex;
							deleteDatebarEntryToolStripMenuItem.Tag = hitCell.RowIndex;
							addDatebarToolStripMenuItem.Tag = hitCell.RowIndex;
							editDatebarToolStripMenuItem.Tag = hitCell.RowIndex;
							hideDatebarToolStripMenuItem.Tag = hitCell.RowIndex;

							cmsDateBars.Show(Cursor.Position);
						}
					}
					else
					{
						SetRowContextMenue(hitCell.RowIndex);
					}
					preventVerticalScroll = false;
					dgTimeLine.PreventScroll = preventVerticalScroll;
					return;
				}
				else if ((e.RowIndex == -1) && (e.ColumnIndex > -1))
				{
					// Right click on a column header; a row header is handled next.
					SetHeaderContextMenue(e.ColumnIndex);
				}
				else if ((e.ColumnIndex == -1) && (e.RowIndex > -1))
				{
					SetRowContextMenue(e.RowIndex);
				}
			}
			if (e.Button == MouseButtons.Left)
			{
				// One whole column selected: the selection collapses to that column's cell in the
				// row of prevSelectedCell, with MassUpdate set while it changes. Without a
				// previous cell the selection is just cleared.
				if (dgTimeLine.SelectedColumns.Count == 1)
				{
					MassUpdate = true;
					int col = dgTimeLine.SelectedColumns[0].Index;
					dgTimeLine.ClearSelection();
					if (prevSelectedCell != null)
					{
						int row = prevSelectedCell.RowIndex;
						dgTimeLine[col, row].Selected = true;
						dgTimeLine.CurrentCell = dgTimeLine[col, row];
						dgTimeLine.Refresh();
					}
					MassUpdate = false;
					preventVerticalScroll = false;
					dgTimeLine.PreventScroll = preventVerticalScroll;
					return;
				}
				else if (dgTimeLine.SelectedCells.Count > 1)
				{
					// The loop checks whether the selected cells all lie in datebar rows of one
					// DateListID. allCellsUsers turns true at the first datebar row and false at
					// the first row of another kind; a different DateListID stops the loop with
					// allRowsSameDate false. E.g. cells in two rows of one datebar give true/true
					// and add a datebar entry; cells in two different datebars give true/false and
					// return doing nothing.
					bool allCellsUsers = false;
					bool allRowsSameDate = false;
					Datelist dl = null;
					foreach (DataGridViewCell cell in dgTimeLine.SelectedCells)
					{
						DataGridViewHeaderCell hCell = dgTimeLine.Rows[cell.RowIndex].HeaderCell;
						Datelist dl1 = null;
						if (hCell.Tag.GetType() == typeof(Datelist))
							dl1 = (Datelist)hCell.Tag;
						else
						{// Wenn in irgend einer Zeile kein Datumebene zu finden ist, ist die Prüfung erledigt
							allCellsUsers = false;
							break;
						}
						if (dl1 != null)
						{
							if (dl != null)
							{
								if (dl1.DateListID == dl.DateListID)
								{
									allRowsSameDate = true;
								}
								else
								{
									allRowsSameDate = false;
									break;
								}
							}
							else
							{
								allCellsUsers = true;
								allRowsSameDate = true;
								dl = dl1;
							}
						}
					}
					if (allCellsUsers && allRowsSameDate && dl != null)
					{
						// Only USER and DEFAULT datebars get an entry from a drag; other types
						// fall through to the entry checks below.
						if (dl.DateListType == DateListType.USER || dl.DateListType == DateListType.DEFAULT)
						{
							AddDatebarEntry(dl);
							preventVerticalScroll = false;
							dgTimeLine.PreventScroll = preventVerticalScroll;
							return;
						}
					}
					else if (allCellsUsers)// Wenn AllRows nicht
					{
						preventVerticalScroll = false;
						dgTimeLine.PreventScroll = preventVerticalScroll;
						return;
					}

					// A selection whose first cell is tagged with a single CalendarEntry opens
					// that entry.
					if (dgTimeLine.SelectedCells[0].Tag != null && dgTimeLine.SelectedCells[0].Tag.GetType() == typeof(CalendarEntry))
					{
						SetEntry((CalendarEntry)dgTimeLine.SelectedCells[0].Tag);
						preventVerticalScroll = false;
						dgTimeLine.PreventScroll = preventVerticalScroll;
						return;
					}

					// No resize in progress: a selection touching any user row becomes a new blank
					// entry from the first to the last selected date.
					if (dgTimeLine.SelectedColumns.Count == 0 && selectedEntryID == 0)
					{
						foreach (DataGridViewCell cell in dgTimeLine.SelectedCells)
						{
							if (dgTimeLine.Rows[cell.RowIndex].HeaderCell.Tag is User)
							{
								SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1], 0, null,
															null, "", true, null, null, 0, null, ""));
								preventVerticalScroll = false;
								dgTimeLine.PreventScroll = preventVerticalScroll;
								return;
							}
						}
					}
					// After a resize, the selected dates and the original range are merged into a
					// new version of the same entry, keeping its ID and other data.
					if ((dgTimeLine.SelectedColumns.Count == 0) && (selectedEntryID != 0))
					{
						if ((dgTimeLine.SelectedCells.Count > 0))
						{
						
							var begin = SelectedDates[0];
							var end = SelectedDates[SelectedDates.Count - 1];
							var begin1 = resizeEntry.EntryStart;
							var end1 = resizeEntry.EntryEnd;
							// A selection inside the original range shrinks it from the matching
							// side. E.g. original day 1 to day 10 with selection 1–4 saves 4–10,
							// and selection 6–10 saves 1–6. If both ends match or neither does,
							// nothing is saved.
							if ((begin >= begin1) && (end <= end1))
							{
								if ((begin == begin1) && (end != end1))
								{
									SetEntry(new CalendarEntry(end, end1, resizeEntry.ID, resizeEntry.Type, resizeEntry.User,
																resizeEntry.Caption, resizeEntry.Visible, resizeEntry.Deputy,
																resizeEntry.EntryDayTime, resizeEntry.OverTimeMinutes, resizeEntry.ChangeEntries,
																resizeEntry.Comment));
								}
								if ((end == end1) && (begin != begin1))
								{
									SetEntry(new CalendarEntry(begin1, begin, resizeEntry.ID, resizeEntry.Type, resizeEntry.User,
																resizeEntry.Caption, resizeEntry.Visible, resizeEntry.Deputy,
																resizeEntry.EntryDayTime, resizeEntry.OverTimeMinutes, resizeEntry.ChangeEntries,
																resizeEntry.Comment));
								}
							}
							else
							{//Scroll rechts nach links o.ä.
								// The selection reaches beyond the entry, so the earliest and
								// latest of the four dates form the new range. E.g. original days
								// 5–10 and selection days 3–7 give days 3–10.
								List<DateTime> datesList = new List<DateTime>() { begin, end, begin1, end1 };
								datesList.Sort(
									delegate(DateTime a, DateTime b)
									{
										return a.CompareTo(b);
									});
								begin = datesList[0];
								end = datesList[3];
								SetEntry(new CalendarEntry(begin, end, resizeEntry.ID, resizeEntry.Type, resizeEntry.User, resizeEntry.Caption, resizeEntry.Visible,
															resizeEntry.Deputy, resizeEntry.EntryDayTime, resizeEntry.OverTimeMinutes, resizeEntry.ChangeEntries, resizeEntry.Comment));
							}
						}
					}
				}
			}
			preventVerticalScroll = false;
			dgTimeLine.PreventScroll = preventVerticalScroll;
		}
		
		/// <summary>
		/// Double click opens the editor that fits the row: on row headers the user, unit or
		/// datebar properties, on cells an existing entry or datebar range, or else a new entry
		/// over the selected dates.
		/// </summary>
		private void dgTimeLine_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
		{
			if ((e.ColumnIndex < 0) || (e.RowIndex < 0))
			{
				// Column header double clicks are ignored.
				if(e.RowIndex < 0) return;
				if (sender != null)
				{
					DataGridViewCell cell = ((RestrictedDataGridView)sender).Rows[e.RowIndex].HeaderCell;
                    if (cell.Tag is AbsenceUser)
                    {
                        AbsenceUser selectedUser;
                        selectedUser = (AbsenceUser)cell.Tag;
                        // Only users of type Normal react to a double click.
                        if (selectedUser.UserType == UnitUserType.Normal)
                            UserDoubleClick(selectedUser);
                    }
                    else if (cell.Tag is OrganisationalUnit){
                        
                        OrganisationalUnit unit = (OrganisationalUnit)cell.Tag;
						// aUnit is looked up in the authorised unit trees and may be null; then
						// only logged user ID 0 or UM_ADM_USERS opens the properties. Otherwise
						// the logged user's EMPLOYER level in that unit also opens them. Units
						// with ID 0 or lower never open.
						AbsenceOrganisationalUnit aUnit = (AbsenceOrganisationalUnit)_manager.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(unit.ID);
					    if (unit.ID > 0)
						{
                            if (((User)_manager.LoggedUser).ID == 0)
                                ShowUnitProperties(unit);
                            else if (((User)_manager.LoggedUser).HasAuthorisation("UM_ADM_USERS")) ShowUnitProperties(unit);
							else if ((aUnit != null) && (aUnit.OrgUnitLevelOfLoggedUser == OrgUnitLevel.EMPLOYER)) ShowUnitProperties(unit);
                        }
                    }
                    else if ((cell.Tag is Datelist))
                    {
						if (((User)_manager.LoggedUser).ID == 0 || ((User)_manager.LoggedUser).HasAuthorisation("UM_DATEBARS_ADMINISTRATION"))
						{
						   EditDatebar((Datelist)cell.Tag);
						}
                    }
				}
				return;
			}
			var headerTag = dgTimeLine.Rows[e.RowIndex].HeaderCell.Tag;
			if (headerTag is User)
			{
				var user = (User)headerTag;
				DataGridViewCell cell = dgTimeLine[e.ColumnIndex, e.RowIndex];
				// An empty cell, or one with no visible entries, starts a new entry over the
				// selected dates.
				if (cell.Tag == null)
				{
					SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1], 0, null,
												null, "", true, null, null, 0, null, ""));
					return;
				}
				CalendarEntryList visibleEntries = GetVisibleCalendarEntriesOfCell(cell, user);
				if (visibleEntries.Count < 1)
				{
					SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1], 0, null,
												null, "", true, null, null, 0, null, ""));
					return;
				}
				// Opens the first visible entry whose deputy is not this row's user and whose
				// owner the logged user may view; if none qualifies, a new entry is started.
				foreach (CalendarEntry ce in visibleEntries)
				{
					if ((ce.Deputy == null) || (ce.Deputy.ID == 0) || (ce.Deputy.ID != user.ID))
					{
						if (_manager.MayViewEntriesOfUser((User)ce.User))
						{
							PropertiesSelected(ce);
							return;
						}
					}
				}
				SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1], 0, null,
												null, "", true, null, null, 0, null, ""));
				return;
			}
			else if (headerTag is Datelist)
			{
				if (((User)_manager.LoggedUser).ID == 0 || ((User)_manager.LoggedUser).HasAuthorisation("UM_DATEBARS_ADMINISTRATION"))
				{
					Datelist selectedDatesList = (Datelist)headerTag;
					DataGridViewCell cell = dgTimeLine[e.ColumnIndex, e.RowIndex];
					// A date cell opens the datebar range containing that date, matched
					// inclusively at both ends; a date outside every range does nothing. An empty
					// cell adds a datebar entry.
					if (cell.Tag is CalendarDate)
					{
						CalendarDate cd = (CalendarDate)cell.Tag;
						var cdr = (CalendarDateRange)selectedDatesList.Ranges.Find(
							dbe => dbe.StartDate.DateValue <= cd.DateValue && dbe.EndDate.DateValue >= cd.DateValue);
						if (cdr != null)
						{
							EditDatebarEntry(selectedDatesList, cdr);
							return;
						}
					}
					else if (cell.Tag == null)
					{
						AddDatebarEntry(selectedDatesList);
					}
				}
			}
			return;
		}
        #region ContextMenu zum bearbeiten der Dienstplaneinträge
		/// <summary>
		/// Liefert die in der ausgewählten Zelle sichtbaren Dienstplaneinträge
		/// </summary>
		private CalendarEntryList GetVisibleCalendarEntriesOfCell(DataGridViewCell entryCell, User rowUser)
		{
			// A Tag that is not a CalendarEntryList yields an empty list, which callers treat as
			// no entry. Disapproved entries are skipped unless _showDismissed is set; entries
			// where the row user is only the deputy are skipped unless _showSubs is set.
			CalendarEntryList visibleEntries = new CalendarEntryList();
			if (entryCell.Tag is CalendarEntryList)
			{
				foreach (CalendarEntry ce in (CalendarEntryList)entryCell.Tag)
				{
					if ((_showDismissed == false) && (ce.ActualStatus == "DISAPPROVAL"))
						continue;
					if ((_showSubs == false) && (rowUser != null) && (rowUser.ID != ce.User.ID) && (rowUser.ID == ce.Deputy.ID))
						//Urlaubsvertretung wird nur beim Urlaub gezeigt, nicht bei Mitarbeitern, denen vertreten wird
						continue;
					visibleEntries.Add(ce);
				}
			}
			return visibleEntries;
		}

		private void approveToolStripMenuItem_Click(object sender, EventArgs e)
		{
			// The entry acted on is the one in the menu item's Tag; the selection check only
			// blocks the command when the first selected cell holds no entry list.
			if ((dgTimeLine.SelectedCells.Count > 0) && (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList))
			{
				ApproveEntry((CalendarEntry)approveToolStripMenuItem.Tag);
			}
		}

		private void dismissToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if ((dgTimeLine.SelectedCells.Count > 0) && (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList))
			{
				DismissEntry((CalendarEntry)dismissToolStripMenuItem.Tag);
			}
		}

		private void cancelToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if ((dgTimeLine.SelectedCells.Count > 0) && (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList))
			{
				// Cancelling asks for a yes/no confirmation first.
				if (MessageBox.Show(Properties.Resources.MSG_CancelEntry, "", MessageBoxButtons.YesNo) == DialogResult.Yes)
				{
					CancelEntry((CalendarEntry)cancelToolStripMenuItem.Tag);
				}
			}
		}
		private void cancelSeriesToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if ((dgTimeLine.SelectedCells.Count > 0) && (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList))
			{
				var ce = (CalendarEntry)cancelSeriesToolStripMenuItem.Tag;
				// Series cancel applies only to entries with SerialID above 0, and then asks for
				// confirmation.
				if (ce.SerialID > 0)
				{
					if (MessageBox.Show(Properties.Resources.MSG_CancelSeries, "", MessageBoxButtons.YesNo) == DialogResult.Yes)
					{
						CancelSeries(ce);
					}
				}
			}
		}

		private void newEntryToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if ((dgTimeLine.SelectedCells.Count > 0))
			{
				// Any selection becomes a new blank entry with ID 0, from the first to the last
				// item of SelectedDates.
				SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1], 0, null,
											null, "", true, null, null, 0, null, ""));
			}
		}
		private void sendRequestToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if ((dgTimeLine.SelectedCells.Count > 0) && (dgTimeLine.SelectedCells[0].Tag is CalendarEntryList))
			{
				SendApplication((CalendarEntry)dismissToolStripMenuItem.Tag);
			}
		}
		#endregion

		public void Clear()
		{
			// Removes the grid rows only; the columns and the user and unit lists are left as they
			// are.
			dgTimeLine.Rows.Clear();
		}

		/// <summary>
		/// Sortiert die Mitarbeiterzeilen innerhalb jeder Organisationseinheit
		/// und stellt danach die aktuelle Zelle wieder her
		/// </summary>
		public void Sort(string sortType)
		{
			// Drawing stays suspended and the wait cursor shown until the current cell is
			// restored.
			ControlHelper.SuspendDrawing(dgTimeLine);
			this.Cursor = Cursors.WaitCursor;
			User currentUser = null;
			// Placeholder; it is only read after being replaced by the current column's date.
			DateTime currentDate = new DateTime(1900, 1, 1);
			if (dgTimeLine.CurrentCell != null)
			{
				DataGridViewCell currentCell = dgTimeLine.CurrentCell;
				currentUser = dgTimeLine.Rows[currentCell.RowIndex].HeaderCell.Tag as User;
				currentDate = (DateTime)dgTimeLine.Columns[currentCell.ColumnIndex].HeaderCell.Tag;
				// The current cell is parked at [0,0] before PerformSort removes and reinserts
				// rows.
				dgTimeLine.CurrentCell = dgTimeLine[0, 0];
			}
			PerformSort(sortType);
			// The previous cell is found again by user ID and column date; whichever is not found
			// falls back to index 0. When the current row was not a user row, the current cell
			// stays at [0,0].
			if (currentUser != null)
			{
				int rowIndex = 0;
				int colIndex = 0;
				foreach (DataGridViewRow row in dgTimeLine.Rows)
				{
					User rowUser = row.HeaderCell.Tag as User;
					if ((rowUser != null) && (rowUser.ID == currentUser.ID))
					{
						rowIndex = row.Index;
						break;
					}
				}
				foreach (DataGridViewColumn column in dgTimeLine.Columns)
				{
					if ((column.HeaderCell.Tag is DateTime) && ((DateTime)column.HeaderCell.Tag == currentDate))
					{
						colIndex = column.Index;
						break;
					}
				}
				dgTimeLine.CurrentCell = dgTimeLine[colIndex, rowIndex];
			}
			this.Cursor = Cursors.Default;
			ControlHelper.ResumeDrawing(dgTimeLine);
		}

		/// <summary>
		/// Walks the rows block by block: from a block start it skips the datebar rows after it,
		/// takes out the run of consecutive user rows, sorts them and puts them back at the same
		/// place. E.g. rows [unit A, datebar, U3, U1, U2, unit B] give blockStart 0 and index 2;
		/// three user rows are removed and reinserted at 2, and the next block starts at 5 with
		/// unit B. Hitting the end while skipping datebars ends the sort.
		/// </summary>
		private void PerformSort(string sortType)
		{
			int blockStart = 0;
			while (blockStart < dgTimeLine.Rows.Count)
			{
				int index = blockStart + 1;
				while ((index < dgTimeLine.Rows.Count) && (dgTimeLine.Rows[index].HeaderCell.Tag is Datelist))
				{
					index++;
				}
				if (index == dgTimeLine.Rows.Count)
				{
					return;
				}
				// A unit right after the datebars has no user rows of its own and starts the next
				// block.
				if (dgTimeLine.Rows[index].HeaderCell.Tag is OrganisationalUnit)
				{
					blockStart = index;
					continue;
				}

				// RemoveAt shifts the next row into index, so index stays put while blockEnd
				// counts past the run.
				int blockEnd = index;
				List<DataGridViewRow> userRows = new List<DataGridViewRow>();
				while ((index < dgTimeLine.Rows.Count) && (dgTimeLine.Rows[index].HeaderCell.Tag is User))
				{
					userRows.Add(dgTimeLine.Rows[index]);
					dgTimeLine.Rows.RemoveAt(index);
					blockEnd++;
				}
				// Die Zeilen werden einzeln an derselben Stelle eingefügt, daher wird absteigend sortiert
				switch (sortType)
				{
					case "BY_NAME":
						userRows.Sort(
							delegate(DataGridViewRow a, DataGridViewRow b)
							{
								User userA = (User)a.HeaderCell.Tag;
								User userB = (User)b.HeaderCell.Tag;
								return -1 * (userA.FirstName + " " + userA.SurName).CompareTo(userB.FirstName + " " + userB.SurName);
							});
						break;
					case "BY_SURNAME":
						userRows.Sort(
							delegate(DataGridViewRow a, DataGridViewRow b)
							{
								User userA = (User)a.HeaderCell.Tag;
								User userB = (User)b.HeaderCell.Tag;
								return -1 * (userA.SurName + " " + userA.FirstName).CompareTo(userB.SurName + " " + userB.FirstName);
							});
						break;
					case "BY_PERSONAL_NUMBER":
						userRows.Sort(
							delegate(DataGridViewRow a, DataGridViewRow b)
							{
								return -1 * ((User)a.HeaderCell.Tag).PersonalNumber.CompareTo(((User)b.HeaderCell.Tag).PersonalNumber);
							});
						break;
					case "BY_POSITION":
						userRows.Sort(
							delegate(DataGridViewRow a, DataGridViewRow b)
							{
								// Operands are swapped as well as negated, so this list is
								// ascending and the grid ends up in descending OrgUnitLevel order.
								return -1 * ((User)b.HeaderCell.Tag).OrgUnitLevel.CompareTo(((User)a.HeaderCell.Tag).OrgUnitLevel);
							});
						break;
				}
				// With an unmatched sortType the list keeps grid order, and this reinsertion
				// leaves the block reversed.
				foreach (DataGridViewRow userRow in userRows)
				{
					dgTimeLine.Rows.Insert(index, userRow);
				}
				// blockEnd is the index just after the reinserted user rows.
				blockStart = blockEnd;
			}
		}
		#endregion

        #region Properties
		/// <summary>
		/// Setzt das Jahr des Datums als Zeitraum der Zeitleiste. Bei AutoLoad
		/// wird die Zeitleiste nach dem Setzen des Datums neu berechnet und aktualisiert
		/// </summary>
		public DateTime YearsDate
		{
			get
			{
				return startDate;
			}
			set
			{
				// Any value is moved to January 1 of its year at midnight; endDate is one minute
				// before the next January 1, so the range covers exactly that year.
				startDate = value;
				startDate = startDate = new DateTime(startDate.Year, 1, 1);
				endDate = startDate.AddMonths(12).AddMinutes(-1);
				// With AutoLoad the grid is rebuilt in this order: rows cleared, header, month
				// label, unit list, user list.
				if (_autoLoad)
				{
					dgTimeLine.Rows.Clear();
					CreateHeader();
					RefreshMonthLabel();
					LoadOrganisationalUnitList();
					LoadUserList();
				}
			}
		}

		public bool AutoLoad
		{
			get
			{
				return _autoLoad;
			}
			set
			{
				_autoLoad = value;
			}
		}
		/// <summary>
		/// The mouse-up handler sets this while it re-selects a single cell of a selected column.
		/// </summary>
		public bool MassUpdate
		{
			get
			{
				return _massUpdate;
			}
			set
			{
				_massUpdate = value;
			}
		}
		public DateTime StartDate
		{
			get
			{
				return startDate;
			}
		}
		public DateTime EndDate
		{
			get
			{
				return endDate;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public List<AbsenceUser> Users
		{
			get { return users; }
			set
			{
				users = value;
				// Null becomes an empty list, so the entry callbacks below can loop over users
				// without a null check.
				if (users == null)
				{
					users = new List<AbsenceUser>();
				}
				if (_autoLoad)
				{
					LoadUserList();
				}

			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public UserList AllUsers
		{
			get { return allUsers; }
			set
			{
				allUsers = value;
				if (allUsers == null)
				{
					allUsers = new UserList();
				}
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public OrganisationalUnitList OrgUnits
		{
			get { return orgUnits; }
			set
			{
				orgUnits = value;
				if (orgUnits == null)
				{
					orgUnits = new OrganisationalUnitList();
				}
				// Only the unit list is reloaded here, not the user list.
				if (_autoLoad)
				{
					LoadOrganisationalUnitList();
				}
			}
		}
		#endregion

		#region Change Data

		/// <summary>
		/// Wird ein CalendarEntry geändert wird diese Methode aufgerufen
		/// </summary>
		private void CalendarEntryDataChanged(CalendarEntry ce)
		{
			// Removing the entry's cells first clears days it no longer covers before its current
			// range is drawn.
			RemoveCalentryCells(ce);
			SetCalendarEntryCells(ce);
			if (_showAvailability)
			{
				RefreshAvailability();
			}
			RefreshGraphics();
		}

		/// <summary>
		/// Wird ein Calendarintray gelöscht, wird diese Methode aufgerufen
		/// </summary>
		private void CalendarEntryRemoved(CalendarEntry ce)
		{
			// Every user object with the entry's user ID drops the entry from
			// ActualCalendarEntries before its cells are removed.
			foreach (AbsenceUser user in users)
			{
				if (user.ID == ce.User.ID)
				{
					user.ActualCalendarEntries.Remove(ce);
				}
			}
			RemoveCalentryCells(ce);
			RefreshGraphics();
		}

		/// <summary>
		/// Wird zum CalendarEntry hinzugefügt, wird diese Methode aufgerufen
		/// </summary>
		private void CalendarEntryAdded(CalendarEntry ce)
		{
			foreach (AbsenceUser user in users)
			{
				if (user.ID == ce.User.ID)
				{
					// The ID check stops an entry added twice from being listed twice for the
					// user; the cells are removed before drawing, as in CalendarEntryDataChanged.
					if (!user.ActualCalendarEntries.Exists(delegate(CalendarEntry uce)
					{
						return uce.ID == ce.ID;
					}))
					{
						user.ActualCalendarEntries.Add(ce);
					}
				}
			}
            RemoveCalentryCells(ce);
            SetCalendarEntryCells(ce);
            if (_showAvailability)
			{
				RefreshAvailability();
			}
            RefreshGraphics();
		}
        #endregion
	}
}
