/*
 * Holds the settings of a calendar entry series as settable properties on top of
 * CalendarEntrySerial, with no logic of its own. The counters start at 1, WeekDaySelect starts at
 * Monday, DayList starts as an empty list and the enum properties start at their zero value.
 */
using System;
using System.Collections.Generic;
using EvroLor.Utils;

namespace Evrolor.Common.Core.Serie
{
    public class CalendarEntrySeriaDefinition : CalendarEntrySerial
    {
        public CalendarEntryDayTime CalDayTime { get; set; }

        public int NumEveryDay { get; set; } = 1;

        public int NumEveryXWeek { get; set; } = 1;

        public List<DayOfWeek> DayList { get; set; } = new List<DayOfWeek>();

        /// <summary>
        /// Unlike the counters beside it, MonthDay has no initializer and starts at 0.
        /// </summary>
        public int MonthDay { get; set; }

        public int NumMonthDay { get; set; } = 1;

        public int NumMonthX { get; set; } = 1;

        public DayOfWeek WeekDaySelect { get; set; } = DayOfWeek.Monday;

        public int NumMonthXByWeekDay { get; set; } = 1;

        public SerienMusterEnum SerienMuster { get; set; }

        public EveryDayEnum EveryDay { get; set; }

        public EndDateTypCalculateEnum EndDateTypCalculate { get; set; }

        public OnMonthlyByEnum OnMonthlyBy { get; set; }

        public ulong? Userid { get; set; }
    }
}
