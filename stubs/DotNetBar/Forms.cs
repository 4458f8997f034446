// Stand-in for DevComponents DotNetBar: the office forms (plain Windows Forms forms here) and the
// wizard, which shows one page at a time with Back, Next, Finish, Cancel and Help buttons.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>
    /// Office forms here are plain Windows Forms forms, and EnableGlass is only stored. The wizard
    /// keeps its pages in a collection that reports each insert and remove back to it, so that it
    /// adds the page as a child control and hides it unless it is the first. Selecting a page shows
    /// only that page, then updates the buttons and the layout: pages sit between a header of
    /// HeaderHeight and a 46-pixel footer that holds the buttons. Next and Back move one page only
    /// when no handler cancels or changes the page itself.
    /// </summary>
    public class Office2007Form : Form
    {
        public bool EnableGlass { get; set; }
    }

    public class OfficeForm : Office2007Form { }

    public class Office2007RibbonForm : Office2007Form { }

    /// <summary>The pages of a wizard, in their order.</summary>
    public class WizardPageCollection : CollectionBase
    {
        private readonly Wizard _owner;

        internal WizardPageCollection(Wizard owner) { _owner = owner; }

        internal WizardPage this[int index] { get { return (WizardPage)List[index]; } }
        public void AddRange(WizardPage[] pages) { foreach (var p in pages) List.Add(p); }
        internal bool Contains(WizardPage page) { return List.Contains(page); }
        internal int IndexOf(WizardPage page) { return List.IndexOf(page); }

        protected override void OnInsertComplete(int index, object value) { _owner.PageAdded((WizardPage)value); }
        protected override void OnRemoveComplete(int index, object value) { _owner.PageRemoved((WizardPage)value); }
    }

    /// <summary>One page of a wizard.</summary>
    public class WizardPage : Panel
    {
        public bool AntiAlias { get; set; }
        public ElementStyle Style { get; } = new ElementStyle();
        public ElementStyle StyleMouseDown { get; } = new ElementStyle();
        public ElementStyle StyleMouseOver { get; } = new ElementStyle();
    }

    /// <summary>A wizard: header, the selected page, and a row of buttons that switch the pages.</summary>
    public class Wizard : Control
    {
        private const int FooterHeight = 46;
        private readonly Button _back = new Button { Text = "< Back", Size = new Size(75, 23) };
        private readonly Button _next = new Button { Text = "Next >", Size = new Size(75, 23) };
        private readonly Button _finish = new Button { Text = "Finish", Size = new Size(75, 23) };
        private readonly Button _cancel = new Button { Text = "Cancel", Size = new Size(75, 23) };
        private readonly Button _help = new Button { Text = "Help", Size = new Size(75, 23) };
        private WizardPage _selected;

        public Wizard()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
            WizardPages = new WizardPageCollection(this);
            foreach (var b in new[] { _back, _next, _finish, _cancel, _help }) Controls.Add(b);
            _back.Click += (s, e) => Back();
            _next.Click += (s, e) => Next();
            _finish.Click += (s, e) => Raise(FinishButtonClick);
            _cancel.Click += (s, e) => Raise(CancelButtonClick);
        }

        public WizardPageCollection WizardPages { get; }
        public eWizardStyle ButtonStyle { get; set; }
        public ElementStyle HeaderStyle { get; } = new ElementStyle();
        public ElementStyle FooterStyle { get; } = new ElementStyle();
        public Font HeaderCaptionFont { get; set; }
        public Font HeaderDescriptionFont { get; set; }
        public int HeaderDescriptionIndent { get; set; } = 16;
        public bool HeaderDescriptionVisible { get; set; } = true;
        public int HeaderTitleIndent { get; set; } = 16;
        public Image HeaderImage { get; set; }
        public eWizardTitleImageAlignment HeaderImageAlignment { get; set; }
        public string LicenseKey { get; set; }

        public int HeaderHeight { get; set; } = 60;

        public bool HelpButtonVisible { get { return _help.Visible; } set { _help.Visible = value; ArrangeParts(); } }
        public int FinishButtonTabIndex { get { return _finish.TabIndex; } set { _finish.TabIndex = value; } }

        public event CancelEventHandler NextButtonClick;
        public event CancelEventHandler BackButtonClick;
        public event CancelEventHandler FinishButtonClick;
        public event CancelEventHandler CancelButtonClick;

        public WizardPage SelectedPage
        {
            get { return _selected; }
            set
            {
                if (value == null || !WizardPages.Contains(value)) return;
                _selected = value;
                foreach (WizardPage p in WizardPages) p.Visible = p == value;
                UpdateButtons();
                ArrangeParts();
                Invalidate();
            }
        }

        public int SelectedPageIndex
        {
            get { return _selected == null ? -1 : WizardPages.IndexOf(_selected); }
            set { if (value >= 0 && value < WizardPages.Count) SelectedPage = WizardPages[value]; }
        }

        internal void PageAdded(WizardPage page)
        {
            Controls.Add(page);
            if (_selected == null) SelectedPage = page;
            else page.Visible = false;
            UpdateButtons();
            ArrangeParts();
        }

        internal void PageRemoved(WizardPage page)
        {
            Controls.Remove(page);
            if (_selected == page) { _selected = null; if (WizardPages.Count > 0) SelectedPage = WizardPages[0]; }
            UpdateButtons();
        }

        /// <summary>Asks the handlers, then goes to the next page.</summary>
        public void Next()
        {
            int index = SelectedPageIndex;
            if (index < 0 || index >= WizardPages.Count - 1) return;
            var e = new CancelEventArgs();
            NextButtonClick?.Invoke(this, e);
            if (!e.Cancel && !IsDisposed && SelectedPageIndex == index) SelectedPageIndex = index + 1;
        }

        /// <summary>Asks the handlers, then goes back to the previous page.</summary>
        public void Back()
        {
            int index = SelectedPageIndex;
            if (index <= 0) return;
            var e = new CancelEventArgs();
            BackButtonClick?.Invoke(this, e);
            if (!e.Cancel && !IsDisposed && SelectedPageIndex == index) SelectedPageIndex = index - 1;
        }

        private void Raise(CancelEventHandler handler) { handler?.Invoke(this, new CancelEventArgs()); }

        /// <summary>Back from the second page on, Next up to the last but one, Finish on the last.</summary>
        private void UpdateButtons()
        {
            int index = SelectedPageIndex, last = WizardPages.Count - 1;
            _back.Enabled = index > 0;
            _next.Enabled = index >= 0 && index < last;
            _finish.Enabled = index == last;
            foreach (var b in new[] { _back, _next, _finish, _cancel }) b.ForeColor = b.Enabled ? SystemColors.ControlText : SystemColors.GrayText;
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            ArrangeParts();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            ArrangeParts();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            ArrangeParts();
        }

        /// <summary>Puts the pages between header and footer and the buttons into the footer.</summary>
        private void ArrangeParts()
        {
            var pageBounds = new Rectangle(0, HeaderHeight, Width, Math.Max(0, Height - HeaderHeight - FooterHeight));
            foreach (WizardPage p in WizardPages)
            {
                p.Dock = DockStyle.None;
                p.Anchor = AnchorStyles.Top | AnchorStyles.Left;
                p.Bounds = pageBounds;
            }
            int x = Width - 8, y = Height - FooterHeight + (FooterHeight - 23) / 2;
            foreach (var b in new[] { _help, _cancel, _finish, _next, _back })
            {
                if (!b.Visible && b == _help) continue;
                x -= b.Width + (b == _cancel || b == _finish ? 8 : 2);
                b.Location = new Point(x, y);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var header = new Rectangle(0, 0, Width, HeaderHeight);
            e.Graphics.FillRectangle(SystemBrushes.Window, header);
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, Width, HeaderHeight - 1);
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - FooterHeight, Width, Height - FooterHeight);
            if (HeaderImage != null)
            {
                int imageX = HeaderImageAlignment == eWizardTitleImageAlignment.Left ? 4 : Width - HeaderImage.Width - 4;
                e.Graphics.DrawImage(HeaderImage, imageX, Math.Max(0, (HeaderHeight - HeaderImage.Height) / 2));
            }
        }
    }
}
