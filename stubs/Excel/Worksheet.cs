// Stand-in for Microsoft Excel's object model (Microsoft.Office.Interop.Excel): a worksheet keeps
// its cell values in memory; a range is a rectangle of those cells.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlSortOrder { xlAscending = 1, xlDescending = 2 }

    public enum XlYesNoGuess { xlGuess = 0, xlYes = 1, xlNo = 2 }

    public class Worksheet
    {
        internal const int MaxRows = 1048576, MaxColumns = 16384;

        internal readonly Dictionary<Tuple<int, int>, object> Values = new Dictionary<Tuple<int, int>, object>();
        internal readonly Dictionary<int, int> ColumnWidths = new Dictionary<int, int>();
        private readonly Workbook workbook;

        internal Worksheet(Workbook workbook, string name)
        {
            this.workbook = workbook;
            Name = name;
        }

        public string Name { get; set; }

        public Range Cells
        {
            get { return new Range(this, 1, 1, MaxRows, MaxColumns); }
        }

        public Range Columns
        {
            get { return Cells; }
        }

        public Range Range(object Cell1, object Cell2)
        {
            // Both cells must be Range objects. Excel also accepts address text such as "A1" here,
            // which this stub cannot cast.
            Range first = (Range)Cell1, second = (Range)Cell2;
            return new Range(this, Math.Min(first.Row, second.Row), Math.Min(first.Column, second.Column),
                Math.Max(first.LastRow, second.LastRow), Math.Max(first.LastColumn, second.LastColumn));
        }

        public void Activate()
        {
            workbook.ActiveSheet = this;
        }

        internal object this[int row, int column]
        {
            get { object value; return Values.TryGetValue(Tuple.Create(row, column), out value) ? value : null; }
            set
            {
                if (value == null)
                    Values.Remove(Tuple.Create(row, column));
                else
                    Values[Tuple.Create(row, column)] = value;
            }
        }
    }

    public class Range
    {
        private readonly Worksheet sheet;

        internal Range(Worksheet sheet, int row, int column, int lastRow, int lastColumn)
        {
            this.sheet = sheet;
            Row = row;
            Column = column;
            LastRow = lastRow;
            LastColumn = lastColumn;
        }

        public int Row { get; }
        public int Column { get; }
        internal int LastRow { get; }
        internal int LastColumn { get; }
        internal Worksheet Worksheet { get { return sheet; } }

        /// <summary>The cell at RowIndex, ColumnIndex counted from this range's top left cell; setting it sets that cell's value.</summary>
        public object this[object RowIndex, object ColumnIndex]
        {
            get
            {
                int row = Row + Convert.ToInt32(RowIndex) - 1, column = Column + Convert.ToInt32(ColumnIndex) - 1;
                return new Range(sheet, row, column, row, column);
            }
            set { sheet[Row + Convert.ToInt32(RowIndex) - 1, Column + Convert.ToInt32(ColumnIndex) - 1] = value; }
        }

        internal IEnumerable<object> ColumnValues(int column)
        {
            return Enumerable.Range(Row, LastRow - Row + 1).Select(row => sheet[row, column]);
        }

        /// <summary>Widens each used column of the range to its longest text.</summary>
        public void AutoFit()
        {
            // Widths count the characters of each cell's text over the whole column, and any range
            // is accepted. Excel fits rendered widths and requires whole rows or columns.
            foreach (var column in sheet.Values.Keys.Select(k => k.Item2).Distinct().Where(c => c >= Column && c <= LastColumn))
                sheet.ColumnWidths[column] = sheet.Values.Where(v => v.Key.Item2 == column).Max(v => Convert.ToString(v.Value).Length);
        }

        public void Select()
        {
            // Only the sheet is activated; the cells are not selected as they are in Excel.
            sheet.Activate();
        }

        /// <summary>Sorts the range's rows by the column of Key1: numbers before text, empty cells last.</summary>
        public void Sort(object Key1 = null, XlSortOrder Order1 = XlSortOrder.xlAscending, object Key2 = null, object Type = null,
            object Order2 = null, object Key3 = null, object Order3 = null, XlYesNoGuess Header = XlYesNoGuess.xlNo)
        {
            int keyColumn = ((Range)Key1).Column;
            // Key2, Key3, Type and both later orders are ignored, and xlGuess counts as no header
            // instead of being guessed as in Excel.
            int firstRow = Header == XlYesNoGuess.xlYes ? Row + 1 : Row;
            var rows = Enumerable.Range(firstRow, LastRow - firstRow + 1)
                .Select(row => Enumerable.Range(Column, LastColumn - Column + 1).Select(column => sheet[row, column]).ToArray())
                .ToList();
            int keyIndex = keyColumn - Column;
            var filled = rows.Where(r => r[keyIndex] != null).ToList();
            filled.Sort((a, b) => Compare(a[keyIndex], b[keyIndex]) * (Order1 == XlSortOrder.xlDescending ? -1 : 1));
            var sorted = filled.Concat(rows.Where(r => r[keyIndex] == null)).ToList();
            for (int i = 0; i < sorted.Count; i++)
                for (int j = 0; j < sorted[i].Length; j++)
                    sheet[firstRow + i, Column + j] = sorted[i][j];
        }

        private static int Compare(object a, object b)
        {
            bool aNumber = !(a is string), bNumber = !(b is string);
            if (aNumber && bNumber)
                return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b));
            if (aNumber != bNumber)
                return aNumber ? -1 : 1;
            return string.Compare((string)a, (string)b, StringComparison.CurrentCultureIgnoreCase);
        }
    }
}
