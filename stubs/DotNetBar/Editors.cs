// Stand-in for DevComponents DotNetBar's editors (namespaces DevComponents.Editors and
// DevComponents.Editors.DateTimeAdv): the combo box entry and the date input, which builds on the
// Windows Forms date picker and adds the empty value (DateTime.MinValue) of the original.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;

namespace DevComponents.Editors
{
    public enum eDateTimePickerFormat { Long, Short, ShortTime, LongTime }

    /// <summary>An entry of a combo box: a text with a value.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public class ComboItem : Component
    {
        public ComboItem() { }
        public ComboItem(string text) { Text = text; }

        public string Text { get; set; } = "";
        public object Value { get; set; }
        public object Tag { get; set; }

        public override string ToString() { return Text; }
    }
}

namespace DevComponents.Editors.DateTimeAdv
{
    public enum eDateTimeSelectorVisibility { DateSelector, TimeSelector, Both }

    /// <summary>The settings of the calendar that a date input opens.</summary>
    public class MonthCalendarItem
    {
        public DateTime[] AnnuallyMarkedDates { get; set; } = new DateTime[0];
        public DateTime[] MarkedDates { get; set; } = new DateTime[0];
        public DateTime[] MonthlyMarkedDates { get; set; } = new DateTime[0];
        public DayOfWeek[] WeeklyMarkedDays { get; set; } = new DayOfWeek[0];
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle CommandsBackgroundStyle { get; } = new ElementStyle();
        public ElementStyle NavigationBackgroundStyle { get; } = new ElementStyle();
        public Size CalendarDimensions { get; set; } = new Size(1, 1);
        public string Category { get; set; }
        public object CommandParameter { get; set; }
        public string[] DayNames { get; set; }
        public string Description { get; set; }
        public string Text { get; set; }
        public string Tooltip { get; set; }
        public object Tag { get; set; }
        public DateTime DisplayMonth { get; set; } = DateTime.Today;
        public DayOfWeek FirstDayOfWeek { get; set; } = DayOfWeek.Monday;
        public DateTime MinDate { get; set; } = DateTimePicker.MinimumDateTime;
        public DateTime MaxDate { get; set; } = DateTimePicker.MaximumDateTime;
        public bool ClearButtonVisible { get; set; }
        public bool TodayButtonVisible { get; set; }
    }

    /// <summary>A date input; DateTime.MinValue stands for "no date" where AllowEmptyState is set.</summary>
    public class DateTimeInput : DateTimePicker, ISupportInitialize
    {
        private bool _empty = true;
        private bool _allowEmptyState = true;
        private bool _internal;
        private DateTime _minDate = MinimumDateTime, _maxDate = MaximumDateTime;
        private bool _raising;
        private eDateTimePickerFormat _format = eDateTimePickerFormat.Short;

        public DateTimeInput()
        {
            base.Format = DateTimePickerFormat.Short;
            var menu = new ContextMenuStrip();
            menu.Opening += (s, e) =>
            {
                menu.Items.Clear();
                if (MonthCalendar.TodayButtonVisible || !AllowEmptyState)
                    menu.Items.Add(Localize(LocalizationKeys.MonthCalendarTodayButtonText, "Today"), null, (s2, e2) => Value = DateTime.Today);
                if (AllowEmptyState && (MonthCalendar.ClearButtonVisible || ButtonClear.Visible))
                    menu.Items.Add(Localize(LocalizationKeys.MonthCalendarClearButtonText, "Clear"), null, (s2, e2) => Value = DateTime.MinValue);
                e.Cancel = menu.Items.Count == 0;
            };
            ContextMenuStrip = menu;
            ShowFormat();
            // Mono's picker closes its month calendar without CloseUp: a date picked there fills the empty input
            var calendar = typeof(DateTimePicker).GetField("month_calendar", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)?.GetValue(this) as System.Windows.Forms.MonthCalendar;
            if (calendar != null) calendar.DateSelected += (s, e) => { if (_empty) Value = base.Value; };
        }

        /// <summary>Whether the input may be empty; a new input starts empty while this is set.</summary>
        public bool AllowEmptyState
        {
            get { return _allowEmptyState; }
            set
            {
                _allowEmptyState = value;
                if (!value && _empty) { _empty = false; ShowFormat(); }
            }
        }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public InputButtonSettings ButtonClear { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom2 { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonDropDown { get; } = new InputButtonSettings { Visible = true };
        public InputButtonSettings ButtonFreeText { get; } = new InputButtonSettings();
        public eDateTimeSelectorVisibility DateTimeSelectorVisibility { get; set; }
        public MonthCalendarItem MonthCalendar { get; } = new MonthCalendarItem();
        public eDotNetBarStyle Style { get; set; }
        public bool IsPopupCalendarOpen { get; set; }

        public event EventHandler<LocalizeEventArgs> LocalizeString;

        public void BeginInit() { }
        public void EndInit() { }

        private string Localize(string key, string text)
        {
            var e = new LocalizeEventArgs(key, text);
            LocalizeString?.Invoke(this, e);
            return e.Handled ? e.LocalizedValue : text;
        }

        public bool IsEmpty { get { return _empty; } }

        /// <summary>The date; DateTime.MinValue when empty.</summary>
        public new DateTime Value
        {
            get { return _empty ? DateTime.MinValue : base.Value; }
            set
            {
                if (value == DateTime.MinValue)
                {
                    if (_empty) return;
                    _empty = true;
                    ShowFormat();
                    RaiseValueChanged();
                    return;
                }
                bool wasEmpty = _empty;
                _empty = false;
                FitRange(value);
                ShowFormat();
                if (base.Value != value) base.Value = value;
                else if (wasEmpty) RaiseValueChanged();
            }
        }

        /// <summary>Empties the input without raising ValueChanged, so that picking the same date again raises it.</summary>
        public void ResetValue()
        {
            _empty = true;
            ShowFormat();
        }

        private void RaiseValueChanged()
        {
            _raising = true;
            try { OnValueChanged(EventArgs.Empty); } finally { _raising = false; }
        }

        /// <summary>The date as an object; null when empty.</summary>
        public object ValueObject
        {
            get { return _empty ? null : (object)base.Value; }
            set { Value = value == null ? DateTime.MinValue : Convert.ToDateTime(value); }
        }

        /// <summary>The first date the user may pick; a date that the program sets before it stays.</summary>
        public new DateTime MinDate
        {
            get { return _minDate; }
            set { _minDate = value; FitRange(_empty ? value : base.Value); }
        }

        /// <summary>The last date the user may pick; a date that the program sets after it stays.</summary>
        public new DateTime MaxDate
        {
            get { return _maxDate; }
            set { _maxDate = value; FitRange(_empty ? value : base.Value); }
        }

        /// <summary>The picker's range: MinDate to MaxDate, widened to hold the value.</summary>
        private void FitRange(DateTime value)
        {
            DateTime min = value < _minDate ? value : _minDate, max = value > _maxDate ? value : _maxDate;
            _internal = true;
            try
            {
                if (min > base.MaxDate) { base.MaxDate = max; base.MinDate = min; }
                else { base.MinDate = min; base.MaxDate = max; }
            }
            finally { _internal = false; }
        }

        public new eDateTimePickerFormat Format
        {
            get { return _format; }
            set { _format = value; ShowFormat(); }
        }

        /// <summary>Shows the chosen format, or a blank text while the value is empty; the picker's new format
        /// gives it a new window, which takes the focus back.</summary>
        private void ShowFormat()
        {
            bool focused = Focused;
            _internal = true;
            try
            {
                // the empty input keeps its day at midnight, so that a day picked or typed into it carries no time
                if (_empty) { base.Value = base.Value.Date; base.Format = DateTimePickerFormat.Custom; base.CustomFormat = " "; return; }
                switch (_format)
                {
                    case eDateTimePickerFormat.Long: base.Format = DateTimePickerFormat.Long; break;
                    case eDateTimePickerFormat.ShortTime:
                    case eDateTimePickerFormat.LongTime: base.Format = DateTimePickerFormat.Time; break;
                    default: base.Format = DateTimePickerFormat.Short; break;
                }
            }
            finally { _internal = false; if (focused && !Focused) Focus(); }
        }

        protected override void OnValueChanged(EventArgs eventargs)
        {
            if (_internal) return;
            if (_empty && !_raising)
            {
                // the user picked a date in the empty input
                _empty = false;
                ShowFormat();
            }
            base.OnValueChanged(eventargs);
        }

        protected override void OnDropDown(EventArgs eventargs)
        {
            IsPopupCalendarOpen = true;
            base.OnDropDown(eventargs);
        }

        protected override void OnCloseUp(EventArgs eventargs)
        {
            IsPopupCalendarOpen = false;
            if (_empty) Value = base.Value;
            base.OnCloseUp(eventargs);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (AllowEmptyState && (e.KeyCode == Keys.Delete || e.KeyCode == Keys.Back))
            {
                Value = DateTime.MinValue;
                e.Handled = true;
                return;
            }
            if (_empty && (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down || e.KeyCode == Keys.Left || e.KeyCode == Keys.Right))
                Fill(e.KeyCode == Keys.Up || e.KeyCode == Keys.Down);
            base.OnKeyDown(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (_empty && char.IsDigit(e.KeyChar)) Fill(true);
            base.OnKeyPress(e);
        }

        /// <summary>Fills the empty input with its day, so that keys work on it as on a filled one; a key that
        /// changes the chosen part finds the first part chosen, as the right arrow chooses it.</summary>
        private void Fill(bool chooseFirstPart)
        {
            Value = base.Value;
            if (chooseFirstPart) base.OnKeyDown(new KeyEventArgs(Keys.Right));
        }
    }
}
