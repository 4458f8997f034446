using System.Windows.Forms;

namespace EvroLor.Controls
{
    /// <summary>
    /// Holds back the layout and painting of a control while many of its parts change; Resume
    /// lays it out and repaints it once.
    /// </summary>
    public static class ControlHelper
    {
        public static void SuspendDrawing(Control control)
        {
            control.SuspendLayout();
        }

        public static void ResumeDrawing(Control control)
        {
            control.ResumeLayout(true);
            control.Invalidate(true);
        }
    }
}
