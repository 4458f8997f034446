// Stand-in for Microsoft Excel's window: shows a workbook's sheets in tabs, each worksheet as a grid
// of its cells and each chart sheet as a column chart drawn from its series.
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Microsoft.Office.Interop.Excel
{
    internal class ExcelWindow : Form
    {
        private static readonly Color[] palette =
        {
            Color.SteelBlue, Color.Black, Color.White, Color.Red, Color.Lime, Color.Blue, Color.Yellow, Color.Magenta, Color.Cyan
        };

        public ExcelWindow(Workbook workbook)
        {
            Text = "Excel";
            Size = new Size(800, 600);
            var tabs = new TabControl { Dock = DockStyle.Fill };
            foreach (var sheet in workbook.Sheets)
            {
                var worksheet = sheet as Worksheet;
                var chart = sheet as Chart;
                var page = new TabPage(worksheet != null ? worksheet.Name : chart.Name);
                page.Controls.Add(worksheet != null ? Grid(worksheet) : ChartView(chart));
                tabs.TabPages.Add(page);
                if (sheet == workbook.ActiveSheet)
                    tabs.SelectedTab = page;
            }
            Controls.Add(tabs);
        }

        private static Control Grid(Worksheet sheet)
        {
            var grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false };
            int rows = sheet.Values.Keys.Select(k => k.Item1).DefaultIfEmpty(0).Max();
            int columns = sheet.Values.Keys.Select(k => k.Item2).DefaultIfEmpty(0).Max();
            for (int column = 1; column <= columns; column++)
            {
                // Headers run from A to Z and then start again at A, whereas Excel names the 27th
                // column AA.
                int index = grid.Columns.Add("C" + column, ((char)('A' + (column - 1) % 26)).ToString());
                int width;
                if (sheet.ColumnWidths.TryGetValue(column, out width))
                    grid.Columns[index].Width = Math.Max(grid.Columns[index].Width, width * 8);
            }
            for (int row = 1; row <= rows; row++)
            {
                var values = Enumerable.Range(1, columns).Select(column => sheet[row, column]).ToArray();
                grid.Rows[grid.Rows.Add(values)].HeaderCell.Value = row.ToString();
            }
            return grid;
        }

        private static Control ChartView(Chart chart)
        {
            var view = new Panel { Dock = DockStyle.Fill, BackColor = Color.White };
            view.Paint += (sender, e) => DrawChart(chart, e.Graphics, view.ClientRectangle, view.Font);
            view.Resize += (sender, e) => view.Invalidate();
            return view;
        }

        private static void DrawChart(Chart chart, Graphics g, Rectangle bounds, Font font)
        {
            var centered = new StringFormat { Alignment = StringAlignment.Center };
            float top = bounds.Top + 10;
            if (chart.HasTitle)
            {
                g.DrawString(chart.ChartTitle.Caption, font, Brushes.Black, new RectangleF(bounds.Left, top, bounds.Width, 40), centered);
                top += 45;
            }
            Axis valueAxis = chart.AxisList.ContainsKey(XlAxisType.xlValue) ? chart.AxisList[XlAxisType.xlValue] : null;
            Axis categoryAxis = chart.AxisList.Where(a => a.Key != XlAxisType.xlValue).Select(a => a.Value).FirstOrDefault();
            if (valueAxis != null && valueAxis.HasTitle)
            {
                g.DrawString(valueAxis.AxisTitle.Text, font, Brushes.Black, bounds.Left + 5, top);
                top += 20;
            }
            var plot = RectangleF.FromLTRB(bounds.Left + 60, top, bounds.Right - 20, bounds.Bottom - 70);
            if (plot.Width <= 0 || plot.Height <= 0)
                return;

            // Every chart is drawn as flat columns whatever ChartType holds, so a 3D column chart
            // appears in two dimensions.
            var points = chart.Series.Select(s => s.Points()).ToList();
            double max = points.SelectMany(p => p).Where(v => v.HasValue).Select(v => v.Value).DefaultIfEmpty(0).Max();
            // With no major unit set, the step is the largest value divided by 5, rounded up and
            // at least 1. A largest value of 23 gives ticks every 5 up to 25, unlike Excel's own
            // automatic scaling.
            double unit = valueAxis != null && valueAxis.MajorUnit > 0 ? valueAxis.MajorUnit : Math.Max(1, Math.Ceiling(max / 5));
            double scaleMax = Math.Max(unit, Math.Ceiling(max / unit) * unit);
            Func<double, float> y = v => plot.Bottom - (float)(v / scaleMax * plot.Height);
            for (double tick = 0; tick <= scaleMax; tick += unit)
            {
                g.DrawLine(Pens.LightGray, plot.Left, y(tick), plot.Right, y(tick));
                g.DrawString(tick.ToString(), font, Brushes.Black, plot.Left - 40, y(tick) - 7);
            }
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom);
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom);

            int count = points.Select(p => p.Count).DefaultIfEmpty(0).Max();
            if (count == 0)
                return;
            float slot = plot.Width / count, bar = slot * 0.7f / chart.Series.Count;
            var categories = chart.Series[0].Categories();
            for (int i = 0; i < count; i++)
            {
                for (int s = 0; s < chart.Series.Count; s++)
                {
                    double? value = i < points[s].Count ? points[s][i] : null;
                    if (!value.HasValue)
                        continue;
                    float x = plot.Left + i * slot + slot * 0.15f + s * bar;
                    int colorIndex = chart.Series[s].Interior.ColorIndex;
                    // Only color indexes 1 to 8 of Excel's 56-color palette get their colors here.
                    // Any other index is drawn in steel blue.
                    using (var brush = new SolidBrush(colorIndex > 0 && colorIndex < palette.Length ? palette[colorIndex] : palette[0]))
                        g.FillRectangle(brush, x, y(value.Value), bar, plot.Bottom - y(value.Value));
                    if (chart.Series[s].ShowValues)
                        g.DrawString(value.Value.ToString(), font, Brushes.Black, new RectangleF(x - 10, y(value.Value) - 16, bar + 20, 16), centered);
                }
                if (i < categories.Count)
                    g.DrawString(categories[i], font, Brushes.Black, new RectangleF(plot.Left + i * slot, plot.Bottom + 4, slot, 32), centered);
            }
            if (categoryAxis != null && categoryAxis.HasTitle)
                g.DrawString(categoryAxis.AxisTitle.Text, font, Brushes.Black, new RectangleF(plot.Left, plot.Bottom + 40, plot.Width, 20), centered);
        }
    }
}
