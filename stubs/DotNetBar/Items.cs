// Stand-in for DevComponents DotNetBar: the bar items (buttons, check boxes, labels, text and
// combo boxes, containers ...). Each item is shown through Windows Forms tool strip items that
// the bars and menus create from it; clicks on them raise the item's own events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevComponents.Editors;

namespace DevComponents.DotNetBar
{
    /// <summary>The items of a bar, a menu or a container item.</summary>
    public class SubItemsCollection : CollectionBase
    {
        private readonly object _owner;

        public SubItemsCollection(object owner) { _owner = owner; }

        internal event EventHandler Changed;

        public BaseItem this[int index] { get { return (BaseItem)List[index]; } }

        public int Add(BaseItem item) { return List.Add(item); }

        public void AddRange(BaseItem[] items) { foreach (var i in items) List.Add(i); }

        public void Remove(BaseItem item) { if (List.Contains(item)) List.Remove(item); }

        internal IEnumerable<BaseItem> Items { get { return InnerList.Cast<BaseItem>(); } }

        protected override void OnInsertComplete(int index, object value)
        {
            var item = (BaseItem)value;
            item.Parent = _owner as BaseItem;
            item.OwnerCollection = this;
            OnChanged();
        }

        protected override void OnRemoveComplete(int index, object value)
        {
            var item = (BaseItem)value;
            if (item.OwnerCollection == this) { item.Parent = null; item.OwnerCollection = null; }
            OnChanged();
        }

        protected override void OnClearComplete() { OnChanged(); }

        internal void OnChanged()
        {
            Changed?.Invoke(this, EventArgs.Empty);
            (_owner as BaseItem)?.OnStructureChanged();
        }
    }

    /// <summary>The base of every bar item.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public class BaseItem : Component
    {
        private string _text = "";
        private bool _visible = true;
        private bool _enabled = true;
        private string _tooltip = "";
        internal readonly List<ToolStripItem> Views = new List<ToolStripItem>();

        public BaseItem()
        {
            SubItems = new SubItemsCollection(this);
        }

        public string Name { get; set; } = "";
        public object Tag { get; set; }
        public bool BeginGroup { get; set; }
        public bool CanCustomize { get; set; } = true;
        public bool Stretch { get; set; }
        public eItemAlignment ItemAlignment { get; set; }
        public AccessibleRole AccessibleRole { get; set; }
        public string Category { get; set; } = "";
        public string Description { get; set; } = "";
        public eDotNetBarStyle Style { get; set; }
        public SubItemsCollection SubItems { get; }
        public BaseItem Parent { get; internal set; }
        internal SubItemsCollection OwnerCollection { get; set; }

        public virtual string Text
        {
            get { return _text; }
            set { _text = value ?? ""; foreach (var v in Views) if (v.Text != _text) v.Text = _text; OnTextChanged(); }
        }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; foreach (var v in Views) v.Available = value; }
        }

        public bool Enabled
        {
            get { return _enabled; }
            set { _enabled = value; foreach (var v in Views) v.Enabled = value; }
        }

        public string Tooltip
        {
            get { return _tooltip; }
            set { _tooltip = value ?? ""; foreach (var v in Views) v.ToolTipText = _tooltip; }
        }

        public event EventHandler Click;
        public event EventHandler MouseEnter;
        internal event EventHandler TextChanged;
        internal event EventHandler StructureChanged;

        internal void RaiseClick() { OnClick(EventArgs.Empty); }

        protected virtual void OnClick(EventArgs e) { Click?.Invoke(this, e); }

        protected virtual void OnTextChanged() { TextChanged?.Invoke(this, EventArgs.Empty); }

        internal void OnStructureChanged()
        {
            StructureChanged?.Invoke(this, EventArgs.Empty);
            Parent?.OnStructureChanged();
        }

        /// <summary>The tool strip items that show this item in a bar or, with inMenu, in a menu.</summary>
        internal virtual IEnumerable<ToolStripItem> CreateViews(bool inMenu)
        {
            var view = CreateView(inMenu);
            if (view == null) yield break;
            Attach(view);
            yield return view;
        }

        internal virtual ToolStripItem CreateView(bool inMenu) { return null; }

        /// <summary>Links a view to the item: common properties, clicks and the mouse.</summary>
        internal void Attach(ToolStripItem view)
        {
            Views.Add(view);
            view.Name = Name;
            view.Text = Text;
            view.Available = Visible;
            view.Enabled = Enabled;
            view.ToolTipText = Tooltip;
            view.Tag = this;
            view.MouseEnter += (s, e) => MouseEnter?.Invoke(this, EventArgs.Empty);
            view.Disposed += (s, e) => Views.Remove(view);
            if (ItemAlignment == eItemAlignment.Far) view.Alignment = ToolStripItemAlignment.Right;
        }

        /// <summary>Fills a tool strip collection with the views of the given items.</summary>
        internal static void FillViews(ToolStripItemCollection target, IEnumerable<BaseItem> items, bool inMenu)
        {
            foreach (var item in items)
            {
                var views = item.CreateViews(inMenu).ToList();
                if (views.Count == 0) continue;
                if (item.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                foreach (var v in views) target.Add(v);
            }
        }

        /// <summary>Shows the sub items in a drop-down that is filled again each time it opens.</summary>
        internal void BindDropDown(ToolStripDropDownItem view)
        {
            FillViews(view.DropDownItems, SubItems.Items, true);
            view.DropDownOpening += (s, e) =>
            {
                ClearViews(view.DropDownItems);
                FillViews(view.DropDownItems, SubItems.Items, true);
            };
        }

        internal static void ClearViews(ToolStripItemCollection items)
        {
            foreach (var v in items.Cast<ToolStripItem>().ToList())
            {
                items.Remove(v);
                (v.Tag as BaseItem)?.Views.Remove(v);
                // A hosted control may belong to the form (ControlContainerItem): it is let go, not disposed.
                if (v is ToolStripControlHost host) host.Control.Parent = null;
                else v.Dispose();
            }
        }

        /// <summary>Shows the sub items as a context menu at a point on the screen.</summary>
        internal void Popup(Point screenLocation)
        {
            var menu = new ContextMenuStrip();
            FillViews(menu.Items, SubItems.Items, true);
            menu.Closed += (s, e) => menu.BeginInvoke((Action)menu.Dispose);
            menu.Show(screenLocation);
        }

        public override string ToString() { return Text; }
    }

    /// <summary>A button in a bar or a menu; its sub items open as a drop-down.</summary>
    public class ButtonItem : BaseItem
    {
        private bool _checked;
        private Image _image;

        public bool Checked
        {
            get { return _checked; }
            set
            {
                if (_checked == value) return;
                _checked = value;
                foreach (var v in Views)
                {
                    if (v is ToolStripButton b) b.Checked = value;
                    else if (v is ToolStripMenuItem m) m.Checked = value;
                }
                OnCheckedChanged();
            }
        }

        public Image Image
        {
            get { return _image; }
            set { _image = value; foreach (var v in Views) v.Image = ViewImage; }
        }

        public Size ImageFixedSize { get; set; } = Size.Empty;
        public eImagePosition ImagePosition { get; set; }
        public eButtonStyle ButtonStyle { get; set; }
        public eButtonColor ColorTable { get; set; }
        public bool AutoExpandOnClick { get; set; }
        public bool AutoCollapseOnClick { get; set; } = true;
        public bool FontBold { get; set; }
        public bool HotFontBold { get; set; }
        public Color HotForeColor { get; set; } = Color.Empty;
        public int SubItemsExpandWidth { get; set; }
        public bool FocusCuesEnabled { get; set; } = true;
        public bool UseVisualStyleBackColor { get; set; }
        public Point PopupLocation { get; set; }
        public bool ShowSubItems { get; set; } = true;
        public int ImagePaddingHorizontal { get; set; }
        public int ImagePaddingVertical { get; set; }
        public eHotTrackingStyle HotTrackingStyle { get; set; }

        internal event EventHandler CheckedChanged;

        protected virtual void OnCheckedChanged() { CheckedChanged?.Invoke(this, EventArgs.Empty); }

        /// <summary>Opens the sub items as a menu at the given point on the screen.</summary>
        public void PopupMenu(Point screenLocation) { Popup(screenLocation); }

        /// <summary>Draws attention to the button by flashing it count times; with 0 while it stays visible.</summary>
        public void Pulse(int count)
        {
            var timer = new Timer { Interval = 250 };
            int ticks = count * 2;
            timer.Tick += (s, e) =>
            {
                foreach (var v in Views) if (v is ToolStripButton b) b.Checked = !b.Checked;
                if ((count > 0 && --ticks <= 0) || (count <= 0 && (!Visible || Views.Count == 0)))
                {
                    timer.Dispose();
                    foreach (var v in Views) if (v is ToolStripButton b) b.Checked = Checked;
                }
            };
            timer.Start();
        }

        internal Image ViewImage
        {
            get
            {
                if (_image == null || ImageFixedSize.IsEmpty) return _image;
                return new Bitmap(_image, ImageFixedSize);
            }
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            ToolStripItem view;
            if (inMenu)
            {
                var m = new ToolStripMenuItem { Checked = Checked };
                if (SubItems.Count > 0) BindDropDown(m);
                view = m;
            }
            else if (SubItems.Count > 0)
            {
                ToolStripDropDownItem d;
                if (AutoExpandOnClick) d = new ToolStripDropDownButton { ShowDropDownArrow = ShowSubItems };
                else
                {
                    var split = new ToolStripSplitButton();
                    split.ButtonClick += (s, e) => RaiseClick();
                    d = split;
                }
                BindDropDown(d);
                view = d;
            }
            else view = new ToolStripButton { Checked = Checked };
            view.Image = ViewImage;
            if (!ImageFixedSize.IsEmpty) view.ImageScaling = ToolStripItemImageScaling.None;
            view.DisplayStyle = Image != null && string.IsNullOrEmpty(Text) ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText;
            switch (ImagePosition)
            {
                case eImagePosition.Top: view.TextImageRelation = TextImageRelation.ImageAboveText; break;
                case eImagePosition.Bottom: view.TextImageRelation = TextImageRelation.TextAboveImage; break;
                case eImagePosition.Right: view.TextImageRelation = TextImageRelation.TextBeforeImage; break;
            }
            if (FontBold) view.Font = new Font(view.Font, FontStyle.Bold);
            if (!(view is ToolStripSplitButton))
                view.Click += (s, e) => { if (!(view is ToolStripDropDownButton)) RaiseClick(); };
            return view;
        }
    }

    /// <summary>The application button of a ribbon; its sub items form the file menu.</summary>
    public class Office2007StartButton : ButtonItem
    {
        public Office2007StartButton() { AutoExpandOnClick = true; }
    }

    /// <summary>A check box (or radio button) in a bar or a menu.</summary>
    public class CheckBoxItem : BaseItem
    {
        private bool _checked;

        public eCheckBoxStyle CheckBoxStyle { get; set; }

        public bool Checked
        {
            get { return _checked; }
            set
            {
                if (_checked == value) return;
                _checked = value;
                foreach (var v in Views)
                {
                    if (v is ToolStripMenuItem m) m.Checked = value;
                    else if (v is ToolStripControlHost h && h.Control is CheckBox c) c.Checked = value;
                    else if (v is ToolStripControlHost r && r.Control is RadioButton rb) rb.Checked = value;
                }
                if (value && CheckBoxStyle == eCheckBoxStyle.RadioButton && OwnerCollection != null)
                {
                    foreach (var other in OwnerCollection.Items.OfType<CheckBoxItem>())
                        if (other != this && other.CheckBoxStyle == eCheckBoxStyle.RadioButton) other.Checked = false;
                }
                CheckedChanged?.Invoke(this, new CheckBoxChangeEventArgs(this));
            }
        }

        public event CheckBoxChangeEventHandler CheckedChanged;

        internal override ToolStripItem CreateView(bool inMenu)
        {
            if (inMenu)
            {
                var m = new ToolStripMenuItem { Checked = Checked };
                m.Click += (s, e) =>
                {
                    Checked = CheckBoxStyle == eCheckBoxStyle.RadioButton || !Checked;
                    RaiseClick();
                };
                return m;
            }
            ButtonBase box;
            if (CheckBoxStyle == eCheckBoxStyle.RadioButton)
            {
                var rb = new RadioButton { Checked = Checked, AutoCheck = false };
                rb.Click += (s, e) => { Checked = true; RaiseClick(); };
                box = rb;
            }
            else
            {
                var cb = new CheckBox { Checked = Checked, AutoCheck = false };
                cb.Click += (s, e) => { Checked = !Checked; RaiseClick(); };
                box = cb;
            }
            box.AutoSize = true;
            box.Text = Text;
            box.Size = box.GetPreferredSize(Size.Empty);
            // In a bar the box takes the bar's font, and its host keeps the box's size: it is fitted to its whole caption again.
            box.FontChanged += (s, e) => box.Size = box.GetPreferredSize(Size.Empty);
            return new ToolStripControlHost(box);
        }
    }

    /// <summary>A text (and image) in a bar or a menu.</summary>
    public class LabelItem : BaseItem
    {
        private Image _image;

        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public eBorderSide BorderSide { get; set; }
        public eBorderType BorderType { get; set; }
        public int Height { get; set; }
        public int Width { get; set; }
        public int ImageIndex { get; set; } = -1;

        public Image Image
        {
            get { return _image; }
            set { _image = value; foreach (var v in Views) v.Image = value; }
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var label = new ToolStripStatusLabel { Image = Image, Spring = Stretch };
            if (!BackColor.IsEmpty) label.BackColor = BackColor;
            if (!ForeColor.IsEmpty) label.ForeColor = ForeColor;
            if (Width > 0 || Height > 0) { label.AutoSize = false; label.Size = new Size(Math.Max(Width, 1), Math.Max(Height, 20)); }
            label.Click += (s, e) => RaiseClick();
            return label;
        }
    }

    /// <summary>A text box in a bar.</summary>
    public class TextBoxItem : BaseItem
    {
        public int TextBoxWidth { get; set; } = 64;
        public Color WatermarkColor { get; set; } = SystemColors.GrayText;

        public event KeyEventHandler KeyDown;
        public event KeyEventHandler KeyUp;

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var box = new ToolStripTextBox { AutoSize = false, Width = TextBoxWidth };
            box.TextChanged += (s, e) => { if (box.Text != Text) SetTextFromView(box.Text); };
            box.KeyDown += (s, e) => KeyDown?.Invoke(this, e);
            box.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
            return box;
        }

        private void SetTextFromView(string text) { base.Text = text; }
    }

    /// <summary>A combo box in a bar; also an entry of a combo box list.</summary>
    public class ComboBoxItem : BaseItem
    {
        private int _selectedIndex = -1;

        public ComboBoxItem() { Items = new ArrayList(); }
        public ComboBoxItem(string name, string text) : this() { Name = name; Text = text; }

        public ArrayList Items { get; }
        public int DropDownHeight { get; set; }

        public int SelectedIndex
        {
            get { return _selectedIndex; }
            set
            {
                if (value < -1 || value >= Items.Count) throw new ArgumentOutOfRangeException(nameof(value));
                if (_selectedIndex == value) return;
                _selectedIndex = value;
                foreach (var v in Views.OfType<ToolStripComboBox>()) if (v.SelectedIndex != value) v.SelectedIndex = value;
            }
        }

        public object SelectedItem
        {
            get { return _selectedIndex >= 0 && _selectedIndex < Items.Count ? Items[_selectedIndex] : null; }
            set { SelectedIndex = value == null ? -1 : Items.IndexOf(value); }
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var box = new ToolStripComboBox { Width = 120, DropDownStyle = ComboBoxStyle.DropDownList };
            if (DropDownHeight > 0) box.DropDownHeight = DropDownHeight;
            foreach (var i in Items) box.Items.Add(i);
            box.SelectedIndex = _selectedIndex < box.Items.Count ? _selectedIndex : -1;
            box.DropDown += (s, e) =>
            {
                if (box.Items.Count == Items.Count) return;
                box.Items.Clear();
                foreach (var i in Items) box.Items.Add(i);
            };
            box.SelectedIndexChanged += (s, e) => { if (box.SelectedIndex >= 0) SelectedIndex = box.SelectedIndex; };
            return box;
        }
    }

    /// <summary>Groups items; in a bar or menu its items stand in line with the others.</summary>
    public class ItemContainer : BaseItem
    {
        public eOrientation LayoutOrientation { get; set; }
        public Size FixedSize { get; set; }
        public Size MinimumSize { get; set; }
        public int ItemSpacing { get; set; }
        public eVerticalItemsAlignment VerticalItemAlignment { get; set; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyle { get; } = new ElementStyle();

        internal override IEnumerable<ToolStripItem> CreateViews(bool inMenu)
        {
            var target = new ToolStrip().Items;
            FillViews(target, SubItems.Items, inMenu);
            var list = target.Cast<ToolStripItem>().ToList();
            target.Clear();
            return list;
        }
    }

    public class GalleryContainer : ItemContainer
    {
        public bool EnableGalleryPopup { get; set; } = true;
        public bool MultiLine { get; set; }
        public bool PopupUsesStandardScrollbars { get; set; } = true;
    }

    /// <summary>Shows a Windows Forms control inside a bar.</summary>
    public class ControlContainerItem : BaseItem
    {
        public Control Control { get; set; }
        public bool AllowItemResize { get; set; } = true;
        public eMenuVisibility MenuVisibility { get; set; }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            if (Control == null || Views.Count > 0) return null;
            Control.Parent = null;
            var size = Control.AutoSize ? Control.PreferredSize : Control.Size;
            return new ToolStripControlHost(Control) { AutoSize = false, Size = size };
        }
    }

    /// <summary>A slider (track bar) in a bar.</summary>
    public class SliderItem : BaseItem
    {
        private int _value;

        public int Maximum { get; set; } = 100;

        public int Value
        {
            get { return _value; }
            set
            {
                value = Math.Max(0, Math.Min(Maximum, value));
                if (_value == value) return;
                _value = value;
                foreach (var v in Views.OfType<ToolStripControlHost>()) ((TrackBar)v.Control).Value = value;
                ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler ValueChanged;

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var bar = new TrackBar { Maximum = Maximum, Value = Math.Min(Maximum, Value), TickStyle = TickStyle.None, Width = 136, AutoSize = false, Height = 24 };
            bar.ValueChanged += (s, e) => Value = bar.Value;
            return new ToolStripControlHost(bar);
        }
    }

    /// <summary>A button that picks a colour.</summary>
    public class ColorPickerDropDown : ButtonItem
    {
        private Color _selectedColor = Color.Empty;

        public ePopupAnimation PopupAnimation { get; set; }

        public Color SelectedColor
        {
            get { return _selectedColor; }
            set
            {
                if (_selectedColor == value) return;
                _selectedColor = value;
                foreach (var v in Views) v.Image = Swatch();
                SelectedColorChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler SelectedColorChanged;

        private Image Swatch()
        {
            var bmp = new Bitmap(16, 16);
            using (var g = Graphics.FromImage(bmp))
            using (var b = new SolidBrush(_selectedColor.IsEmpty ? Color.Transparent : _selectedColor))
            {
                g.FillRectangle(b, 0, 0, 16, 16);
                g.DrawRectangle(Pens.Gray, 0, 0, 15, 15);
            }
            return bmp;
        }

        protected override void OnClick(EventArgs e)
        {
            using (var dlg = new ColorDialog { Color = SelectedColor, FullOpen = true })
                if (dlg.ShowDialog() == DialogResult.OK) SelectedColor = dlg.Color;
            base.OnClick(e);
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var view = base.CreateView(inMenu);
            view.Image = Swatch();
            view.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
            return view;
        }
    }

    /// <summary>A turning progress indicator in a bar.</summary>
    public class CircularProgressItem : BaseItem
    {
        public int Diameter { get; set; } = 24;
        private bool IsRunning { get; set; }

        public void Start()
        {
            IsRunning = true;
            foreach (var v in Views.OfType<ToolStripProgressBar>()) v.Style = ProgressBarStyle.Marquee;
        }

        public void Stop()
        {
            IsRunning = false;
            foreach (var v in Views.OfType<ToolStripProgressBar>()) v.Style = ProgressBarStyle.Blocks;
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            return new ToolStripProgressBar { Style = IsRunning ? ProgressBarStyle.Marquee : ProgressBarStyle.Blocks, Width = Diameter * 2 };
        }
    }

    /// <summary>An on/off switch in a bar.</summary>
    public class SwitchButtonItem : BaseItem
    {
        internal override ToolStripItem CreateView(bool inMenu)
        {
            var box = new CheckBox { Appearance = Appearance.Button, AutoSize = true, Text = "OFF" };
            box.CheckedChanged += (s, e) => box.Text = box.Checked ? "ON" : "OFF";
            return new ToolStripControlHost(box);
        }
    }

    /// <summary>The customise entry of a quick access toolbar; it shows nothing of its own.</summary>
    public class QatCustomizeItem : BaseItem
    {
    }
}
