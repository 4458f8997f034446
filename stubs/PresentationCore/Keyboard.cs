// Stand-in for WPF's PresentationCore (System.Windows.Input.Keyboard), which Mono does not have:
// the state of the modifier keys as Windows Forms reports it.
using System.Windows.Forms;

namespace System.Windows.Input
{
    public static class Keyboard
    {
        /// <summary>
        /// Whether the key is held down. Windows Forms tells the modifier keys only, not which of
        /// the two (left or right) is pressed.
        /// </summary>
        public static bool IsKeyDown(Key key)
        {
            switch (key)
            {
                case Key.LeftShift:
                case Key.RightShift:
                    return (Control.ModifierKeys & Keys.Shift) != 0;
                case Key.LeftCtrl:
                case Key.RightCtrl:
                    return (Control.ModifierKeys & Keys.Control) != 0;
                case Key.LeftAlt:
                case Key.RightAlt:
                    return (Control.ModifierKeys & Keys.Alt) != 0;
                default:
                    throw new NotSupportedException("Only the modifier keys can be read: " + key);
            }
        }
    }
}
