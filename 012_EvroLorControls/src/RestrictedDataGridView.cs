using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace EvroLor.Controls
{
    /// <summary>
    /// The time line's grid: while PreventScroll is set (a mouse button is down on a cell) it
    /// keeps its first shown row, so a click does not scroll the rows. Its day columns are never
    /// sorted by a header click: that click selects the day (SelectionMode ColumnHeaderSelect).
    /// The first shown column and row are set through the scroll bars and read from what is
    /// shown, as Mono's grid only scrolls through its bars.
    /// </summary>
    public class RestrictedDataGridView : DataGridView
    {
        private bool _preventScroll;
        private int _keptRow;

        public bool PreventScroll
        {
            get { return _preventScroll; }
            set
            {
                if (value && !_preventScroll)
                    _keptRow = FirstDisplayedScrollingRowIndex;
                _preventScroll = value;
            }
        }

        public new int FirstDisplayedScrollingColumnIndex
        {
            get
            {
                for (int i = 0; i < Columns.Count; i++)
                    if (Columns[i].Visible && GetColumnDisplayRectangle(i, false).Width > 0)
                        return i;
                return base.FirstDisplayedScrollingColumnIndex;
            }
            set
            {
                base.FirstDisplayedScrollingColumnIndex = value;
                ScrollTo(HorizontalScrollBar, ColumnsOffset(value), HorizontalScrollingOffset);
            }
        }

        public new int FirstDisplayedScrollingRowIndex
        {
            get
            {
                for (int i = 0; i < Rows.Count; i++)
                    if (Rows[i].Visible && GetRowDisplayRectangle(i, false).Height > 0)
                        return i;
                return base.FirstDisplayedScrollingRowIndex;
            }
            set
            {
                base.FirstDisplayedScrollingRowIndex = value;
                int offset = 0;
                for (int i = 0; i < value; i++)
                    if (Rows[i].Visible)
                        offset += Rows[i].Height;
                ScrollTo(VerticalScrollBar, offset, VerticalScrollingOffset);
            }
        }

        /// <summary>
        /// Moves the bar to the offset where the grid did not go there itself; OnResize makes the
        /// grid follow its bars. Mono sets its bars up when it paints.
        /// </summary>
        private void ScrollTo(ScrollBar bar, int offset, int current)
        {
            if (!bar.Visible && IsHandleCreated)
                Refresh();
            offset = Math.Max(bar.Minimum, Math.Min(offset, bar.Maximum - bar.LargeChange + 1));
            if (current != offset && bar.Visible)
            {
                bar.Value = offset;
                OnResize(EventArgs.Empty);
            }
        }

        protected override void OnColumnAdded(DataGridViewColumnEventArgs e)
        {
            if (e.Column.SortMode == DataGridViewColumnSortMode.Automatic)
                e.Column.SortMode = DataGridViewColumnSortMode.Programmatic;
            base.OnColumnAdded(e);
        }

        /// <summary>Whether the grid runs on Mono, whose grid differs where this flag is read.</summary>
        private static readonly bool OnMono = Type.GetType("Mono.Runtime") != null;

        /// <summary>
        /// Mono's grid raises its cell mouse events for the day cells only, and its OnCell...
        /// methods take no header cell; Windows Forms raises them for the header cells too
        /// (column -1 on a name, row -1 on a day), and the time line's row and day menus and the
        /// double click on a name rest on them. Under Mono the grid hands them on itself.
        /// </summary>
        private HitTestInfo HeaderHit(int x, int y)
        {
            HitTestInfo hit = HitTest(x, y);
            return OnMono && (hit.Type == DataGridViewHitTestType.RowHeader || hit.Type == DataGridViewHitTestType.ColumnHeader) ? hit : null;
        }

        private void Raise(string eventKey, HitTestInfo hit, MouseEventArgs e)
        {
            Delegate handler = Events[typeof(DataGridView).GetField(eventKey, BindingFlags.NonPublic | BindingFlags.Static).GetValue(null)];
            if (handler is DataGridViewCellMouseEventHandler)
                ((DataGridViewCellMouseEventHandler)handler)(this, new DataGridViewCellMouseEventArgs(hit.ColumnIndex, hit.RowIndex, e.X - hit.ColumnX, e.Y - hit.RowY, e));
            else if (handler is DataGridViewCellEventHandler)
                ((DataGridViewCellEventHandler)handler)(this, new DataGridViewCellEventArgs(hit.ColumnIndex, hit.RowIndex));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            HitTestInfo hit = HeaderHit(e.X, e.Y);
            if (hit != null)
                Raise("CellMouseDownEvent", hit, e);
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            HitTestInfo hit = HeaderHit(e.X, e.Y);
            if (hit == null)
                return;
            Raise("CellMouseUpEvent", hit, e);
            Raise("CellClickEvent", hit, e);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            HitTestInfo hit = HeaderHit(e.X, e.Y);
            if (hit != null)
                Raise("CellDoubleClickEvent", hit, e);
        }

        /// <summary>The width of the visible columns before the column with the index.</summary>
        private int ColumnsOffset(int index)
        {
            int offset = 0;
            for (int i = 0; i < index; i++)
                if (Columns[i].Visible)
                    offset += Columns[i].Width;
            return offset;
        }

        /// <summary>
        /// Mono's grid raises the scrolling of its vertical bar as horizontal too, with the rows'
        /// offset as NewValue; and it shows whole columns from the first displayed one, also where
        /// its horizontal offset runs past them (its bar counts the row headers in). The grid hands
        /// the one on as vertical and the other with the offset of the columns shown, so that the
        /// time line's week row keeps to the columns.
        /// </summary>
        protected override void OnScroll(ScrollEventArgs e)
        {
            if (OnMono && e.ScrollOrientation == ScrollOrientation.HorizontalScroll)
                e = e.NewValue != HorizontalScrollingOffset
                    ? new ScrollEventArgs(e.Type, e.OldValue, e.NewValue, ScrollOrientation.VerticalScroll)
                    : new ScrollEventArgs(e.Type, e.OldValue, ColumnsOffset(FirstDisplayedScrollingColumnIndex), ScrollOrientation.HorizontalScroll);
            if (_preventScroll && e.ScrollOrientation == ScrollOrientation.VerticalScroll && _keptRow >= 0 && _keptRow < Rows.Count
                && FirstDisplayedScrollingRowIndex != _keptRow)
            {
                FirstDisplayedScrollingRowIndex = _keptRow;
                return;
            }
            base.OnScroll(e);
        }
    }

    /// <summary>
    /// A cell of a unit's row that joins with its neighbours from LeftColumn to RightColumn into
    /// one band: it paints its background and the band's bottom line, no line between the days.
    /// </summary>
    public class HMergedCell : DataGridViewTextBoxCell
    {
        public int LeftColumn { get; set; }

        public int RightColumn { get; set; }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState,
            object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle,
            DataGridViewPaintParts paintParts)
        {
            using (var back = new SolidBrush(cellStyle.BackColor))
                graphics.FillRectangle(back, cellBounds);
            using (var line = new Pen(DataGridView.GridColor))
                graphics.DrawLine(line, cellBounds.Left, cellBounds.Bottom - 1, cellBounds.Right, cellBounds.Bottom - 1);
        }
    }
}
