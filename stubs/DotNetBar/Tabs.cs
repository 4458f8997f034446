// Stand-in for DevComponents DotNetBar: the tab controls. TabControl builds on the Windows Forms
// tab control (each tab item's panel is a tab page); SuperTabControl shows its tabs and other items
// in a tool strip over the selected tab's panel. A click on a tab shows its panel.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>What the tab control needs of its tab items.</summary>
    internal interface ITabItem
    {
        string Text { get; }
        bool Visible { get; }
        Control AttachedControl { get; }
        void OnTabClick();
    }

    /// <summary>A Windows Forms tab control whose pages follow a list of tab items.</summary>
    public abstract class ItemTabControl : System.Windows.Forms.TabControl, ISupportInitialize
    {
        private int _pendingIndex = -1;
        private bool _initializing;

        protected ItemTabControl() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }

        internal abstract IList<ITabItem> TabItems { get; }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; RefreshPages(); }

        /// <summary>Shows the pages of the visible tab items, in their order.</summary>
        internal void RefreshPages()
        {
            if (_initializing) return;
            var selected = base.SelectedTab;
            var wanted = TabItems.Where(t => t.Visible && t.AttachedControl is TabPage).Select(t => (TabPage)t.AttachedControl).ToList();
            foreach (var page in TabPages.Cast<TabPage>().ToList())
                if (!wanted.Contains(page)) TabPages.Remove(page);
            for (int i = 0; i < wanted.Count; i++)
            {
                if (i < TabPages.Count && TabPages[i] == wanted[i]) continue;
                if (TabPages.Contains(wanted[i])) TabPages.Remove(wanted[i]);
                TabPages.Insert(i, wanted[i]);
            }
            foreach (var t in TabItems) if (t.AttachedControl is TabPage p) p.Text = t.Text;
            if (_pendingIndex >= 0 && _pendingIndex < TabItems.Count && TabItems[_pendingIndex].AttachedControl is TabPage pending && TabPages.Contains(pending))
            {
                base.SelectedTab = pending;
                _pendingIndex = -1;
            }
            else if (selected != null && TabPages.Contains(selected)) base.SelectedTab = selected;
        }

        internal ITabItem SelectedItem
        {
            get { var page = base.SelectedTab; return page == null ? null : TabItems.FirstOrDefault(t => t.AttachedControl == page); }
            set
            {
                if (value == null) return;
                if (value.AttachedControl is TabPage page && TabPages.Contains(page)) base.SelectedTab = page;
                else _pendingIndex = TabItems.IndexOf(value);
            }
        }

        /// <summary>The index of the selected tab among all tab items.</summary>
        public int SelectedTabIndex
        {
            get { var item = SelectedItem; return item == null ? -1 : TabItems.IndexOf(item); }
            set
            {
                if (value >= 0 && value < TabItems.Count) SelectedItem = TabItems[value];
                else _pendingIndex = value;
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            for (int i = 0; i < TabPages.Count; i++)
            {
                if (!GetTabRect(i).Contains(e.Location)) continue;
                TabItems.FirstOrDefault(t => t.AttachedControl == TabPages[i])?.OnTabClick();
                break;
            }
        }
    }

    /// <summary>The tabs of a TabControl.</summary>
    public class TabsCollection : CollectionBase
    {
        private readonly TabControl _owner;

        internal TabsCollection(TabControl owner) { _owner = owner; }

        public int Add(TabItem tab) { return List.Add(tab); }

        protected override void OnInsertComplete(int index, object value)
        {
            ((TabItem)value).Parent = _owner;
            _owner.RefreshPages();
        }

        protected override void OnRemoveComplete(int index, object value) { _owner.RefreshPages(); }
        protected override void OnClearComplete() { _owner.RefreshPages(); }
    }

    public class TabControl : ItemTabControl
    {
        public TabControl() { Tabs = new TabsCollection(this); }

        public TabsCollection Tabs { get; }
        /// <summary>
        /// CanReorderTabs, SelectedTabFont, Style, TabLayoutType and ThemeAware are only stored in
        /// this stub and change neither the look nor the behavior of the tabs. In DotNetBar they
        /// control tab dragging, fonts and layout.
        /// </summary>
        public bool CanReorderTabs { get; set; }
        public Font SelectedTabFont { get; set; }
        public eTabStripStyle Style { get; set; }
        public eTabLayoutType TabLayoutType { get; set; }
        public bool ThemeAware { get; set; }

        internal override IList<ITabItem> TabItems { get { return Tabs.Cast<ITabItem>().ToList(); } }

        public new TabItem SelectedTab
        {
            get { return (TabItem)SelectedItem; }
            set { SelectedItem = value; }
        }
    }

    /// <summary>A tab of a TabControl; its AttachedControl is the panel it shows.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public class TabItem : Component, ITabItem
    {
        private string _text = "";
        private bool _visible = true;
        private Control _attached;

        public TabItem() { }
        public TabItem(IContainer container) { container?.Add(this); }

        public string Name { get; set; } = "";
        /// <summary>
        /// Image and BackColor are only stored. Tabs here are plain Windows Forms tabs that show
        /// their text alone, unlike DotNetBar, which draws a tab's image and color.
        /// </summary>
        public Image Image { get; set; }
        public Color BackColor { get; set; } = Color.Empty;
        internal TabControl Parent { get; set; }

        public string Text
        {
            get { return _text; }
            set { _text = value ?? ""; if (_attached is TabPage p) p.Text = _text; }
        }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; Parent?.RefreshPages(); }
        }

        public Control AttachedControl
        {
            get { return _attached; }
            set { _attached = value; if (value is TabPage p) p.Text = _text; Parent?.RefreshPages(); }
        }

        public bool IsSelected { get { return Parent != null && Parent.SelectedTab == this; } }

        public event EventHandler Click;

        void ITabItem.OnTabClick() { Click?.Invoke(this, EventArgs.Empty); }
    }

    /// <summary>The page of a TabControl tab.</summary>
    public class TabControlPanel : TabPage
    {
        /// <summary>
        /// Style and ColorSchemeStyle are only stored and do not change how the page is drawn in
        /// this stub.
        /// </summary>
        public ItemStyle Style { get; } = new ItemStyle();
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public TabItem TabItem { get; set; }
    }

    /// <summary>The close and menu boxes of a SuperTabControl's strip.</summary>
    public class SuperTabControlBox : BaseItem
    {
        /// <summary>
        /// These boxes are never put in the strip here, so no close or menu buttons appear.
        /// DotNetBar shows them as buttons on the tab strip.
        /// </summary>
        public BaseItem CloseBox { get; } = new BaseItem();
        public BaseItem MenuBox { get; } = new BaseItem();
    }

    /// <summary>A strip of tabs and other items (buttons, labels) over the panel of the selected tab.</summary>
    public class SuperTabControl : Control, ISupportInitialize
    {
        private readonly ToolStrip _strip = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.None, AutoSize = false };
        private SuperTabItem _selected;
        private int _pendingIndex = -1;
        private bool _initializing;

        public SuperTabControl()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Tabs = new SubItemsCollection(this);
            Tabs.Changed += (s, e) =>
            {
                foreach (var tab in Tabs.Items.OfType<SuperTabItem>()) tab.TabControl = this;
                RecalcLayout();
            };
            Controls.Add(_strip);
            _strip.Height = _strip.PreferredSize.Height;
        }

        /// <summary>The area under the strip, where docked panels go.</summary>
        public override Rectangle DisplayRectangle
        {
            get { return new Rectangle(0, _strip.Height, ClientSize.Width, Math.Max(0, ClientSize.Height - _strip.Height)); }
        }

        public SubItemsCollection Tabs { get; }
        public SuperTabControlBox ControlBox { get; } = new SuperTabControlBox();
        /// <summary>
        /// Only stored: tabs cannot be dragged to a new place in this stub, unlike DotNetBar.
        /// </summary>
        public bool ReorderTabsEnabled { get; set; }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; RecalcLayout(); }

        public SuperTabItem SelectedTab
        {
            get { return _selected; }
            set
            {
                if (value == null || !Tabs.Items.Contains(value)) return;
                _selected = value;
                ShowSelected();
                value.OnSelected();
            }
        }

        /// <summary>The index of the selected tab among the strip's items, or -1.</summary>
        public int SelectedTabIndex
        {
            get { return _selected == null ? -1 : Tabs.Items.ToList().IndexOf(_selected); }
            set
            {
                var items = Tabs.Items.ToList();
                if (value >= 0 && value < items.Count && items[value] is SuperTabItem tab) SelectedTab = tab;
                else _pendingIndex = value;
            }
        }

        /// <summary>Builds the strip again from the tabs and items.</summary>
        public void RecalcLayout()
        {
            if (_initializing) return;
            _strip.SuspendLayout();
            BaseItem.ClearViews(_strip.Items);
            BaseItem.FillViews(_strip.Items, Tabs.Items, false);
            _strip.ResumeLayout();
            if (_pendingIndex >= 0) { int index = _pendingIndex; _pendingIndex = -1; SelectedTabIndex = index; }
            if (_selected == null) SelectedTab = Tabs.Items.OfType<SuperTabItem>().FirstOrDefault(t => t.Visible);
            ShowSelected();
        }

        private void ShowSelected()
        {
            foreach (var tab in Tabs.Items.OfType<SuperTabItem>())
            {
                tab.ShowChecked(tab == _selected);
                if (tab.AttachedControl == null) continue;
                if (tab.AttachedControl.Parent != this) Controls.Add(tab.AttachedControl);
                tab.AttachedControl.Dock = DockStyle.Fill;
                tab.AttachedControl.Visible = tab == _selected;
            }
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            _strip.Bounds = new Rectangle(0, 0, Width, _strip.Height);
        }
    }

    /// <summary>A tab of a SuperTabControl; its AttachedControl is the panel it shows.</summary>
    public class SuperTabItem : BaseItem
    {
        private Control _attached;

        internal SuperTabControl TabControl { get; set; }
        public Image Image { get; set; }
        public bool GlobalItem { get; set; }

        public Control AttachedControl
        {
            get { return _attached; }
            set { _attached = value; TabControl?.RecalcLayout(); }
        }

        public new bool Visible
        {
            get { return base.Visible; }
            set
            {
                base.Visible = value;
                if (_attached != null && !value) _attached.Visible = false;
                // hiding the selected tab selects the first visible one
                if (!value && IsSelected) TabControl.SelectedTab = TabControl.Tabs.Items.OfType<SuperTabItem>().FirstOrDefault(t => t.Visible);
            }
        }

        public bool IsSelected { get { return TabControl != null && TabControl.SelectedTab == this; } }

        public event EventHandler GotFocus;

        internal void OnSelected() { GotFocus?.Invoke(this, EventArgs.Empty); }

        internal void ShowChecked(bool selected)
        {
            foreach (var v in Views.OfType<ToolStripButton>()) v.Checked = selected;
        }

        protected override void OnClick(EventArgs e)
        {
            if (TabControl != null) TabControl.SelectedTab = this;
            base.OnClick(e);
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            // The image is read only when RecalcLayout rebuilds the strip, so setting Image later
            // shows on the tab only after the next rebuild. DotNetBar updates the tab at once.
            var button = new ToolStripButton { Image = Image, Checked = IsSelected, DisplayStyle = ToolStripItemDisplayStyle.ImageAndText };
            button.Click += (s, e) => RaiseClick();
            return button;
        }
    }

    public class SuperTabControlPanel : Panel
    {
        public SuperTabItem TabItem { get; set; }
    }
}
