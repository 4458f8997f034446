// Stand-in for the ExceptionReporter library (namespace ExceptionReporting): the dialog that the
// programs show on an error. It shows each exception's type, message and stack trace, inner
// exceptions included, in a read-only text box.
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ExceptionReporting
{
    public class ExceptionReporter
    {
        public void Show(params Exception[] exceptions)
        {
            using (var form = new Form())
            {
                var text = new TextBox
                {
                    Multiline = true,
                    ReadOnly = true,
                    ScrollBars = ScrollBars.Both,
                    WordWrap = false,
                    Dock = DockStyle.Fill,
                    Text = string.Join(Environment.NewLine + Environment.NewLine,
                        exceptions.Where(e => e != null).Select(e => e.ToString()))
                };
                var close = new Button { Text = "OK", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
                form.Text = exceptions.Where(e => e != null).Select(e => e.Message).FirstOrDefault() ?? "Error";
                form.Size = new Size(640, 400);
                form.StartPosition = FormStartPosition.CenterScreen;
                form.Controls.Add(text);
                form.Controls.Add(close);
                form.AcceptButton = close;
                form.ShowDialog();
            }
        }
    }
}
