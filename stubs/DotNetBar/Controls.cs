// Stand-in for DevComponents DotNetBar: the single controls (buttons, labels, panels, splitter,
// colour picker). Each derives from the Windows Forms control that does its work; the style
// members only hold their values.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>A push button.</summary>
    public class ButtonX : Button
    {
        private Image _image;
        private Size _imageFixedSize = Size.Empty;
        private eImagePosition _imagePosition;
        private eButtonTextAlignment _textAlignment = eButtonTextAlignment.Center;

        public eButtonColor ColorTable { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public eButtonStyle ButtonStyle { get; set; }
        public bool FocusCuesEnabled { get; set; } = true;
        public int SubItemsExpandWidth { get; set; }
        public bool Checked { get; set; }

        public new Image Image
        {
            get { return _image; }
            set { _image = value; ShowImage(); }
        }

        public Size ImageFixedSize
        {
            get { return _imageFixedSize; }
            set { _imageFixedSize = value; ShowImage(); }
        }

        public eImagePosition ImagePosition
        {
            get { return _imagePosition; }
            set
            {
                _imagePosition = value;
                switch (value)
                {
                    case eImagePosition.Left: TextImageRelation = TextImageRelation.ImageBeforeText; break;
                    case eImagePosition.Right: TextImageRelation = TextImageRelation.TextBeforeImage; break;
                    case eImagePosition.Top: TextImageRelation = TextImageRelation.ImageAboveText; break;
                    case eImagePosition.Bottom: TextImageRelation = TextImageRelation.TextAboveImage; break;
                }
            }
        }

        public eButtonTextAlignment TextAlignment
        {
            get { return _textAlignment; }
            set
            {
                _textAlignment = value;
                TextAlign = value == eButtonTextAlignment.Left ? ContentAlignment.MiddleLeft
                    : value == eButtonTextAlignment.Right ? ContentAlignment.MiddleRight : ContentAlignment.MiddleCenter;
            }
        }

        public ButtonX()
        {
            TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        private void ShowImage()
        {
            base.Image = _image == null || _imageFixedSize.IsEmpty ? _image : new Bitmap(_image, _imageFixedSize);
        }
    }

    /// <summary>A label; texts with tags are shown as markup (bold, italic, line breaks, links).</summary>
    public class LabelX : Label
    {
        private StringAlignment _textAlignment = StringAlignment.Near;
        private StringAlignment _textLineAlignment = StringAlignment.Center;
        private List<MarkupText.Run> _layout;

        public LabelX()
        {
            SetStyle(ControlStyles.ResizeRedraw, true);
            TextAlign = ContentAlignment.MiddleLeft;
        }

        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public bool WordWrap { get; set; }
        public string Symbol { get; set; } = "";
        public int PaddingLeft { get { return Padding.Left; } set { Padding = new Padding(value, Padding.Top, Padding.Right, Padding.Bottom); } }
        public int PaddingRight { get { return Padding.Right; } set { Padding = new Padding(Padding.Left, Padding.Top, value, Padding.Bottom); } }
        public int PaddingTop { get { return Padding.Top; } set { Padding = new Padding(Padding.Left, value, Padding.Right, Padding.Bottom); } }
        public int PaddingBottom { get { return Padding.Bottom; } set { Padding = new Padding(Padding.Left, Padding.Top, Padding.Right, value); } }

        public StringAlignment TextAlignment
        {
            get { return _textAlignment; }
            set { _textAlignment = value; TextAlign = MarkupText.ToContentAlignment(_textAlignment, _textLineAlignment); }
        }

        public StringAlignment TextLineAlignment
        {
            get { return _textLineAlignment; }
            set { _textLineAlignment = value; TextAlign = MarkupText.ToContentAlignment(_textAlignment, _textLineAlignment); }
        }

        public event MarkupLinkClickEventHandler MarkupLinkClick;

        private bool IsMarkup { get { return MarkupText.HasMarkup(Text); } }

        protected override void OnTextChanged(EventArgs e)
        {
            _layout = null;
            base.OnTextChanged(e);
        }

        public override Size GetPreferredSize(Size proposedSize)
        {
            if (!IsMarkup) return base.GetPreferredSize(proposedSize);
            int width = MaximumSize.Width > 0 ? MaximumSize.Width : (proposedSize.Width > 1 && proposedSize.Width < 10000 ? proposedSize.Width : 10000);
            var size = MarkupText.Measure(Text, Font, width - Padding.Horizontal, null);
            return new Size(Math.Max(size.Width + Padding.Horizontal, MinimumSize.Width), size.Height + Padding.Vertical);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!IsMarkup) { base.OnPaint(e); return; }
            var area = new Rectangle(Padding.Left, Padding.Top, ClientSize.Width - Padding.Horizontal, ClientSize.Height - Padding.Vertical);
            _layout = new List<MarkupText.Run>();
            MarkupText.Measure(Text, Font, area.Width, _layout);
            foreach (var run in _layout)
            {
                var r = run.Bounds;
                r.Offset(area.Location);
                var color = run.HRef != null ? Color.Blue : (Enabled ? ForeColor : SystemColors.GrayText);
                TextRenderer.DrawText(e.Graphics, run.Text, run.Font, r.Location, color, TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_layout != null) Cursor = LinkAt(e.Location) != null ? Cursors.Hand : Cursors.Default;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var run = _layout == null ? null : LinkAt(e.Location);
            if (run != null) MarkupLinkClick?.Invoke(this, new MarkupLinkClickEventArgs(run.Text, run.HRef));
        }

        private MarkupText.Run LinkAt(Point p)
        {
            p.Offset(-Padding.Left, -Padding.Top);
            foreach (var run in _layout) if (run.HRef != null && run.Bounds.Contains(p)) return run;
            return null;
        }
    }

    /// <summary>Lays out the small markup of DotNetBar texts: &lt;b&gt;, &lt;i&gt;, &lt;u&gt;, &lt;br/&gt; and &lt;a href&gt;.</summary>
    internal static class MarkupText
    {
        internal class Run
        {
            public string Text;
            public Font Font;
            public string HRef;
            public Rectangle Bounds;
        }

        public static bool HasMarkup(string text)
        {
            return !string.IsNullOrEmpty(text) && System.Text.RegularExpressions.Regex.IsMatch(text, @"<\s*/?\s*(b|i|u|br|a|font|div|span|p)\b[^>]*>", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
        }

        public static ContentAlignment ToContentAlignment(StringAlignment h, StringAlignment v)
        {
            int col = (int)h, row = (int)v;
            var table = new[,]
            {
                { ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight },
                { ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight },
                { ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight }
            };
            return table[row, col];
        }

        /// <summary>Wraps the markup into the width; fills runs (when given) and returns the size used.</summary>
        public static Size Measure(string markup, Font baseFont, int width, List<Run> runs)
        {
            int x = 0, y = 0, lineHeight = baseFont.Height, maxWidth = 0;
            bool bold = false, italic = false, underline = false;
            string href = null;
            var fonts = new Dictionary<FontStyle, Font>();
            Font FontFor()
            {
                var style = (bold ? FontStyle.Bold : 0) | (italic ? FontStyle.Italic : 0) | (underline || href != null ? FontStyle.Underline : 0);
                if (!fonts.TryGetValue(style, out var f)) fonts[style] = f = style == FontStyle.Regular ? baseFont : new Font(baseFont, style);
                return f;
            }
            void NewLine() { x = 0; y += lineHeight; lineHeight = baseFont.Height; }
            var tokens = System.Text.RegularExpressions.Regex.Split(markup, @"(<[^>]*>)");
            foreach (var token in tokens)
            {
                if (token.Length == 0) continue;
                if (token.StartsWith("<") && token.EndsWith(">"))
                {
                    var tag = token.Trim('<', '>', ' ', '/').Split(' ')[0].ToLowerInvariant();
                    bool closing = token.StartsWith("</");
                    // The font and span tags fall through this switch, so their colour, size and
                    // face attributes change nothing in this stub, unlike DotNetBar's text markup,
                    // which applies them to the text they enclose.
                    switch (tag)
                    {
                        case "br": NewLine(); break;
                        case "b": bold = !closing; break;
                        case "i": italic = !closing; break;
                        case "u": underline = !closing; break;
                        case "a":
                            if (closing) href = null;
                            else
                            {
                                var m = System.Text.RegularExpressions.Regex.Match(token, "href\\s*=\\s*[\"']?([^\"'>]*)", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                                href = m.Success ? m.Groups[1].Value : "";
                            }
                            break;
                        case "p": case "div": if (x > 0) NewLine(); break;
                    }
                    continue;
                }
                var font = FontFor();
                var text = System.Net.WebUtility.HtmlDecode(token);
                foreach (var word in System.Text.RegularExpressions.Regex.Split(text, @"(?<=\s)"))
                {
                    if (word.Length == 0) continue;
                    var trimmed = word.TrimEnd();
                    var size = TextRenderer.MeasureText(trimmed.Length > 0 ? trimmed : " ", font, new Size(int.MaxValue, int.MaxValue), TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix);
                    if (trimmed.Length < word.Length)
                        size.Width += (word.Length - trimmed.Length) * TextRenderer.MeasureText("x x", font, new Size(int.MaxValue, int.MaxValue), TextFormatFlags.NoPadding).Width
                            - (word.Length - trimmed.Length) * TextRenderer.MeasureText("xx", font, new Size(int.MaxValue, int.MaxValue), TextFormatFlags.NoPadding).Width;
                    if (x > 0 && x + size.Width > width) NewLine();
                    runs?.Add(new Run { Text = word, Font = font, HRef = href, Bounds = new Rectangle(x, y, size.Width, size.Height) });
                    x += size.Width;
                    lineHeight = Math.Max(lineHeight, size.Height);
                    maxWidth = Math.Max(maxWidth, x);
                }
            }
            return new Size(maxWidth, y + (x > 0 ? lineHeight : 0));
        }
    }

    /// <summary>A panel that shows its text as a caption over its controls.</summary>
    public class PanelEx : Panel
    {
        public PanelEx() { SetStyle(ControlStyles.ResizeRedraw, true); }

        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get; } = new ItemStyle();

        [Browsable(true)]
        public override string Text { get { return base.Text; } set { base.Text = value; Invalidate(); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (string.IsNullOrEmpty(Text)) return;
            var flags = TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak
                | (Style.Alignment == StringAlignment.Center ? TextFormatFlags.HorizontalCenter : Style.Alignment == StringAlignment.Far ? TextFormatFlags.Right : TextFormatFlags.Left);
            TextRenderer.DrawText(e.Graphics, Text, Style.Font ?? Font, ClientRectangle, ForeColor, flags);
        }
    }

    /// <summary>A panel with a title bar that collapses it to the title and opens it again.</summary>
    public class ExpandablePanel : Panel
    {
        private bool _expanded = true;
        private Size _expandedSize;
        private int _titleHeight = 26;
        private string _titleText = "";

        public ExpandablePanel()
        {
            SetStyle(ControlStyles.ResizeRedraw, true);
            Padding = new Padding(0, _titleHeight, 0, 0);
        }

        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get; } = new ItemStyle();
        public ItemStyle TitleStyle { get; } = new ItemStyle();
        public eCollapseDirection CollapseDirection { get; set; } = eCollapseDirection.BottomToTop;
        public bool ExpandOnTitleClick { get; set; }
        public bool HideControlsWhenCollapsed { get; set; }
        /// <summary>
        /// AnimationTime only holds its value in this stub: Expanded resizes the panel at once,
        /// whereas DotNetBar's ExpandablePanel animates the collapse and expansion over that many
        /// milliseconds.
        /// </summary>
        public int AnimationTime { get; set; }

        public string TitleText
        {
            get { return _titleText; }
            set { _titleText = value ?? ""; Invalidate(); }
        }

        public int TitleHeight
        {
            get { return _titleHeight; }
            set { _titleHeight = value; Padding = new Padding(0, value, 0, 0); Invalidate(); }
        }

        private bool Horizontal
        {
            get { return CollapseDirection == eCollapseDirection.LeftToRight || CollapseDirection == eCollapseDirection.RightToLeft; }
        }

        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                if (!value)
                {
                    _expandedSize = Size;
                    Size = Horizontal ? new Size(TitleHeight, Height) : new Size(Width, TitleHeight);
                }
                else if (!_expandedSize.IsEmpty)
                    Size = Horizontal ? new Size(_expandedSize.Width, Height) : new Size(Width, _expandedSize.Height);
                if (HideControlsWhenCollapsed) foreach (Control c in Controls) c.Visible = value;
                Invalidate();
            }
        }

        private Rectangle TitleBounds { get { return new Rectangle(0, 0, Width, TitleHeight); } }

        private Rectangle ButtonBounds { get { return new Rectangle(Width - TitleHeight, 0, TitleHeight, TitleHeight); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var title = TitleBounds;
            var back = TitleStyle.BackColor1.Color.IsEmpty ? SystemColors.ActiveCaption : TitleStyle.BackColor1.Color;
            var fore = TitleStyle.ForeColor.Color.IsEmpty ? SystemColors.ActiveCaptionText : TitleStyle.ForeColor.Color;
            using (var b = new SolidBrush(back)) e.Graphics.FillRectangle(b, title);
            var text = new Rectangle(4, 0, Width - TitleHeight - 4, TitleHeight);
            TextRenderer.DrawText(e.Graphics, TitleText, TitleStyle.Font ?? Font, text, fore, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            TextRenderer.DrawText(e.Graphics, Expanded ? "\u25B2" : "\u25BC", Font, ButtonBounds, fore, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (ButtonBounds.Contains(e.Location) || (ExpandOnTitleClick && TitleBounds.Contains(e.Location)))
                Expanded = !Expanded;
        }
    }

    /// <summary>A splitter that also collapses and opens the control it belongs to when clicked.</summary>
    public class ExpandableSplitter : Splitter
    {
        private bool _expanded = true;
        private Point _down;

        public Control ExpandableControl { get; set; }
        public bool Expandable { get; set; } = true;
        public eSplitterStyle Style { get; set; }
        public Color BackColor2 { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public Color ExpandFillColor { get; set; }
        public eColorSchemePart ExpandFillColorSchemePart { get; set; }
        public Color ExpandLineColor { get; set; }
        public eColorSchemePart ExpandLineColorSchemePart { get; set; }
        public Color GripDarkColor { get; set; }
        public eColorSchemePart GripDarkColorSchemePart { get; set; }
        public Color GripLightColor { get; set; }
        public eColorSchemePart GripLightColorSchemePart { get; set; }
        public Color HotBackColor { get; set; }
        public Color HotBackColor2 { get; set; }
        public eColorSchemePart HotBackColorSchemePart { get; set; }
        public eColorSchemePart HotBackColor2SchemePart { get; set; }
        public Color HotExpandFillColor { get; set; }
        public eColorSchemePart HotExpandFillColorSchemePart { get; set; }
        public Color HotExpandLineColor { get; set; }
        public eColorSchemePart HotExpandLineColorSchemePart { get; set; }
        public Color HotGripDarkColor { get; set; }
        public eColorSchemePart HotGripDarkColorSchemePart { get; set; }
        public Color HotGripLightColor { get; set; }
        public eColorSchemePart HotGripLightColorSchemePart { get; set; }

        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                if (ExpandableControl != null) ExpandableControl.Visible = value;
                Invalidate();
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            _down = e.Location;
            if (Expanded) base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (Expanded) base.OnMouseUp(e);
            if (Expandable && Math.Abs(e.X - _down.X) < 3 && Math.Abs(e.Y - _down.Y) < 3) Expanded = !Expanded;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var r = ClientRectangle;
            bool vertical = Dock == DockStyle.Left || Dock == DockStyle.Right;
            var grip = vertical ? new Rectangle(r.X, r.Height / 2 - 20, r.Width, 40) : new Rectangle(r.Width / 2 - 20, r.Y, 40, r.Height);
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, grip);
        }
    }

    /// <summary>A button that picks a colour and shows it in its image.</summary>
    public class ColorPickerButton : Button
    {
        private Color _selectedColor = Color.Empty;

        public eButtonColor ColorTable { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public bool FocusCuesEnabled { get; set; } = true;
        public Rectangle SelectedColorImageRectangle { get; set; } = new Rectangle(2, 2, 12, 12);

        public Color SelectedColor
        {
            get { return _selectedColor; }
            set
            {
                if (_selectedColor == value) return;
                _selectedColor = value;
                Invalidate();
                SelectedColorChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler SelectedColorChanged;

        /// <summary>
        /// A click opens the Windows Forms colour dialog here and sets SelectedColor only when it
        /// returns OK, where DotNetBar's ColorPickerButton drops down a colour palette.
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
            using (var dlg = new ColorDialog { Color = SelectedColor, FullOpen = true })
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) SelectedColor = dlg.Color;
            base.OnClick(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var swatch = SelectedColorImageRectangle;
            var imageSize = Image?.Size ?? new Size(16, 16);
            swatch.Offset(4, (Height - imageSize.Height) / 2);
            using (var b = new SolidBrush(_selectedColor.IsEmpty ? BackColor : _selectedColor))
                e.Graphics.FillRectangle(b, swatch);
            e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, swatch);
        }
    }
}
