using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvroLor.AbsenceManagement;

namespace DynamicReports
{
    /// <summary>
    /// Lets the user tick the columns of a dynamic report; every column starts ticked. The texts
    /// follow the absence manager's language.
    /// </summary>
    public class ReportOptionsDialog : Form
    {
        private readonly List<string> fields;
        private readonly CheckedListBox list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };

        /// <param name="fields">Column names of the report data.</param>
        /// <param name="captions">What the user sees for each column, in the same order.</param>
        public ReportOptionsDialog(List<string> fields, List<string> captions, AbsenceManager manager)
        {
            this.fields = fields;
            bool german = string.Equals(manager.Language, "de", StringComparison.OrdinalIgnoreCase);
            Text = german ? "Spalten des Berichts" : "Report columns";
            StartPosition = FormStartPosition.CenterParent;
            for (int i = 0; i < fields.Count; i++)
                list.Items.Add(i < captions.Count ? captions[i] : fields[i], true);

            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            Button cancel = new Button { Text = german ? "Abbrechen" : "Cancel", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = ok.Height + 8 };
            buttons.Controls.Add(ok);
            buttons.Controls.Add(cancel);
            Controls.Add(list);
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;
        }

        /// <summary>
        /// The names of the ticked columns, in report order.
        /// </summary>
        public List<string> GetSelectedFields()
        {
            return list.CheckedIndices.Cast<int>().Select(i => fields[i]).ToList();
        }
    }
}
