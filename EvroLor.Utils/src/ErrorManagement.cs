using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace EvroLor.ErrorManagement
{
    /// <summary>
    /// How the leave manager treats the errors it meets.
    /// </summary>
    public enum HandlingOption
    {
        /// <summary>Each distinct error is written to the trace once.</summary>
        WriteOnce,
        /// <summary>Every error is written to the trace.</summary>
        LogOnly,
        /// <summary>Errors are dropped.</summary>
        IGNORE_ERRORS
    }

    /// <summary>
    /// Receives the errors of the leave manager and writes them by its HandlingOption.
    /// </summary>
    public class ErrorManager
    {
        private readonly HashSet<string> _written = new HashSet<string>();

        public ErrorManager(HandlingOption option)
        {
            Option = option;
        }

        public HandlingOption Option { get; private set; }

        public void HandleError(Exception ex)
        {
            if (ex == null || Option == HandlingOption.IGNORE_ERRORS)
                return;
            if (Option == HandlingOption.WriteOnce && !_written.Add(ex.GetType().FullName + ": " + ex.Message))
                return;
            Trace.TraceError(ex.ToString());
        }
    }

    /// <summary>
    /// Shows an error message with an OK button.
    /// </summary>
    public class FormError : Form
    {
        public FormError(string message)
        {
            Text = "Error";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MinimizeBox = false;
            MaximizeBox = false;
            ClientSize = new Size(360, 120);
            Label label = new Label { Text = message, Location = new Point(12, 12), Size = new Size(336, 60) };
            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(273, 84), Size = new Size(75, 24) };
            Controls.Add(label);
            Controls.Add(ok);
            AcceptButton = ok;
        }
    }
}
