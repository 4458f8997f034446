/*
 * Builds and handles the context menus opened on the column and row headers of the timeline grid
 * dgTimeLine. SetHeaderContextMenue and SetRowContextMenue store the clicked column or row index
 * in the Tag of each menu item, with a sorted index list when several columns are selected.
 * SetRowContextMenue also enables menu items from the logged user's rights. Each then shows its
 * menu at the cursor. The click handlers read that Tag back, resolve the header cell's Tag to a
 * user, an organisational unit or a date, and most of them call the matching delegate only when it
 * is not null. The column handlers select every user cell of one column while
 * preventVerticalScroll and dgTimeLine.PreventScroll are set to true.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using EvroLor.Utils;
using EvroLor.UserManagement;
using EvroLor.AbsenceManagement;

namespace EvroLor.Controls
{
    public partial class TimeLine : UserControl
    {
		#region Context Menue

		/// <summary>
		/// Bestimmt die Komponenten des Context Menues für den Tages- bzw. Wochenein-/ausblender
		/// </summary>
		/// <param name="colIX">IX der Tages- oder Wochenein-/ausblender</param>
		private void SetHeaderContextMenue(int colIX)
		{
			// The single clicked index is stored first and is replaced by a list below when
			// several columns are selected, so the group entry handler has to accept both an int
			// Tag and a List<int> Tag.
			groupEntryToolStripMenuItem.Tag = colIX;

            // Only more than one selected column switches to list mode. With one selected column
            // or none, the plain clicked index is kept.
            if (dgTimeLine.SelectedColumns.Count > 1)
            {
                List<int> clickedCell = new List<int>();

                foreach (DataGridViewColumn colHeader in dgTimeLine.SelectedColumns)
                {
                    clickedCell.Add(colHeader.Index);
                }

                // Sorting puts the indices in ascending column order. For example, selecting
                // columns 7, 3 and 5 in that order yields [3, 5, 7].
                clickedCell.Sort();
                // A list Tag sends the group entry handler into its multi-column branch, which
                // builds the entry from SelectedDates instead of selecting a single column.
                groupEntryToolStripMenuItem.Tag = clickedCell;
            }

			// The day and week items always get the clicked index, even when several columns are
			// selected, so they act on the right-clicked column only.
			dayViewToolStripMenuItem.Tag = colIX;
			weekViewToolStripMenuItem.Tag = colIX;

			// The menu opens only after all Tags are set, so the click handlers read the values
			// belonging to this click.
			cmsTimeLineHdr.Show(Cursor.Position);
		}

        private void todayToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Scrolls the timeline to the current date and time.
            MoveScrollerTo(DateTime.Now);
        }

        /// <summary>
        /// Erstellt einen Gruppenabsenzeintrag für beliebig langen Zeitraum
        /// </summary>
        private void groupEntryToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // SetHeaderContextMenue sets this Tag to either a List<int> or an int. Any other
            // value, null included, makes the handler do nothing.
            object tag = ((ToolStripMenuItem)sender).Tag;
            if (tag is List<int>)
            {
                List<int> ix = (List<int>)tag;
                // The field and the grid's PreventScroll are set together, so the grid keeps its
                // vertical position while SetEntry runs. Both are reset right after the call;
                // there is no try/finally, so an exception from SetEntry leaves both flags true.
                this.preventVerticalScroll = true;
                this.dgTimeLine.PreventScroll = this.preventVerticalScroll;
                // The entry runs from the first to the last element of SelectedDates, in the order
                // that property returns them.
                SetEntry(new CalendarEntry(SelectedDates.First(), SelectedDates.Last()));
                this.preventVerticalScroll = false;
                this.dgTimeLine.PreventScroll = this.preventVerticalScroll;

            }
			else if (tag is int)
            {
                int ix = (int)tag;
                // A negative index skips the whole branch, including the selection change.
                if (ix > -1)
                {
                    this.preventVerticalScroll = true;
                    this.dgTimeLine.PreventScroll = this.preventVerticalScroll;
                    // prevSelectedCell is a field that persists across calls. If there is no
                    // current cell, the value from an earlier call is used to pick the row below.
                    if (dgTimeLine.CurrentCell != null)
                    {
                        prevSelectedCell = dgTimeLine.CurrentCell;
                    }

                    // Clearing first leaves only the chosen column's user cells selected, so
                    // SelectedDates reflects this column alone.
                    dgTimeLine.ClearSelection();

                    foreach (DataGridViewRow row in dgTimeLine.Rows)
                    {
                        // Only rows whose header Tag is a User are selected. Organisational unit
                        // and date list rows are skipped, so the entry covers employees only.
                        if (row.HeaderCell.Tag is User)
                        {
                            row.Cells[ix].Selected = true;
                        }

                        if (prevSelectedCell != null)
                        {
                            // Moves the current cell into the clicked column in the row that was
                            // current before, so the caret keeps its row. Refresh repaints
                            // immediately.
                            if (prevSelectedCell.RowIndex == row.Index)
                            {
                                dgTimeLine.CurrentCell = (dgTimeLine[ix, row.Index]);
                                dgTimeLine.Refresh();
                            }
                        }
                    }
                    // SelectedDates is filled by the selection built above only when at least one
                    // user row exists, so the entry is set only when it holds a date.
                    if (SelectedDates.Count > 0)
                    {
                        // When the selection covers a single date, the start and the end are the
                        // same day, which gives a one-day entry.
                        SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1]));
                    }
                    // Restores normal scrolling after the entry dialog has been handled.
                    this.preventVerticalScroll = false;
                    this.dgTimeLine.PreventScroll = this.preventVerticalScroll;

                }
            }
        }

        /// <summary>
        /// Zeigt alle Absenzeinträge am gewählten Tag an.
        /// </summary>
        private void dayViewToolStripMenuItem_Click(object sender, EventArgs e)
        {
			// Without a subscriber the handler returns at once and changes neither the selection
			// nor the scroll flags.
			if (GetUseravailability != null)
            {
                // The "as int?" conversion yields null for a Tag that is not an int, and "?? -1"
                // turns that into -1, so an unset or list Tag fails the check below.
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                // Collects every user row of the grid; this list is the filter passed to the
                // availability view.
                List<AbsenceUser> filterByUsers = new List<AbsenceUser>();
                
                if (ix > -1)
                {
					this.preventVerticalScroll = true;
                    this.dgTimeLine.PreventScroll = this.preventVerticalScroll;
					if (dgTimeLine.CurrentCell != null)
					{
						prevSelectedCell = dgTimeLine.CurrentCell;
					}

					dgTimeLine.ClearSelection();

					// Alle Mitarbeiter der Zeile markieren
					foreach (DataGridViewRow row in dgTimeLine.Rows)
					{
						if (row.HeaderCell.Tag is User)
						{
							row.Cells[ix].Selected = true;
                            // Each selected user row is also added to the filter, so the request
                            // covers exactly the employees visible in the grid.
                            filterByUsers.Add((AbsenceUser)(row.HeaderCell.Tag));
						}

						if (prevSelectedCell != null)
						{
							if (prevSelectedCell.RowIndex == row.Index)
							{
								dgTimeLine.CurrentCell = (dgTimeLine[ix, row.Index]);
								dgTimeLine.Refresh();
							}
						}
					}

                    // The && short-circuits, so the column header Tag is inspected only when at
                    // least one user was collected. A column whose header Tag is not a DateTime
                    // sends no request.
                    if (filterByUsers.Count > 0 && dgTimeLine.Columns[ix].HeaderCell.Tag.GetType() == typeof(DateTime))
                    {
                        DateTime date = (DateTime)dgTimeLine.Columns[ix].HeaderCell.Tag;

                        // Start and end are the same date, so the availability view spans that one
                        // day.
                        GetUseravailability(filterByUsers, date, date);
                    }
				}
			}
		}

		/// <summary>
        /// Zeigt alle Absenzeinträge der gewählten Woche an.
		/// </summary>
        private void weekViewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (GetUseravailability != null)
            {
                // The Tag is read the same way as in the day view: a Tag that is not an int
                // becomes -1 and is ignored.
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                List<AbsenceUser> filterByUsers = new List<AbsenceUser>();

                if (ix > -1)
                {
					this.preventVerticalScroll = true;
                    this.dgTimeLine.PreventScroll = this.preventVerticalScroll;
					if (dgTimeLine.CurrentCell != null)
					{
						prevSelectedCell = dgTimeLine.CurrentCell;
					}

					dgTimeLine.ClearSelection();

					// Alle Mitarbeiter der Zeile markieren
					foreach (DataGridViewRow row in dgTimeLine.Rows)
					{
						if (row.HeaderCell.Tag is User)
						{
							row.Cells[ix].Selected = true;
                            // The filter is built as in the day view; only the date range passed
                            // at the end differs.
                            filterByUsers.Add((AbsenceUser)(row.HeaderCell.Tag));
						}

						if (prevSelectedCell != null)
						{
							if (prevSelectedCell.RowIndex == row.Index)
							{
								dgTimeLine.CurrentCell = (dgTimeLine[ix, row.Index]);
								dgTimeLine.Refresh();
							}
						}
					}

                    if (filterByUsers.Count > 0 && dgTimeLine.Columns[ix].HeaderCell.Tag.GetType() == typeof(DateTime))
                    {
                        // Both bounds start at the column's date and are widened to the enclosing
                        // Monday-to-Sunday week. A Wednesday walks back two days and forward four
                        // days. A Monday stays as the start, and a Sunday walks back six days.
                        // Each loop runs at most six times, and AddDays keeps the time of day.
                        DateTime startDate = (DateTime)dgTimeLine.Columns[ix].HeaderCell.Tag;
                        DateTime endDate = startDate;

                        // Montag an den Anfang schieben
                        while (startDate.DayOfWeek != DayOfWeek.Monday)
                        {
                            startDate = startDate.AddDays(-1);
                        }

                        // Sonntag an das Ende schieben
                        while (endDate.DayOfWeek != DayOfWeek.Sunday)
                        {
                            endDate = endDate.AddDays(1);
                        }

                        // The range always covers seven days, with both bounds inclusive.
                        GetUseravailability(filterByUsers, startDate, endDate);
                    }
				}
			}
		}

		/// <summary>
		/// Bestimmt die Komponenten des Context Menues für die Org-Einheiten, Mitarbeiter oder Datumszeilen
		/// </summary>
		/// <param name="rowIX">IX der Org-Einheit, eines Mitarbeiters oder Datumszeile</param>
        private void SetRowContextMenue(int rowIX)
        {
            // The menu chosen depends on the row header Tag type: AbsenceUser, OrganisationalUnit
            // or Datelist. A row with any other Tag opens no menu.
            if (dgTimeLine.Rows[rowIX].HeaderCell.Tag is AbsenceUser)
            {
                AbsenceUser rowUser = (AbsenceUser)dgTimeLine.Rows[rowIX].HeaderCell.Tag;

                // Each user item carries the row index, so its click handler can resolve the row's
                // AbsenceUser again.
                newUserEntryToolStripMenuItem.Tag = rowIX;
                entriesToolStripMenuItem.Tag = rowIX;
                overtimeToolStripMenuItem.Tag = rowIX;
                printYearCalendarToolStripMenuItem.Tag = rowIX;
                deputiesToolStripMenuItem.Tag = rowIX;
                printApplicationFormToolStripMenuItem.Tag = rowIX;
                sendMessageToolStripMenuItem.Tag = rowIX;
                userPropertiesToolStripMenuItem.Tag = rowIX;

                // Every item starts disabled. The rule blocks below run in order, and a later
                // block overwrites an earlier one, including setting an item back to false.
                newUserEntryToolStripMenuItem.Enabled = false;
                entriesToolStripMenuItem.Enabled = false;
                overtimeToolStripMenuItem.Enabled = false;
                printYearCalendarToolStripMenuItem.Enabled = false;
                deputiesToolStripMenuItem.Enabled = false;
                printApplicationFormToolStripMenuItem.Enabled = false;
                sendMessageToolStripMenuItem.Enabled = false;
                userPropertiesToolStripMenuItem.Enabled = false;

                // The overtime module counts as active only when the global parameter equals the
                // string "1" exactly.
                bool overtimeModuleActive = this._manager.GetGlobalParameter("OVERTIME_MODULE") == "1";
                // allowPrint is true for user ID 0, or for a logged user who does not hold the
                // authorisation UM_USR_ALLOW_PRINT; holding it turns printing off here.
                bool allowPrint = ((User)_manager.LoggedUser).ID == 0 || !((User)_manager.LoggedUser).HasAuthorisation("UM_USR_ALLOW_PRINT");

                // Looks up the row user's organisational unit in _manager.AuthOrgUnits. A null
                // result means the unit was not found there, and the last rule block is then
                // skipped.
                AbsenceOrganisationalUnit selUserOrgUnit = (AbsenceOrganisationalUnit)_manager.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(((User)rowUser).OrgUnit.ID);

                // Superuser darf alles
                if (((User)_manager.LoggedUser).ID == 0)
                {
                    // Even for user ID 0, the overtime item follows overtimeModuleActive.
                    newUserEntryToolStripMenuItem.Enabled = true;
                    entriesToolStripMenuItem.Enabled = true;
                    overtimeToolStripMenuItem.Enabled = overtimeModuleActive;
                    printYearCalendarToolStripMenuItem.Enabled = true;
                    deputiesToolStripMenuItem.Enabled = true;
                    printApplicationFormToolStripMenuItem.Enabled = true;
                    sendMessageToolStripMenuItem.Enabled = true;
                    userPropertiesToolStripMenuItem.Enabled = true;
                }

                // Berechtigungen beim eigenen Benutzer
                if (((User)rowUser).ID == ((User)_manager.LoggedUser).ID)
                {
                    // This block runs after the ID 0 block and overrides it. For user ID 0 on
                    // their own row, entries and deputies are disabled when
                    // ZeitbegrenztesRueckblick is true. User properties are not touched here.
                    newUserEntryToolStripMenuItem.Enabled = true;
                    // A null Manager counts as unrestricted, so the item stays enabled.
                    entriesToolStripMenuItem.Enabled = (Manager == null || !Manager.ZeitbegrenztesRueckblick);
                    overtimeToolStripMenuItem.Enabled = overtimeModuleActive;
                    printYearCalendarToolStripMenuItem.Enabled = allowPrint;
                    deputiesToolStripMenuItem.Enabled = (Manager == null || !Manager.ZeitbegrenztesRueckblick);
                    printApplicationFormToolStripMenuItem.Enabled = true;
                    sendMessageToolStripMenuItem.Enabled = true;
                }

                if (selUserOrgUnit != null)
                {
                    // This block applies to any row whose unit was found, the logged user's own
                    // row included, and overwrites the values set above.
                    newUserEntryToolStripMenuItem.Enabled = true;
                    entriesToolStripMenuItem.Enabled = (Manager == null || !Manager.ZeitbegrenztesRueckblick);
                    printYearCalendarToolStripMenuItem.Enabled = allowPrint;
                    deputiesToolStripMenuItem.Enabled = (Manager == null || !Manager.ZeitbegrenztesRueckblick);
                    printApplicationFormToolStripMenuItem.Enabled = true;
                    sendMessageToolStripMenuItem.Enabled = true;

                    // Überstunden-Rechte nur auf Ebene 2
                    if (selUserOrgUnit != null)
                    {
                        // The overtime item is set only at level 2 or through UM_ADM_OVERTIME.
                        // Otherwise it keeps its earlier value; for example, on the own row with
                        // the module active it stays enabled from the block above.
                        if (selUserOrgUnit.OrgUnitLevelOfLoggedUser == 2)
                        {
                            overtimeToolStripMenuItem.Enabled = overtimeModuleActive;
                        }
                    }

                    if (((User)_manager.LoggedUser).HasAuthorisation("UM_ADM_USERS"))
                    {
                        // UM_ADM_USERS enables user properties only inside this block. For a user
                        // whose unit was not found, only user ID 0 gets the item.
                        userPropertiesToolStripMenuItem.Enabled = true;
                    }

                    if (((User)_manager.LoggedUser).HasAuthorisation("UM_ADM_OVERTIME"))
                    {
                        overtimeToolStripMenuItem.Enabled = overtimeModuleActive;
                    }
                }

                // The menu opens for every AbsenceUser row, even when all of its items are
                // disabled.
                cmsUserHeader.Show(Cursor.Position);
            }
			else if (dgTimeLine.Rows[rowIX].HeaderCell.Tag is OrganisationalUnit)
            {
                OrganisationalUnit rowOrgUnit = (OrganisationalUnit)dgTimeLine.Rows[rowIX].HeaderCell.Tag;
                // Units with an ID of 0 or less open no menu.
                if (rowOrgUnit.ID > 0)
                {
                    // Returns null when the unit is not found in AuthOrgUnits; only the level 2
                    // rule depends on it.
                    AbsenceOrganisationalUnit selorgUnit = (AbsenceOrganisationalUnit)_manager.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(rowOrgUnit.ID);

                    editUnitToolStripMenuItem.Tag = rowIX;
                    deleteUnitToolStripMenuItem.Tag = rowIX;
                    addEmployeeToolStripMenuItem.Tag = rowIX;
                    deleteEmployeeToolStripMenuItem.Tag = rowIX;
                    unitPropertiesToolStripMenuItem.Tag = rowIX;
                    addDatebarToOrgUnitToolStripMenuItem.Tag = rowIX;

                    // Disable all menu entrys
                    editUnitToolStripMenuItem.Enabled = false;
                    deleteUnitToolStripMenuItem.Enabled = false;
                    addEmployeeToolStripMenuItem.Enabled = false;
                    deleteEmployeeToolStripMenuItem.Enabled = false;
                    unitPropertiesToolStripMenuItem.Enabled = false;
                    addDatebarToOrgUnitToolStripMenuItem.Enabled = false;

                    // Superuser darf alles
                    if (((User)_manager.LoggedUser).ID == 0)
                    {
                        editUnitToolStripMenuItem.Enabled = true;
                        deleteUnitToolStripMenuItem.Enabled = true;
                        addEmployeeToolStripMenuItem.Enabled = true;
                        deleteEmployeeToolStripMenuItem.Enabled = true;
                        unitPropertiesToolStripMenuItem.Enabled = true;
                        addDatebarToOrgUnitToolStripMenuItem.Enabled = true;
                    }

                    // UM_ADM_USERS enables every unit item except adding a date bar.
                    if (((User)_manager.LoggedUser).HasAuthorisation("UM_ADM_USERS"))
                    {
                        editUnitToolStripMenuItem.Enabled = true;
                        deleteUnitToolStripMenuItem.Enabled = true;
                        addEmployeeToolStripMenuItem.Enabled = true;
                        deleteEmployeeToolStripMenuItem.Enabled = true;
                        unitPropertiesToolStripMenuItem.Enabled = true;
                    }

                    if (selorgUnit != null)
                    {
                        if (selorgUnit.OrgUnitLevelOfLoggedUser == 2)
                        {
                            // Level 2 grants only the unit properties item.
                            unitPropertiesToolStripMenuItem.Enabled = true;
                        }
                    }

                    if (((User)_manager.LoggedUser).HasAuthorisation("UM_DATEBARS_ADMINISTRATION"))
                    {
                        // Adding a date bar to a unit depends only on UM_DATEBARS_ADMINISTRATION
                        // or on user ID 0.
                        addDatebarToOrgUnitToolStripMenuItem.Enabled = true;
                    }


                    cmsOrgUnitHeader.Show(Cursor.Position);
                }
            }
            else if (dgTimeLine.Rows[rowIX].HeaderCell.Tag is Datelist)
            {
                // Rights for Datebars
                bool enabled = ((User)_manager.LoggedUser).ID == 0 || ((User)_manager.LoggedUser).HasAuthorisation("UM_DATEBARS_ADMINISTRATION");
                // One flag drives all six items, so date bar rights are all or nothing.
                addDatebarEntryToolStripMenuItem.Enabled = enabled;
                editDatebarEntryToolStripMenuItem.Enabled = enabled;
                deleteDatebarEntryToolStripMenuItem.Enabled = enabled;
                addDatebarToolStripMenuItem.Enabled = enabled;
                editDatebarToolStripMenuItem.Enabled = enabled;
                hideDatebarToolStripMenuItem.Enabled = enabled;

                // Disable menu entrys that arent currently supported
                editDatebarEntryToolStripMenuItem.Visible = false;
                deleteDatebarEntryToolStripMenuItem.Visible = false;

                // Tags are set on the hidden items as well, so every item of this menu carries the
                // clicked row index.
                addDatebarEntryToolStripMenuItem.Tag = rowIX;
                editDatebarEntryToolStripMenuItem.Tag = rowIX;
                deleteDatebarEntryToolStripMenuItem.Tag = rowIX;
                addDatebarToolStripMenuItem.Tag = rowIX;
                editDatebarToolStripMenuItem.Tag = rowIX;
                hideDatebarToolStripMenuItem.Tag = rowIX;

                cmsDateBars.Show(Cursor.Position);
            }
        }

        /// <summary>
        /// Öffnet die Benutzereigenschaftenseite.
        /// </summary>
        private void userPropertiesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (UserDoubleClick != null)
            {
                // The index is read against the current Rows, so the handler acts on the row at
                // that position when the item is clicked. The type check skips rows that are not
                // users.
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is AbsenceUser)
                {
                    AbsenceUser rowUser = (AbsenceUser)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    UserDoubleClick(rowUser);
                }
            }
        }

        /// <summary>
        /// ERstellt einen Absenzeintrag am gewählten Tag.
        /// </summary>
        private void newUserEntryToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // This handler ignores the Tag and uses the current grid selection. The range runs
            // from the first to the last element of SelectedDates.
            if (dgTimeLine.SelectedCells.Count > 0)
            {
                SetEntry(new CalendarEntry(SelectedDates[0], SelectedDates[SelectedDates.Count - 1]));
            }
        }

        /// <summary>
        /// Zeigt alle Absenzeinträge des Mitarbeiters an.
        /// </summary>
        private void entriesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (OpenUserEntries != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is AbsenceUser)
                {
                    AbsenceUser rowUser = (AbsenceUser)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // "STANDARD" and "SUBSTITUTION" tell the same delegate which list of the
                    // user's entries to open.
                    OpenUserEntries(rowUser, "STANDARD");
                }
            }
        }

        /// <summary>
        /// Zeigt alle Vertretungseinträge des Mitarbeiters an.
        /// </summary>
        private void deputiesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (OpenUserEntries != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is AbsenceUser)
                {
                    AbsenceUser rowUser = (AbsenceUser)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // Same path as the entries item; only the mode string differs.
                    OpenUserEntries(rowUser, "SUBSTITUTION");
                }
            }
        }

        /// <summary>
        /// Druckt ein Kalenderblatt für den Mitarbeiter aus.
        /// </summary>
        private void printYearCalendarToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (PrintCalendar != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is User)
                {
                    AbsenceUser rowUser = (AbsenceUser)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // The year comes from the control's StartDate, not from the clicked cell, so
                    // the calendar covers the year the timeline starts in.
                    PrintCalendar(rowUser, StartDate.Year);
                }
            }
        }

        /// <summary>
        /// Zeigt die Überstundentabelle an.
        /// </summary>
        private void overtimeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (ShowOvertimeDetails != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is AbsenceUser)
                {
                    AbsenceUser rowUser = (AbsenceUser)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // The overtime delegate receives only the row's user; the item's enabled state
                    // was set when the menu opened.
                    ShowOvertimeDetails(rowUser);
                }
            }
        }

        /// <summary>
        /// Druckt ein Absenzformular aus.
        /// </summary>
        private void printApplicationFormToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (PrintApplicationForm != null)
            {
                // Takes no row or Tag and passes no arguments; the delegate alone decides which
                // form is printed.
                PrintApplicationForm();
            }
        }

        /// <summary>
        /// Ruft die Benutzererzeugungsmaske aus, um einen Benutzer an der ausgewählten Org-Einheit zu erstellen.
        /// </summary>
        private void addEmployeeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (AddNewUserToUnit != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is OrganisationalUnit)
                {
                    OrganisationalUnit orgUnit = (OrganisationalUnit)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // The delegate receives the organisational unit from the row header, and the
                    // user creation screen works against that unit.
                    AddNewUserToUnit(orgUnit);
                }
            }
        }

        /// <summary>
        /// Ruft den Dialog 'MAssenzuordnung von Mitarbeitern zu einer Org-Einheit' auf.
        /// </summary>
        private void deleteEmployeeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (DeleteUserFromUnit != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is OrganisationalUnit)
                {
                    OrganisationalUnit orgUnit = (OrganisationalUnit)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // Despite the item's name, this passes the unit to DeleteUserFromUnit, which
                    // the summary describes as the bulk assignment dialog.
                    DeleteUserFromUnit(orgUnit);
                }
            }
        }

        /// <summary>
        /// Öffnet die Eigenschaftenseite der Org-Einheit.
        /// </summary>
        private void unitPropertiesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (ShowUnitProperties != null)
            {
                int ix = ((ToolStripMenuItem)sender).Tag as int? ?? -1;
                if (ix > -1 && dgTimeLine.Rows[ix].HeaderCell.Tag is OrganisationalUnit)
                {
                    OrganisationalUnit orgUnit = (OrganisationalUnit)dgTimeLine.Rows[ix].HeaderCell.Tag;
                    // Like the other unit items, this resolves the unit from the row index stored
                    // when the menu opened.
                    ShowUnitProperties(orgUnit);
                }
            }
        }

		#endregion
    }
}
