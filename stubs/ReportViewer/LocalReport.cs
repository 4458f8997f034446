// Stand-in for the Microsoft Report Viewer (Microsoft.Reporting.WinForms): a local report that holds
// the report name, the parameters and the data sources that the program hands it. A report layout
// is not rendered: Render writes the parameters and each data source's rows as tab-separated text.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public enum SortOrder { Ascending = 0, Descending = 1 }

    public enum DisplayMode { PrintLayout }

    public class ReportParameter
    {
        public ReportParameter(string name, string value)
        {
            Name = name;
            Value = value;
        }

        /// <summary>
        /// Name and Value are internal here. The library's ReportParameter exposes Name publicly
        /// and keeps its values in a Values collection that callers can read.
        /// </summary>
        internal string Name { get; }
        internal string Value { get; }
    }

    public class ReportDataSource
    {
        public ReportDataSource()
        {
        }

        public ReportDataSource(string name)
        {
            Name = name;
        }

        public ReportDataSource(string name, object dataSourceValue)
        {
            Name = name;
            Value = dataSourceValue;
        }

        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class RenderingExtension
    {
        internal RenderingExtension(string name, string fileExtension)
        {
            Name = name;
            FileExtension = fileExtension;
        }

        public string Name { get; }
        internal string FileExtension { get; }
    }

    public class LocalReport
    {
        private static readonly RenderingExtension[] extensions =
        {
            new RenderingExtension("EXCEL", "xls"), new RenderingExtension("WORD", "doc"), new RenderingExtension("PDF", "pdf")
        };

        internal readonly List<ReportParameter> Parameters = new List<ReportParameter>();

        public string ReportEmbeddedResource { get; set; }
        public string ReportPath { get; set; }
        public IList<ReportDataSource> DataSources { get; } = new List<ReportDataSource>();

        public void SetParameters(ReportParameter parameter)
        {
            Parameters.RemoveAll(p => p.Name == parameter.Name);
            Parameters.Add(parameter);
        }

        public RenderingExtension[] ListRenderingExtensions()
        {
            return (RenderingExtension[])extensions.Clone();
        }

        // The stand-in draws no layout, so the definition is not read.
        public void LoadReportDefinition(Stream reportDefinition)
        {
        }

        public byte[] Render(string format)
        {
            if (!extensions.Any(x => x.Name.Equals(format, StringComparison.OrdinalIgnoreCase)))
                throw new ArgumentException("Unknown rendering extension: " + format, nameof(format));
            return Encoding.UTF8.GetBytes(ToText());
        }

        internal string ToText()
        {
            var text = new StringBuilder();
            text.AppendLine(ReportEmbeddedResource ?? ReportPath);
            foreach (var parameter in Parameters)
                text.AppendLine(parameter.Name + "\t" + parameter.Value);
            foreach (var source in DataSources)
            {
                text.AppendLine().AppendLine(source.Name);
                if (source.Value == null)
                    continue;
                var properties = ListBindingHelper.GetListItemProperties(source.Value).Cast<PropertyDescriptor>().ToList();
                text.AppendLine(string.Join("\t", properties.Select(p => p.Name)));
                foreach (var row in (IEnumerable)ListBindingHelper.GetList(source.Value))
                    text.AppendLine(string.Join("\t", properties.Select(p => Convert.ToString(p.GetValue(row)))));
            }
            return text.ToString();
        }
    }
}
