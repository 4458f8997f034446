// Stand-in for DevComponents DotNetBar: bars, the context menu bar and the ribbon. Each shows
// its items through a Windows Forms ToolStrip; the ribbon's tabs switch its panels.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>A tool or status bar showing its items in a tool strip.</summary>
    public class Bar : Control, ISupportInitialize
    {
        private bool _dirty = true;
        private readonly List<BaseItem> _hooked = new List<BaseItem>();
        private eBarType _barType;
        internal ToolStrip Strip;

        public Bar()
        {
            Items = new SubItemsCollection(this);
            Items.Changed += (s, e) => Rebuild();
            Strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, CanOverflow = false, Stretch = true };
            Controls.Add(Strip);
        }

        public SubItemsCollection Items { get; }
        public bool AntiAlias { get; set; }
        /// <summary>The kind of bar; a status bar lays its items out as a status strip.</summary>
        public eBarType BarType
        {
            get { return _barType; }
            set
            {
                _barType = value;
                if (value != eBarType.StatusBar || Strip is StatusStrip) return;
                Controls.Remove(Strip);
                Strip.Dispose();
                Strip = new StatusStrip { Dock = DockStyle.Fill, SizingGrip = false };
                Controls.Add(Strip);
                Rebuild();
            }
        }
        /// <summary>
        /// Stored only: this stub always hides the strip's grip and always stretches it, whatever
        /// is set here, while DotNetBar draws the chosen grab handle on the bar.
        /// </summary>
        public eGrabHandleStyle GrabHandleStyle { get; set; }
        public bool Stretch { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public eDockSide DockSide { get; set; }
        public string LicenseKey { get; set; }

        public void BeginInit() { }
        public void EndInit() { Rebuild(); }

        /// <summary>Lays the items out again.</summary>
        public void RecalcLayout()
        {
            Rebuild();
            PerformLayout();
        }

        private void Rebuild()
        {
            _dirty = true;
            if (IsHandleCreated) BeginInvoke((Action)BuildIfDirty);
        }

        private void BuildIfDirty()
        {
            if (!_dirty || IsDisposed) return;
            _dirty = false;
            foreach (var item in _hooked) item.StructureChanged -= Item_StructureChanged;
            _hooked.Clear();
            Strip.SuspendLayout();
            BaseItem.ClearViews(Strip.Items);
            BaseItem.FillViews(Strip.Items, Items.Items, false);
            Strip.ResumeLayout();
            foreach (var item in Items.Items) { item.StructureChanged += Item_StructureChanged; _hooked.Add(item); }
        }

        private void Item_StructureChanged(object sender, EventArgs e) { Rebuild(); }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            BuildIfDirty();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            if (IsHandleCreated) BuildIfDirty();
            base.OnLayout(levent);
        }
    }

    /// <summary>Holds the items that the code opens as context menus (ButtonItem.PopupMenu); not shown itself.</summary>
    public class ContextMenuBar : Bar
    {
        protected override void SetVisibleCore(bool value) { base.SetVisibleCore(false); }
    }

    /// <summary>A group of a ribbon panel: its items, in rows, over a title.</summary>
    public class RibbonBar : Bar
    {
        private const int TitleHeight = 18;

        public RibbonBar()
        {
            Strip.Dock = DockStyle.None;
            Strip.AutoSize = false;
            Strip.LayoutStyle = ToolStripLayoutStyle.Flow;
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            ArrangeStrip();
        }

        /// <summary>A control that the bar hosts shows over its item strip.</summary>
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control != Strip) e.Control.BringToFront();
        }

        /// <summary>The items flow in rows over the title.</summary>
        private void ArrangeStrip()
        {
            Strip.Bounds = new Rectangle(0, 2, Math.Max(0, Width - 2), Math.Max(0, Height - 2 - (TitleVisible ? TitleHeight : 0)));
        }

        public bool AlwaysDisplayKeyAccelerators { get; set; }
        /// <summary>
        /// Stored only: in this stub the items just wrap in rows and may be clipped, whereas
        /// DotNetBar collapses a ribbon bar into a single overflow button when this is on and space
        /// runs out.
        /// </summary>
        public bool AutoOverflowEnabled { get; set; }
        public bool ContainerControlProcessDialogKey { get; set; }
        public bool TitleVisible { get; set; } = true;
        public eVerticalItemsAlignment VerticalItemAlignment { get; set; }
        /// <summary>
        /// These styles are created but never read: the stub paints only a plain separator line and
        /// a grey title, not the styled background and title that DotNetBar draws from them.
        /// </summary>
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle BackgroundMouseOverStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyleMouseOver { get; } = new ElementStyle();

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var r = ClientRectangle;
            e.Graphics.DrawLine(SystemPens.ControlDark, r.Right - 1, r.Top + 2, r.Right - 1, r.Bottom - 2);
            if (!TitleVisible) return;
            var title = new Rectangle(0, r.Bottom - TitleHeight, r.Width, TitleHeight);
            TextRenderer.DrawText(e.Graphics, Text, Font, title, SystemColors.GrayText,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }
    }

    /// <summary>The page of a ribbon tab; it holds ribbon bars.</summary>
    public class RibbonPanel : Panel
    {
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ElementStyle Style { get; } = new ElementStyle();
        public ElementStyle StyleMouseDown { get; } = new ElementStyle();
        public ElementStyle StyleMouseOver { get; } = new ElementStyle();
        public RibbonTabItem RibbonTabItem { get; internal set; }
    }

    /// <summary>A tab of a ribbon; clicking it shows its panel.</summary>
    public class RibbonTabItem : ButtonItem
    {
        private RibbonPanel _panel;

        public RibbonPanel Panel
        {
            get { return _panel; }
            set { _panel = value; if (value != null) value.RibbonTabItem = this; }
        }

        protected override void OnClick(EventArgs e)
        {
            Checked = true;
            base.OnClick(e);
        }
    }

    /// <summary>The texts a ribbon shows in its own menus.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class RibbonLocalization
    {
        public string MaximizeRibbonText { get; set; } = "&Maximize the Ribbon";
        public string MinimizeRibbonText { get; set; } = "Mi&nimize the Ribbon";
        public string QatAddItemText { get; set; } = "&Add to Quick Access Toolbar";
        public string QatCustomizeMenuLabel { get; set; } = "<b>Customize Quick Access Toolbar</b>";
        public string QatCustomizeText { get; set; } = "&Customize Quick Access Toolbar...";
        public string QatDialogAddButton { get; set; } = "&Add >>";
        public string QatDialogCancelButton { get; set; } = "Cancel";
        public string QatDialogCaption { get; set; } = "Customize Quick Access Toolbar";
        public string QatDialogCategoriesLabel { get; set; } = "&Choose commands from:";
        public string QatDialogOkButton { get; set; } = "OK";
        public string QatDialogPlacementCheckbox { get; set; } = "&Place Quick Access Toolbar below the Ribbon";
        public string QatDialogRemoveButton { get; set; } = "&Remove";
        public string QatPlaceAboveRibbonText { get; set; } = "&Place Quick Access Toolbar above the Ribbon";
        public string QatPlaceBelowRibbonText { get; set; } = "&Place Quick Access Toolbar below the Ribbon";
        public string QatRemoveItemText { get; set; } = "&Remove from Quick Access Toolbar";
    }

    public enum eQatLayout { Normal, Bottom }

    /// <summary>The ribbon: a strip of tabs and buttons over the panel of the selected tab.</summary>
    public class RibbonControl : Control
    {
        private readonly ToolStrip _strip;
        private readonly List<BaseItem> _hooked = new List<BaseItem>();
        private bool _dirty = true;
        private bool _expanded = true;
        private int _expandedHeight;

        public RibbonControl()
        {
            Items = new SubItemsCollection(this);
            QuickToolbarItems = new SubItemsCollection(this);
            Items.Changed += (s, e) => Rebuild();
            QuickToolbarItems.Changed += (s, e) => Rebuild();
            _strip = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.None, AutoSize = true, CanOverflow = false };
            Controls.Add(_strip);
        }

        public SubItemsCollection Items { get; }
        public SubItemsCollection QuickToolbarItems { get; }
        public RibbonLocalization SystemText { get; } = new RibbonLocalization();
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public bool CaptionVisible { get; set; }
        /// <summary>
        /// Stored only: this stub shows no key tips, whereas the DotNetBar ribbon shows key tips
        /// over its items when the Alt key is pressed.
        /// </summary>
        public Font KeyTipsFont { get; set; }
        /// <summary>
        /// Stored only: this stub always puts the quick access items at the left of the tab strip,
        /// ahead of the tabs, and cannot move them below the ribbon as DotNetBar does.
        /// </summary>
        public eQatLayout QatLayout { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public int TabGroupHeight { get; set; }
        public string LicenseKey { get; set; }

        public event EventHandler<LocalizeEventArgs> LocalizeString;

        /// <summary>Whether the panels show; collapsed, only the tab strip stays.</summary>
        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                if (!value)
                {
                    _expandedHeight = Height;
                    Height = _strip.PreferredSize.Height;
                }
                else if (_expandedHeight > 0) Height = _expandedHeight;
                ArrangeParts();
            }
        }

        public RibbonTabItem SelectedRibbonTabItem
        {
            get { return Items.Items.OfType<RibbonTabItem>().FirstOrDefault(t => t.Checked); }
            set { if (value != null) value.Checked = true; }
        }

        private string Localize(string key, string text)
        {
            var e = new LocalizeEventArgs(key, text);
            LocalizeString?.Invoke(this, e);
            return e.Handled ? e.LocalizedValue : text;
        }

        private void Rebuild()
        {
            _dirty = true;
            if (IsHandleCreated) BeginInvoke((Action)BuildIfDirty);
        }

        private void BuildIfDirty()
        {
            if (!_dirty || IsDisposed) return;
            _dirty = false;
            foreach (var item in _hooked)
            {
                item.StructureChanged -= Item_StructureChanged;
                if (item is RibbonTabItem t) t.CheckedChanged -= Tab_CheckedChanged;
            }
            _hooked.Clear();
            _strip.SuspendLayout();
            BaseItem.ClearViews(_strip.Items);
            foreach (var qat in QuickToolbarItems.Items.OfType<QatCustomizeItem>())
            {
                // This stub's customize button only offers minimizing or maximizing the ribbon.
                // DotNetBar's customize menu also opens the customize dialog and moves the toolbar
                // above or below the ribbon, using the other SystemText strings that go unused
                // here.
                var button = new ToolStripDropDownButton("\u25BE") { Name = qat.Name, ShowDropDownArrow = false };
                button.ToolTipText = Localize(LocalizationKeys.QatCustomizeTooltip, "Customize Quick Access Toolbar");
                button.DropDownOpening += (s, e) =>
                {
                    button.DropDownItems.Clear();
                    var toggle = new ToolStripMenuItem((Expanded ? SystemText.MinimizeRibbonText : SystemText.MaximizeRibbonText).Replace("&", ""));
                    toggle.Click += (s2, e2) => Expanded = !Expanded;
                    button.DropDownItems.Add(toggle);
                };
                _strip.Items.Add(button);
            }
            BaseItem.FillViews(_strip.Items, QuickToolbarItems.Items.Where(i => !(i is QatCustomizeItem)), false);
            BaseItem.FillViews(_strip.Items, Items.Items, false);
            _strip.ResumeLayout();
            foreach (var item in Items.Items)
            {
                item.StructureChanged += Item_StructureChanged;
                if (item is RibbonTabItem t) t.CheckedChanged += Tab_CheckedChanged;
                _hooked.Add(item);
            }
            if (SelectedRibbonTabItem == null)
            {
                var first = Items.Items.OfType<RibbonTabItem>().FirstOrDefault(t => t.Visible);
                if (first != null) first.Checked = true;
            }
            ArrangeParts();
        }

        private void Item_StructureChanged(object sender, EventArgs e) { Rebuild(); }

        private void Tab_CheckedChanged(object sender, EventArgs e)
        {
            var tab = (RibbonTabItem)sender;
            if (tab.Checked)
            {
                foreach (var other in Items.Items.OfType<RibbonTabItem>())
                    if (other != tab && other.Checked) other.Checked = false;
                if (!Expanded) Expanded = true;
            }
            ArrangeParts();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            BuildIfDirty();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            if (IsHandleCreated) BuildIfDirty();
            base.OnLayout(levent);
            ArrangeParts();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            ArrangeParts();
        }

        /// <summary>Puts the tab strip on top and the selected tab's panel under it.</summary>
        private void ArrangeParts()
        {
            int stripHeight = _strip.PreferredSize.Height;
            _strip.Bounds = new Rectangle(0, 0, Width, stripHeight);
            var selected = SelectedRibbonTabItem;
            foreach (var panel in Controls.OfType<RibbonPanel>())
            {
                panel.Dock = DockStyle.None;
                panel.Bounds = new Rectangle(0, stripHeight, Width, Math.Max(0, Height - stripHeight));
                panel.Visible = Expanded && selected != null && selected.Panel == panel;
            }
        }
    }
}
