using System;
using System.Collections.Generic;
using System.Linq;

namespace EvroLor.Utils
{
    /// <summary>
    /// Day of a working week as the database stores it: DayOfWeek + 1, with 0 for the uniform
    /// value that stands for all working days.
    /// </summary>
    public enum WorkWeekDay
    {
        allWeek = 0,
        Sunday = 1,
        Monday = 2,
        Tuesday = 3,
        Wednesday = 4,
        Thursday = 5,
        Friday = 6,
        Saturday = 7
    }

    /// <summary>
    /// One working day of a weekly pattern with its work time in minutes.
    /// </summary>
    [Serializable]
    public class WorkDay
    {
        public WorkDay()
        {
        }

        public WorkDay(WorkWeekDay weekDay, decimal workTime)
        {
            WeekDay = weekDay;
            WorkTime = workTime;
        }

        public WorkWeekDay WeekDay { get; set; }

        /// <summary>
        /// Work time in minutes.
        /// </summary>
        public decimal WorkTime { get; set; }

        /// <summary>
        /// The DayOfWeek of this day; allWeek has none.
        /// </summary>
        public DayOfWeek? DayOfWeek
        {
            get { return WeekDay == WorkWeekDay.allWeek ? (DayOfWeek?)null : (DayOfWeek)((int)WeekDay - 1); }
        }
    }

    /// <summary>
    /// Weekly working pattern of a user or an organisational unit.
    /// </summary>
    [Serializable]
    public class WorkDayList : List<WorkDay>
    {
        /// <summary>
        /// The days of the week that have work time.
        /// </summary>
        public List<DayOfWeek> WeekDays
        {
            get { return this.Where(wd => wd.DayOfWeek.HasValue && wd.WorkTime > 0).Select(wd => wd.DayOfWeek.Value).Distinct().ToList(); }
        }

        /// <summary>
        /// Work time in minutes on the given day of the week, 0 on a free day.
        /// </summary>
        public decimal WorkTimeOnDay(DayOfWeek day)
        {
            WorkDay wd = Find(w => w.DayOfWeek == day);
            return wd == null ? 0 : wd.WorkTime;
        }
    }
}
