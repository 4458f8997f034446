/*
 * Builds an RDL report definition as XML. WriteXml first writes a data source and a data set, both
 * called MyData, that declare every entry of AllFields. It then writes one Tablix with a 1.2-inch
 * column for each entry of SelectedFields. WriteRow fills that table with a header row of captions
 * and a detail row of field expressions. AllFields, AllCaptions and SelectedFields must be set
 * before WriteXml is called, and every selected field needs an entry in AllFields with a caption
 * at the same index. The caller's stream stays open afterwards.
 */
using System.Collections.Generic;
using System.IO;
using System.Xml;

namespace DynamicReports
{
    /// <summary>
    /// Writes the definition (RDL) of a report that shows the rows of the data set "MyData" as a
    /// table of the selected fields.
    /// </summary>
    public class RdlGenerator
    {
        /// <summary>
        /// The default namespace of the document. Elements written without a namespace after Report
        /// inherit it.
        /// </summary>
        private const string Rdl = "http://schemas.microsoft.com/sqlserver/reporting/2008/01/reportdefinition";

        /// <summary>
        /// Every field of the data set.
        /// </summary>
        public List<string> AllFields { get; set; }

        /// <summary>
        /// The header of each field, in the order of AllFields.
        /// </summary>
        public List<string> AllCaptions { get; set; }

        /// <summary>
        /// The fields that become columns.
        /// </summary>
        public List<string> SelectedFields { get; set; }

        public void WriteXml(Stream stream)
        {
            // CloseOutput false leaves the caller's stream open. The writer is flushed at the end
            // but never disposed.
            XmlWriter w = XmlWriter.Create(stream, new XmlWriterSettings { Indent = true, CloseOutput = false });
            w.WriteStartDocument();
            w.WriteStartElement("Report", Rdl);

            w.WriteStartElement("DataSources");
            w.WriteStartElement("DataSource");
            w.WriteAttributeString("Name", "MyData");
            w.WriteStartElement("ConnectionProperties");
            // Provider, connect string and query are fixed placeholder texts, not taken from any
            // connection of the program.
            w.WriteElementString("DataProvider", "System.Data.DataSet");
            w.WriteElementString("ConnectString", "/* Local Connection */");
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteEndElement();

            w.WriteStartElement("DataSets");
            w.WriteStartElement("DataSet");
            w.WriteAttributeString("Name", "MyData");
            w.WriteStartElement("Query");
            w.WriteElementString("DataSourceName", "MyData");
            w.WriteElementString("CommandText", "/* Local Query */");
            w.WriteEndElement();
            w.WriteStartElement("Fields");
            // Every field of AllFields is declared, not only the selected ones, so the data set
            // describes the whole row while the table shows a subset.
            foreach (string field in AllFields)
            {
                w.WriteStartElement("Field");
                w.WriteAttributeString("Name", field);
                w.WriteElementString("DataField", field);
                w.WriteEndElement();
            }
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteEndElement();

            w.WriteStartElement("Body");
            w.WriteStartElement("ReportItems");
            w.WriteStartElement("Tablix");
            w.WriteAttributeString("Name", "Table");
            w.WriteElementString("DataSetName", "MyData");
            w.WriteStartElement("TablixBody");
            w.WriteStartElement("TablixColumns");
            // One width per selected field. This count must match the cells that each WriteRow
            // call writes and the column members below, and all three loops run over
            // SelectedFields.
            foreach (string field in SelectedFields)
            {
                w.WriteStartElement("TablixColumn");
                w.WriteElementString("Width", "1.2in");
                w.WriteEndElement();
            }
            w.WriteEndElement();
            w.WriteStartElement("TablixRows");
            // Header row: a caption is found through the field's index in AllFields. A field that
            // is not in AllFields gives index -1 and an ArgumentOutOfRangeException.
            WriteRow(w, field => AllCaptions[AllFields.IndexOf(field)]);
            // Detail row: an expression such as =Fields!Name.Value, evaluated for each data row.
            WriteRow(w, field => "=Fields!" + field + ".Value");
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteStartElement("TablixColumnHierarchy");
            w.WriteStartElement("TablixMembers");
            foreach (string field in SelectedFields)
                w.WriteElementString("TablixMember", "");
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteStartElement("TablixRowHierarchy");
            w.WriteStartElement("TablixMembers");
            // The first row member, kept with the group that follows it, is the static header row.
            // The second, the Details group with no group expression, repeats the detail row for
            // each data row.
            w.WriteStartElement("TablixMember");
            w.WriteElementString("KeepWithGroup", "After");
            w.WriteEndElement();
            w.WriteStartElement("TablixMember");
            w.WriteStartElement("Group");
            w.WriteAttributeString("Name", "Details");
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteEndElement();
            w.WriteElementString("Height", "0.5in");
            w.WriteEndElement();
            // The body width is the sum of the column widths. For 2 fields, 1.2 * 2 = 2.4, written
            // as 2.4in. The invariant culture keeps the decimal point under locales that use a
            // comma.
            w.WriteElementString("Width", (1.2 * SelectedFields.Count).ToString(System.Globalization.CultureInfo.InvariantCulture) + "in");
            // An empty Page element, so no page settings are given.
            w.WriteStartElement("Page");
            w.WriteEndElement();

            w.WriteEndElement();
            w.WriteEndDocument();
            w.Flush();
        }

        /// <summary>
        /// Writes one 0.25-inch table row with a text box for each selected field. value supplies
        /// each box's text, and the header and detail rows differ only in that function.
        /// </summary>
        private void WriteRow(XmlWriter w, System.Func<string, string> value)
        {
            w.WriteStartElement("TablixRow");
            w.WriteElementString("Height", "0.25in");
            w.WriteStartElement("TablixCells");
            foreach (string field in SelectedFields)
            {
                w.WriteStartElement("TablixCell");
                w.WriteStartElement("CellContents");
                w.WriteStartElement("Textbox");
                // Text box names must be unique within the report. Each one gets a new GUID in N
                // format, 32 hex digits without hyphens, instead of a name built from the field.
                w.WriteAttributeString("Name", "Text" + System.Guid.NewGuid().ToString("N"));
                w.WriteStartElement("Paragraphs");
                w.WriteStartElement("Paragraph");
                w.WriteStartElement("TextRuns");
                w.WriteStartElement("TextRun");
                w.WriteElementString("Value", value(field));
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
            }
            w.WriteEndElement();
            w.WriteEndElement();
        }
    }
}
