// Stand-in for DevComponents DotNetBar: the style manager, the renderer's colour table, the
// localisation and markup event arguments, the tooltips and the focus highlighter.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>Holds the application-wide style and colour tint.</summary>
    public class StyleManager : Component
    {
        /// <summary>
        /// Only a stored value in this stub: setting the style or tint restyles nothing.
        /// DotNetBar's StyleManager applies the new style to its controls when it changes.
        /// </summary>
        public static eStyle Style { get; set; } = eStyle.Office2007Blue;
        public static Color ColorTint { get; set; } = Color.Empty;

        public StyleManager() { }
        public StyleManager(IContainer container) : this() { container?.Add(this); }

        public eStyle ManagerStyle { get => Style; set => Style = value; }
        public Color ManagerColorTint { get => ColorTint; set => ColorTint = value; }
        /// <summary>
        /// Stored only: no Metro colours are generated from these parameters in this stub.
        /// </summary>
        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }

    /// <summary>The keys of the texts a control asks its owner to translate.</summary>
    public static class LocalizationKeys
    {
        public const string MonthCalendarTodayButtonText = "monthcalendar_todaybutton";
        public const string MonthCalendarClearButtonText = "monthcalendar_clearbutton";
        public const string QatCustomizeTooltip = "qat_customize_tooltip";
    }

    public class LocalizeEventArgs : EventArgs
    {
        public LocalizeEventArgs(string key, string localizedValue) { Key = key; LocalizedValue = localizedValue; }
        public string Key { get; }
        public string LocalizedValue { get; set; }
        public bool Handled { get; set; }
    }

    public class MarkupLinkClickEventArgs : EventArgs
    {
        public MarkupLinkClickEventArgs(string name, string hRef) { Name = name; HRef = hRef; }
        public string Name { get; }
        public string HRef { get; }
    }

    public delegate void MarkupLinkClickEventHandler(object sender, MarkupLinkClickEventArgs e);

    public class CheckBoxChangeEventArgs : EventArgs
    {
        public CheckBoxChangeEventArgs(BaseItem item) { Item = item; }
        public BaseItem Item { get; }
    }

    public delegate void CheckBoxChangeEventHandler(object sender, CheckBoxChangeEventArgs e);

    /// <summary>What a super tooltip shows: header, body and footer.</summary>
    public class SuperTooltipInfo
    {
        public SuperTooltipInfo() { }
        public SuperTooltipInfo(string headerText, string footerText, string bodyText, Image bodyImage, Image footerImage, eTooltipColor color)
        {
            HeaderText = headerText; FooterText = footerText; BodyText = bodyText;
            BodyImage = bodyImage; FooterImage = footerImage; Color = color;
        }
        public string HeaderText { get; set; }
        public string FooterText { get; set; }
        public string BodyText { get; set; }
        public Image BodyImage { get; set; }
        public Image FooterImage { get; set; }
        public eTooltipColor Color { get; set; }

        internal string Text
        {
            get { return string.Join(Environment.NewLine, new[] { BodyText, FooterText }).Trim(); }
        }
    }

    /// <summary>Shows a tooltip with header and body for a control or a bar item.</summary>
    public class SuperTooltip : Component
    {
        private readonly ToolTip _tip = new ToolTip();
        private readonly Dictionary<object, SuperTooltipInfo> _infos = new Dictionary<object, SuperTooltipInfo>();

        public string LicenseKey { get; set; }

        /// <summary>
        /// This stub shows a plain Windows Forms tooltip. The header becomes its title, and the
        /// footer is folded into the body text. The images and the tooltip colour are ignored,
        /// unlike DotNetBar, which draws a styled popup with header, images and footer.
        /// </summary>
        public void SetSuperTooltip(object component, SuperTooltipInfo info)
        {
            _infos[component] = info;
            if (component is Control c)
            {
                c.MouseEnter -= Control_MouseEnter;
                c.MouseEnter += Control_MouseEnter;
                _tip.SetToolTip(c, info?.Text);
            }
            else if (component is BaseItem item)
            {
                item.Tooltip = info == null ? null : string.Join(Environment.NewLine, new[] { info.HeaderText, info.Text }).Trim();
            }
        }

        private void Control_MouseEnter(object sender, EventArgs e)
        {
            if (_infos.TryGetValue(sender, out var info) && info != null)
                _tip.ToolTipTitle = info.HeaderText ?? "";
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>Shows a balloon with caption and text when the mouse rests on a control.</summary>
    public class BalloonTip : Component
    {
        private readonly ToolTip _tip = new ToolTip { IsBalloon = true };
        private readonly Dictionary<Control, string> _captions = new Dictionary<Control, string>();

        public string LicenseKey { get; set; }

        public void SetBalloonCaption(Control control, string caption)
        {
            _captions[control] = caption;
            control.MouseEnter -= Control_MouseEnter;
            control.MouseEnter += Control_MouseEnter;
        }

        public void SetBalloonText(Control control, string text) { _tip.SetToolTip(control, text); }

        private void Control_MouseEnter(object sender, EventArgs e)
        {
            _tip.ToolTipTitle = _captions.TryGetValue((Control)sender, out var caption) ? caption ?? "" : "";
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public class MetroColorGeneratorParameters
    {
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor) { CanvasColor = canvasColor; BaseColor = baseColor; }
        public Color CanvasColor { get; set; }
        public Color BaseColor { get; set; }
    }
}

namespace DevComponents.DotNetBar.Rendering
{
    public abstract class BaseRenderer { }

    public class Office2007Renderer : BaseRenderer
    {
        public Office2007ColorTable ColorTable { get; set; } = new Office2007ColorTable();
    }

    /// <summary>The renderer every control takes its default colours from.</summary>
    public static class GlobalManager
    {
        public static BaseRenderer Renderer { get; set; } = new Office2007Renderer();

        internal static Office2007ColorTable ColorTable
        {
            get { return (Renderer as Office2007Renderer)?.ColorTable; }
        }
    }

    public class Office2007ColorTable
    {
        public Office2007SwitchButtonColorTable SwitchButton { get; } = new Office2007SwitchButtonColorTable();
    }

    public class Office2007SwitchButtonColorTable
    {
        public SwitchButtonColorTable Default { get; set; } = new SwitchButtonColorTable();
    }

    public class SwitchButtonColorTable
    {
        public Color OnBackColor { get; set; } = Color.FromArgb(146, 208, 80);
        public Color OffBackColor { get; set; } = Color.FromArgb(230, 230, 230);
    }
}

namespace DevComponents.DotNetBar.Validator
{
    public enum eHighlightColor { None, Red, Blue, Green, Orange }

    /// <summary>Draws a coloured frame around controls that are marked (or focused).</summary>
    [ProvideProperty("HighlightColor", typeof(Control))]
    [ProvideProperty("HighlightOnFocus", typeof(Control))]
    public class Highlighter : Component, IExtenderProvider
    {
        private readonly Dictionary<Control, eHighlightColor> _colors = new Dictionary<Control, eHighlightColor>();
        private readonly HashSet<Control> _onFocus = new HashSet<Control>();
        private readonly HashSet<Control> _hooked = new HashSet<Control>();

        public Control ContainerControl { get; set; }
        public string LicenseKey { get; set; }

        public bool CanExtend(object extendee) { return extendee is Control; }

        public eHighlightColor GetHighlightColor(Control control)
        {
            return _colors.TryGetValue(control, out var c) ? c : eHighlightColor.None;
        }

        public void SetHighlightColor(Control control, eHighlightColor color)
        {
            _colors[control] = color;
            Hook(control);
            control.Parent?.Invalidate(Frame(control), false);
        }

        public bool GetHighlightOnFocus(Control control) { return _onFocus.Contains(control); }

        public void SetHighlightOnFocus(Control control, bool value)
        {
            if (value) _onFocus.Add(control); else _onFocus.Remove(control);
            Hook(control);
        }

        private void Hook(Control control)
        {
            if (!_hooked.Add(control)) return;
            control.ParentChanged += (s, e) => HookParent(control.Parent);
            control.GotFocus += (s, e) => control.Parent?.Invalidate(Frame(control), false);
            control.LostFocus += (s, e) => control.Parent?.Invalidate(Frame(control), false);
            control.LocationChanged += (s, e) => control.Parent?.Invalidate();
            control.VisibleChanged += (s, e) => control.Parent?.Invalidate();
            HookParent(control.Parent);
        }

        private readonly HashSet<Control> _parents = new HashSet<Control>();

        private void HookParent(Control parent)
        {
            if (parent != null && _parents.Add(parent)) parent.Paint += Parent_Paint;
        }

        private static Rectangle Frame(Control c)
        {
            var r = c.Bounds;
            r.Inflate(3, 3);
            return r;
        }

        private static Color ToColor(eHighlightColor color)
        {
            switch (color)
            {
                case eHighlightColor.Red: return Color.Red;
                case eHighlightColor.Blue: return Color.DodgerBlue;
                case eHighlightColor.Green: return Color.Green;
                case eHighlightColor.Orange: return Color.Orange;
                default: return Color.Empty;
            }
        }

        private void Parent_Paint(object sender, PaintEventArgs e)
        {
            var parent = (Control)sender;
            foreach (Control c in parent.Controls)
            {
                if (!c.Visible) continue;
                var color = ToColor(GetHighlightColor(c));
                if (color.IsEmpty && _onFocus.Contains(c) && c.ContainsFocus) color = Color.DodgerBlue;
                if (color.IsEmpty) continue;
                var r = c.Bounds;
                r.Inflate(1, 1);
                using (var pen = new Pen(color, 2))
                    e.Graphics.DrawRectangle(pen, r);
            }
        }
    }
}
