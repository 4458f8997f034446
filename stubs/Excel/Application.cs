// Stand-in for Microsoft Excel's object model (Microsoft.Office.Interop.Excel): an application with
// workbooks whose worksheets hold their cells in memory and whose charts draw from those cells.
// Making the application visible shows the active workbook's sheets in a window.
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [ProgId("Excel.Application")]
    public class Application
    {
        private ExcelWindow window;

        public Workbooks Workbooks { get; } = new Workbooks();

        public Sheets Worksheets
        {
            get { return Workbooks.Active == null ? null : new Sheets(Workbooks.Active.Sheets.OfType<Worksheet>()); }
        }

        public Charts Charts
        {
            get { return Workbooks.Active == null ? null : new Charts(Workbooks.Active); }
        }

        public bool Visible
        {
            get { return window != null && window.Visible; }
            set
            {
                if (value && Workbooks.Active != null)
                {
                    window?.Dispose();
                    window = new ExcelWindow(Workbooks.Active);
                    window.Show();
                }
                else if (!value)
                {
                    window?.Hide();
                }
            }
        }
    }

    public class Workbooks
    {
        private readonly List<Workbook> workbooks = new List<Workbook>();

        internal Workbook Active { get; private set; }

        public Workbook Add()
        {
            Active = new Workbook();
            workbooks.Add(Active);
            return Active;
        }
    }

    public class Workbook
    {
        internal readonly List<object> Sheets = new List<object>();

        internal Workbook()
        {
            Sheets.Add(new Worksheet(this, "Sheet1"));
            ActiveSheet = Sheets[0];
        }

        internal object ActiveSheet { get; set; }
    }

    public class Sheets
    {
        private readonly List<Worksheet> sheets;

        internal Sheets(IEnumerable<Worksheet> sheets)
        {
            this.sheets = sheets.ToList();
        }

        public int Count
        {
            get { return sheets.Count; }
        }

        public object this[object Index]
        {
            get { return sheets[System.Convert.ToInt32(Index) - 1]; }
        }
    }

    public class Charts
    {
        private readonly Workbook workbook;

        internal Charts(Workbook workbook)
        {
            this.workbook = workbook;
        }

        /// <summary>Adds a chart sheet in front of the sheet named by Before, else in front of the active sheet.</summary>
        public Chart Add(object Before = null)
        {
            var chart = new Chart(workbook, "Chart" + (workbook.Sheets.OfType<Chart>().Count() + 1));
            workbook.Sheets.Insert(workbook.Sheets.IndexOf(Before ?? workbook.ActiveSheet), chart);
            workbook.ActiveSheet = chart;
            return chart;
        }
    }
}
