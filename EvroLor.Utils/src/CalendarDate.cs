using System;
using System.Collections.Generic;
using System.Linq;
using EvroLor.UserManagement;

namespace EvroLor.Utils
{
    /// <summary>
    /// A named date of a date list: a holiday of a region, a day of a date bar or of a project.
    /// CalendarDateType tells how the date of a given year is found: FIXED_DATE, ROTATION,
    /// RELATED_TO_EASTER, RELATED_TO_OTHER_HOLIDAY or COMPLEX.
    /// </summary>
    [Serializable]
    public class CalendarDate : IComparable<CalendarDate>
    {
        public CalendarDate()
        {
            Name = string.Empty;
            CalendarDateType = "FIXED_DATE";
            VacationSubtractionValue = 1;
        }

        public ulong ID { get; set; }
        public string Name { get; set; }
        public DateTime DateValue { get; set; }
        public string CalendarDateType { get; set; }
        public int OffsetDays { get; set; }
        public int SwitchWeekDay1 { get; set; }
        public int OffsetDaysSWD1 { get; set; }
        public int SwitchWeekDay2 { get; set; }
        public int OffsetDaysSWD2 { get; set; }
        public int CalendarWeekOffset { get; set; }
        public int ComplexMonth { get; set; }

        /// <summary>
        /// The holiday that the date is counted from; an empty one (ID 0) where there is none, as
        /// the dates that the absence manager loads hold.
        /// </summary>
        public CalendarDate RelatedCalendarDate
        {
            get { return related ?? new CalendarDate(); }
            set { related = value; }
        }

        private CalendarDate related;

        /// <summary>
        /// Leave that a working day on this date costs: 1 (no holiday), 0.5 (half holiday) or 0
        /// (holiday).
        /// </summary>
        public decimal VacationSubtractionValue { get; set; }

        public string CalendarDateTypeName
        {
            get
            {
                switch (CalendarDateType)
                {
                    case "ROTATION": return "Rotation";
                    case "RELATED_TO_EASTER": return "Related to Easter";
                    case "RELATED_TO_OTHER_HOLIDAY": return "Related to other holiday";
                    case "COMPLEX": return "Complex";
                    default: return "Fixed date";
                }
            }
        }

        public string IsVacationLabel
        {
            get { return VacationSubtractionValue == 0 ? "Yes" : VacationSubtractionValue == 1 ? "No" : "Half day"; }
        }

        /// <summary>
        /// The date this holiday falls on in the given year.
        /// </summary>
        public DateTime GetHolidayValue(int year)
        {
            switch (CalendarDateType)
            {
                case "RELATED_TO_EASTER":
                    return EasterSunday(year).AddDays(OffsetDays);
                case "RELATED_TO_OTHER_HOLIDAY":
                    return related == null ? InYear(year) : related.GetHolidayValue(year).AddDays(OffsetDays);
                case "ROTATION":
                    DateTime d = InYear(year);
                    if (OffsetDaysSWD1 != 0 && (int)d.DayOfWeek == SwitchWeekDay1)
                        return d.AddDays(OffsetDaysSWD1);
                    if (OffsetDaysSWD2 != 0 && (int)d.DayOfWeek == SwitchWeekDay2)
                        return d.AddDays(OffsetDaysSWD2);
                    return d;
                case "COMPLEX":
                    return ComplexDate(year).AddDays(OffsetDaysSWD1);
                default:
                    return InYear(year);
            }
        }

        /// <summary>
        /// The n-th SwitchWeekDay1 of ComplexMonth (counted from its end when n is negative), or
        /// the n-th one after the related holiday (before it when n is negative).
        /// </summary>
        private DateTime ComplexDate(int year)
        {
            DayOfWeek wd = (DayOfWeek)SwitchWeekDay1;
            int n = CalendarWeekOffset == 0 ? 1 : CalendarWeekOffset;
            if (ComplexMonth > 0)
            {
                if (n > 0)
                {
                    DateTime first = new DateTime(year, ComplexMonth, 1);
                    return first.AddDays(((int)wd - (int)first.DayOfWeek + 7) % 7 + 7 * (n - 1));
                }
                DateTime last = new DateTime(year, ComplexMonth, DateTime.DaysInMonth(year, ComplexMonth));
                return last.AddDays(-(((int)last.DayOfWeek - (int)wd + 7) % 7) + 7 * (n + 1));
            }
            DateTime anchor = related == null ? InYear(year) : related.GetHolidayValue(year);
            if (n > 0)
                return anchor.AddDays(((int)wd - (int)anchor.DayOfWeek + 6) % 7 + 1 + 7 * (n - 1));
            return anchor.AddDays(-(((int)anchor.DayOfWeek - (int)wd + 6) % 7 + 1) + 7 * (n + 1));
        }

        /// <summary>
        /// Dates sort by their day (the year print sorts a region's holidays and the vacation
        /// periods so).
        /// </summary>
        public int CompareTo(CalendarDate other)
        {
            return DateValue.CompareTo(other.DateValue);
        }

        private DateTime InYear(int year)
        {
            int day = Math.Min(DateValue.Day, DateTime.DaysInMonth(year, DateValue.Month));
            return new DateTime(year, DateValue.Month, day);
        }

        /// <summary>
        /// Easter Sunday of the Gregorian calendar.
        /// </summary>
        public static DateTime EasterSunday(int year)
        {
            int a = year % 19, b = year / 100, c = year % 100, d = b / 4, e = b % 4;
            int f = (b + 8) / 25, g = (b - f + 1) / 3, h = (19 * a + b - d - g + 15) % 30;
            int i = c / 4, k = c % 4, l = (32 + 2 * e + 2 * i - h - k) % 7, m = (a + 11 * h + 22 * l) / 451;
            int month = (h + l - 7 * m + 114) / 31, day = (h + l - 7 * m + 114) % 31 + 1;
            return new DateTime(year, month, day);
        }
    }

    [Serializable]
    public class CalendarDateList : List<CalendarDate>
    {
        public CalendarDateList()
        {
        }

        public CalendarDateList(IEnumerable<CalendarDate> dates) : base(dates)
        {
        }
    }

    /// <summary>
    /// A run of consecutive days of a date list that carry the same name.
    /// </summary>
    [Serializable]
    public class CalendarDateRange
    {
        public CalendarDateRange(CalendarDate startDate, CalendarDate endDate)
        {
            StartDate = startDate;
            EndDate = endDate;
        }

        public CalendarDate StartDate { get; set; }
        public CalendarDate EndDate { get; set; }
    }

    /// <summary>
    /// DateList.dateListTypeID: 1 holidays of a country or region, 2 date bar, the others date
    /// bars of their origin.
    /// </summary>
    public enum DateListType
    {
        DEFAULT = 0,
        RegionCalendar = 1,
        Datebar = 2,
        USER = 3,
        Project = 4,
        QUARTER_DATELIST = 5,
        CalExtern = 6
    }

    /// <summary>
    /// A list of dates: a region's holidays (with the holidays of its parent region), a date bar
    /// or a project with its leader and members.
    /// </summary>
    [Serializable]
    public class Datelist
    {
        public Datelist()
        {
            DateListName = string.Empty;
            Dates = new CalendarDateList();
            Children = new DateListCollection();
            UserList = new UserList();
            // black on white, as the schema gives a new list
            ForeColor = System.Drawing.Color.Black.ToArgb();
            BackColor = System.Drawing.Color.White.ToArgb();
        }

        public Datelist(int dateListID, string dateListName) : this()
        {
            DateListID = dateListID;
            DateListName = dateListName;
        }

        public int DateListID { get; set; }
        public string DateListName { get; set; }
        public DateListType DateListType { get; set; }
        public CalendarDateList Dates { get; set; }
        public Datelist Parent { get; set; }
        public DateListCollection Children { get; set; }
        public int ForeColor { get; set; }
        public int BackColor { get; set; }
        public User Leader { get; set; }
        public UserList UserList { get; set; }

        /// <summary>
        /// The own dates followed by those of the parent lists.
        /// </summary>
        public CalendarDateList GetAllDates()
        {
            CalendarDateList all = new CalendarDateList(Dates);
            if (Parent != null)
                all.AddRange(Parent.GetAllDates());
            return all;
        }

        /// <summary>
        /// The dates grouped into runs of consecutive days with the same name, in date order.
        /// </summary>
        public List<CalendarDateRange> Ranges
        {
            get
            {
                List<CalendarDateRange> ranges = new List<CalendarDateRange>();
                CalendarDateRange current = null;
                foreach (CalendarDate cd in Dates.OrderBy(d => d.DateValue))
                {
                    if (current != null && current.StartDate.Name == cd.Name && current.EndDate.DateValue.Date.AddDays(1) == cd.DateValue.Date)
                        current.EndDate = cd;
                    else
                    {
                        current = new CalendarDateRange(cd, cd);
                        ranges.Add(current);
                    }
                }
                return ranges;
            }
        }

        public override string ToString()
        {
            return DateListName;
        }
    }

    [Serializable]
    public class DateListCollection : List<Datelist>
    {
        /// <summary>
        /// The lists with all their children, each parent before its children.
        /// </summary>
        public DateListCollection GetAllDateListsRecursive()
        {
            DateListCollection all = new DateListCollection();
            foreach (Datelist dl in this)
            {
                all.Add(dl);
                all.AddRange(dl.Children.GetAllDateListsRecursive());
            }
            return all;
        }
    }
}
