// Stand-in for the Microsoft Report Viewer control (Microsoft.Reporting.WinForms.ReportViewer). It
// shows what the program hands its local report: a tab with the parameters and one tab with a grid
// for each data source. Export writes the local report's text rendering to the file chosen, and
// printing prints that text.
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public class ReportViewer : UserControl
    {
        private readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };

        public ReportViewer()
        {
            LocalReport = new LocalReport();
            Controls.Add(tabs);
        }

        public LocalReport LocalReport { get; private set; }

        public void Reset()
        {
            LocalReport = new LocalReport();
            tabs.TabPages.Clear();
        }

        // The stand-in has one layout for every display mode.
        public void SetDisplayMode(DisplayMode mode)
        {
        }

        public void RefreshReport()
        {
            tabs.TabPages.Clear();
            var parameters = NewGrid();
            parameters.Columns.Add("Name", "Name");
            parameters.Columns.Add("Value", "Value");
            foreach (var parameter in LocalReport.Parameters)
                parameters.Rows.Add(parameter.Name, parameter.Value);
            // A report loaded from a stream has no name; its tab still needs a title, because Mono
            // sizes the tab strip by the first tab's text.
            AddTab(LocalReport.ReportEmbeddedResource ?? LocalReport.ReportPath ?? "Parameters", parameters);
            foreach (var source in LocalReport.DataSources)
            {
                var grid = NewGrid();
                if (source.Value != null)
                    grid.DataSource = new BindingSource { DataSource = source.Value };
                AddTab(source.Name ?? "", grid);
            }
        }

        public void ExportDialog(RenderingExtension extension)
        {
            using (var dialog = new SaveFileDialog { Filter = extension.Name + "|*." + extension.FileExtension, DefaultExt = extension.FileExtension })
            {
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    File.WriteAllBytes(dialog.FileName, LocalReport.Render(extension.Name));
            }
        }

        public DialogResult PrintDialog()
        {
            using (var document = new PrintDocument())
            using (var dialog = new System.Windows.Forms.PrintDialog { Document = document })
            {
                document.PrintPage += (sender, e) =>
                    e.Graphics.DrawString(LocalReport.ToText(), Font, Brushes.Black, e.MarginBounds);
                var result = dialog.ShowDialog(this);
                if (result == DialogResult.OK)
                    document.Print();
                return result;
            }
        }

        private static DataGridView NewGrid()
        {
            return new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false };
        }

        private void AddTab(string title, Control content)
        {
            var page = new TabPage(title);
            page.Controls.Add(content);
            tabs.TabPages.Add(page);
        }
    }
}
