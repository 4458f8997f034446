// Stand-in for Microsoft Excel's object model (Microsoft.Office.Interop.Excel): a chart sheet whose
// series read their values and category names from worksheet ranges, with title, axes and data
// labels as the program sets them.
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlChartType { xl3DColumn = -4100 }

    public enum XlAxisType { xlCategory = 1, xlValue = 2, xlSeriesAxis = 3 }

    public enum XlAxisGroup { xlPrimary = 1 }

    public enum XlDataLabelsType { xlDataLabelsShowValue = 2 }

    public class Chart
    {
        private readonly Workbook workbook;
        internal readonly List<Series> Series = new List<Series>();
        internal readonly Dictionary<XlAxisType, Axis> AxisList = new Dictionary<XlAxisType, Axis>();

        internal Chart(Workbook workbook, string name)
        {
            this.workbook = workbook;
            Name = name;
        }

        public string Name { get; set; }
        public XlChartType ChartType { get; set; }
        public bool HasTitle { get; set; }
        public ChartTitle ChartTitle { get; } = new ChartTitle();
        public bool HasLegend { get; set; } = true;
        public Legend Legend { get; } = new Legend();

        /// <summary>Makes one series of each column of Source.</summary>
        public void SetSourceData(Range Source)
        {
            // Each column always becomes a series, and no header is read as a name. Excel picks
            // rows or columns by the range's shape and can take text headers as names.
            Series.Clear();
            for (int column = Source.Column; column <= Source.LastColumn; column++)
                Series.Add(new Series(new Range(Source.Worksheet, Source.Row, column, Source.LastRow, column)));
        }

        public object SeriesCollection(object Index)
        {
            return Series[System.Convert.ToInt32(Index) - 1];
        }

        public object Axes(XlAxisType Type, XlAxisGroup AxisGroup)
        {
            Axis axis;
            // The group is ignored, and any axis is made on request. Excel raises an error for an
            // axis the chart lacks.
            if (!AxisList.TryGetValue(Type, out axis))
                AxisList[Type] = axis = new Axis();
            return axis;
        }

        public void Activate()
        {
            workbook.ActiveSheet = this;
        }
    }

    public class ChartTitle
    {
        public string Caption { get; set; } = "";
    }

    public class Legend
    {
        // The stand-in's legend carries no formatting to clear.
        public void Clear()
        {
        }
    }

    public class Series
    {
        internal Series(Range values)
        {
            Values = values;
        }

        internal Range Values { get; }
        internal bool ShowValues { get; private set; }

        public object XValues { get; set; }
        public string Name { get; set; }
        public Interior Interior { get; } = new Interior();

        public void ApplyDataLabels(XlDataLabelsType Type = XlDataLabelsType.xlDataLabelsShowValue, object LegendKey = null, object AutoText = null)
        {
            ShowValues = Type == XlDataLabelsType.xlDataLabelsShowValue;
        }

        internal List<double?> Points()
        {
            return Values.ColumnValues(Values.Column).Select(v => v == null || v is string ? (double?)null : System.Convert.ToDouble(v)).ToList();
        }

        internal List<string> Categories()
        {
            var range = XValues as Range;
            return range == null ? new List<string>() : range.ColumnValues(range.Column).Select(v => System.Convert.ToString(v)).ToList();
        }
    }

    public class Interior
    {
        public int ColorIndex { get; set; }
    }

    public class Axis
    {
        public bool HasTitle { get; set; }
        public AxisTitle AxisTitle { get; } = new AxisTitle();
        public double MajorUnit { get; set; }
    }

    public class AxisTitle
    {
        public string Text { get; set; } = "";
    }
}
