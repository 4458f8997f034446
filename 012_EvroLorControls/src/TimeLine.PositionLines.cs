/*
 * Gives feedback as the mouse moves over the timeline grid, shows guide lines while an entry is
 * being moved, and can cancel a move. Each CellMouseMove first clears the cursor and the
 * _canMoveEntry/_canResizeEntry flags. While _doMoveEntry is set, it shifts _moveEntry by the
 * column distance from _moveCell. Otherwise it sets one of the flags when Ctrl is held or the
 * mouse is near the edge of an entry. DrawEntryPositionLines uses _moveEntry and the grid's
 * current cell to outline the row and a column band as wide as the entry's days.
 * SetCalendarEntryCanceled puts _moveEntry back to _beginDate/_endDate.
 */
using EvroLor.Utils;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Evrolor.Zeiterfassung.Logic;
using Address = EvroLor.Utils.Address;

namespace EvroLor.Controls
{
    public partial class TimeLine : UserControl
    {
        private void dgTimeLine_CellMouseMove(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Resetting on every move means the flags are true only while the mouse stays over a
            // spot that qualifies.
            this.Cursor = Cursors.Default;
            _canResizeEntry = false;
            _canMoveEntry = false;

            // Leaves out the header column (-1) and row 0.
            if (e.ColumnIndex >= 0 && e.RowIndex > 0)
            {
                if (sender != null)
                {
                    DataGridViewCell selectedCell = dgTimeLine[e.ColumnIndex, e.RowIndex];
                    Rectangle cellrec = dgTimeLine.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);

                    // The day offset is always counted from the stored pre-move dates, so it never
                    // adds up across events. For example, with _moveCell in column 3 and the mouse
                    // in column 5, both dates become their originals plus 2 days.
                    if (_doMoveEntry && _beginDate.HasValue && _endDate.HasValue)
                    {
                        int spaceCount = (selectedCell.ColumnIndex - _moveCell.ColumnIndex);
                        _moveEntry.EntryStart = _beginDate.Value.AddDays(spaceCount);
                        _moveEntry.EntryEnd = _endDate.Value.AddDays(spaceCount);
                        dgTimeLine.ClearSelection();
                        selectedCell.Selected = true;
                    }
                    else
                    {
                        if (selectedCell.Tag is CalendarEntryList)
                        {
                            // GetCellDisplayRectangle gives an empty rectangle for a cell that
                            // isn't displayed, so hidden cells get no feedback.
                            if (cellrec.X == 0 && cellrec.Y == 0 && cellrec.Width == 0 && cellrec.Height == 0)
                            {
                                return;
                            }

                            CalendarEntryList entryList = ((CalendarEntryList)(dgTimeLine[e.ColumnIndex, e.RowIndex].Tag));
                            // Only the last entry in the cell's list decides whether it can be
                            // moved or resized.
                            CalendarEntry entry = entryList[entryList.Count - 1];
            
                            // Only all-day entries that are not overtime or disapproved can be
                            // changed.
                            if (entry.EntryDayTime.ID != "ALL_DAY" || entry.Type.CalClass.Contains("OVERTIME") || entry.ActualStatus == "DISAPPROVAL")
                            {
                                return;
                            }

                            // The test is exact equality, so Ctrl held together with another
                            // modifier does not enable a move.
                            if (Control.ModifierKeys == Keys.Control)
                            {
                                this.Cursor = Cursors.Hand;
                                _canMoveEntry = true;
                            }
                            else
                            {
                                List<CalendarEntry> entrys = (List<CalendarEntry>)((CalendarEntryList)(selectedCell.Tag));
                                // The IDs of the neighbouring cells' last entries are compared
                                // with this one to find where the entry begins and ends in the
                                // row.
                                ulong currID = entrys[entrys.Count - 1].ID;
                                ulong leftid = 0, 
                                      rightid = 0;

                                if (e.ColumnIndex > 0)
                                {
                                    CalendarEntryList leftation = (CalendarEntryList)dgTimeLine[e.ColumnIndex - 1, e.RowIndex].Tag;
                                    // A neighbour with no list counts as ID 0.
                                    leftid = (ulong)(leftation != null ? leftation[leftation.Count - 1].ID : 0);
                                }

                                if (e.ColumnIndex < dgTimeLine.ColumnCount - 1)
                                {
                                    CalendarEntryList rightation = (CalendarEntryList)dgTimeLine[e.ColumnIndex + 1, e.RowIndex].Tag;
                                    rightid = (ulong)(rightation != null ? rightation[rightation.Count - 1].ID : 0);
                                }

                                // Turns the cursor into grid client coordinates, the same space
                                // cellrec uses.
                                Point realMouse = dgTimeLine.PointToClient(Cursor.Position);

                                if (currID != leftid || currID != rightid)
                                {
                                    // The left edge can be resized when the left neighbour holds a
                                    // different entry and the mouse is within 5 pixels of the
                                    // border. For a cell at X=100 that is 40 wide, X=103
                                    // qualifies.
                                    if (currID != leftid && cellrec.X + 5 > realMouse.X)
                                    {
                                        this.Cursor = Cursors.SizeWE;
                                        _canResizeEntry = true;
                                    }

                                    if (currID != rightid)
                                    {
                                        // The right edge works the same way: in that cell, X=137
                                        // is past 100+40-5=135.
                                        if (cellrec.X + selectedCell.Size.Width - 5 < realMouse.X)
                                        {
                                            this.Cursor = Cursors.SizeWE;
                                            _canResizeEntry = true;
                                        }
                                    }
                                }


                            }

                        }
                    }
                }
            }
        }

        /// <summary>
        /// Draws on the graphics object it is given. It needs _moveEntry to be set, because it
        /// reads that entry's dates even when there is no current cell.
        /// </summary>
        private void DrawEntryPositionLines(Graphics g)
        {
            DataGridViewCell selectedCell = dgTimeLine.CurrentCell;
            int  left = 0,
                 top = 0;
            Pen grayPen = new Pen(this._selectionLineColor, 1F);
            Rectangle headerCellRectangle = new Rectangle();
            Rectangle rowLineRectangle = new Rectangle();
            Rectangle columnLineRectangle = new Rectangle();

            // Counts both ends: an entry from the 1st to the 3rd gives 3 days.
            int dayCount = Math.Abs((this._moveEntry.EntryEnd - this._moveEntry.EntryStart).Days + 1);
            // Moves the column band from the current cell to the entry's start column. An entry
            // that starts 2 days before the cell's date, with 40-pixel cells, gives -80.
            int xOffset = selectedCell == null ? 0 : (this._moveEntry.EntryStart - this.ColumnIndexToDate(selectedCell.ColumnIndex)).Days * selectedCell.Size.Width;

            if (selectedCell != null && selectedCell.ColumnIndex > -1 && selectedCell.RowIndex > -1)
            {
                DataGridViewHeaderCell leftRHC = this.dgTimeLine.Rows[selectedCell.RowIndex].HeaderCell;
                DataGridViewHeaderCell topCHC = this.dgTimeLine.Columns[selectedCell.ColumnIndex].HeaderCell;

                Boolean B_ROW = true;
                EvroLor.UserManagement.OrganisationalUnit OrgTag = leftRHC.Tag as EvroLor.UserManagement.OrganisationalUnit;

                // Rows whose header holds an OrganisationalUnit get no lines.
                if (OrgTag != null)
                    B_ROW = false;

                if(B_ROW)
                {
                    // Draws both lines, only the row line, or only the column band, depending on
                    // which headers are on screen. When neither header is displayed, nothing is
                    // drawn.
                    if (topCHC.Displayed && leftRHC.Displayed)
                    {
                        headerCellRectangle = this.dgTimeLine.GetCellDisplayRectangle(selectedCell.ColumnIndex, selectedCell.RowIndex, false);
                        left = headerCellRectangle.X + xOffset;
                        top = headerCellRectangle.Y;
                        rowLineRectangle = new Rectangle(0, top - 1, this.dgTimeLine.Width, headerCellRectangle.Height);
                        columnLineRectangle = new Rectangle(left - 1, 1, headerCellRectangle.Width * dayCount, this.dgTimeLine.Height);

                        g.DrawRectangle(grayPen, rowLineRectangle);
                        g.DrawRectangle(grayPen, columnLineRectangle);
                    }
                    else if (!topCHC.Displayed && leftRHC.Displayed)
                    {
                        // The header cell's column index is -1, so this measures the row header.
                        headerCellRectangle = this.dgTimeLine.GetCellDisplayRectangle(leftRHC.ColumnIndex, leftRHC.RowIndex, false);
                        left = 0;
                        top = headerCellRectangle.Y;
                        rowLineRectangle = new Rectangle(0, top - 1, this.dgTimeLine.Width, headerCellRectangle.Height);

                        g.DrawRectangle(grayPen, rowLineRectangle);
                    }
                    else if (topCHC.Displayed && !leftRHC.Displayed)
                    {
                        // The column header's row index is -1, so this measures the header cell at
                        // the top.
                        headerCellRectangle = this.dgTimeLine.GetCellDisplayRectangle(topCHC.ColumnIndex, topCHC.RowIndex, false);
                        left = headerCellRectangle.X + xOffset;
                        top = 0;
                        columnLineRectangle = new Rectangle(left - 1, 1, headerCellRectangle.Width * dayCount, this.dgTimeLine.Height);
                        g.DrawRectangle(grayPen, columnLineRectangle);
                    }
                }
            }
        }

        /// <summary>
        /// Clears the selection and ends move mode. If a move was in progress, the entry gets its
        /// stored start and end dates back.
        /// </summary>
        public void SetCalendarEntryCanceled()
        {
            this.dgTimeLine.ClearSelection();

            if (_doMoveEntry)
            {
                _moveEntry.EntryStart = _beginDate.Value;
                _moveEntry.EntryEnd = _endDate.Value;
            }

            _doMoveEntry = false;
        }

        /// <summary>
        /// Only clears the selection. _doMoveEntry and the entry's new dates are left as they are.
        /// </summary>
        public void SetCalendarEntryChanged()
        {
            this.dgTimeLine.ClearSelection();
        }

        private void datelistsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Calls AddDatebar with a new OrganisationalUnit built from 0 and a fixed name.
            AddDatebar.Invoke(new global::EvroLor.UserManagement.OrganisationalUnit(0, "placeholder"));
        }

        /// <summary>
        /// Frees the designer's component container only when disposing is true, then lets the base
        /// class finish.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
