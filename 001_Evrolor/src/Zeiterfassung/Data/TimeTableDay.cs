/*
 * Collects one user's day: the week-rule target time, holidays with multipliers, calendar entries
 * that are work or absence, and the recorded time stamps. Planned time comes from
 * CalculatePlannedWorkTime, which scales the week-rule time half-day by half-day and then adds or
 * subtracts fixed-length and start/end entries. Actual time comes from
 * TimeTableEntryUtil.AggregateTimeForType over TimeStamps, and an open interval is extended to now
 * only when Date is today. Every derived property is recomputed on each read from the lists and
 * WeekRuleWorkTime.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Evrolor.Zeiterfassung.Data.Interfaces;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    public class TimeTableDay : IHyperlinkObject
    {
        [DataMember]
        public DateTimeOffset Date { get; set; }

        [DataMember]
        public User User { get; set; }

        [DataMember]
        public TimeSpan WeekRuleWorkTime { get; set; }

        public bool IsWeekRuleWorkDay
        {
            get { return this.WeekRuleWorkTime.TotalSeconds > 0; }
        }

        [DataMember]
        public TimeSpan RegularWorkTime
        {
            // The smallest holiday multiplier wins, defaulting to 1; with 8h week-rule time and
            // holidays of 0.5 and 0 the result is 0h, and with only the 0.5 holiday it is 4h.
            get { return TimeSpan.FromSeconds(this.WeekRuleWorkTime.TotalSeconds * this.Holidays.Select(hd => hd.Multiplier).DefaultIfEmpty(1).Min()); }
        }

        public bool IsRegularWorkDay
        {
            get { return this.RegularWorkTime.TotalSeconds > 0; }
        }


        [DataMember]
        public TimeSpan AccountPlannedWorkTime
        {
            // Passing true leaves ZeDays and ZeTimeFromTo absences out of the half-day absence
            // check, so the account value can be higher than UserDisplayPlannedWorkTime, which
            // counts them.
            get { return this.CalculatePlannedWorkTime(IgnoreZeMod: true); }
        }

        [DataMember]
        public TimeSpan UserDisplayPlannedWorkTime
        {
            get { return this.CalculatePlannedWorkTime(IgnoreZeMod: false); }
        }

        /// <summary>
        /// Builds the planned time in three parts: the week-rule time scaled per half day, plus
        /// fixed-length entries, plus start/end entries, where work entries add and absences
        /// subtract.
        /// </summary>
        private TimeSpan CalculatePlannedWorkTime(bool IgnoreZeMod)
        {
            // get the datys planned hours by multipliers, default to 100% if none were set
            var WorkdayMultiplier = this.Holidays.Select(hd => hd.Multiplier).DefaultIfEmpty(1).Min();

            // separate the absences and working hours
            var absences = from ce in this.CalendarEntries where ((IgnoreZeMod ? (ce.Class != EventClass.ZeDays && ce.Class != EventClass.ZeTimeFromTo) : true) && !ce.IsWorkTime) select ce;
            var workHours = from ce in this.CalendarEntries where ce.IsWorkTime select ce;

            // check if we have to account for full and/or half day absences
            var morningOffToday = workHours.Any(ce => ce.TimeType == EventTimeTypes.MorningEntry || ce.TimeType == EventTimeTypes.AllDay);
            // Despite the names, both flags come from work entries; an AllDay work entry sets
            // both.
            var afternoonOffToday = workHours.Any(ce => ce.TimeType == EventTimeTypes.AfternoonEntry || ce.TimeType == EventTimeTypes.AllDay);

            var morningOffFromWork = absences.Any(ce => ce.TimeType == EventTimeTypes.MorningEntry || ce.TimeType == EventTimeTypes.AllDay);
            // An AllDay absence marks both halves as off.
            var afternoonOffFromWork = absences.Any(ce => ce.TimeType == EventTimeTypes.AfternoonEntry || ce.TimeType == EventTimeTypes.AllDay);
                
            // Each half day gives 0.5 if a work entry covers it, 0 if an absence covers it,
            // otherwise multiplier/2, so work beats absence. Example: multiplier 1, morning
            // absence, no work entries gives 0 + 0.5 = 0.5; holiday multiplier 0.5 with an
            // afternoon work entry gives 0.25 + 0.5 = 0.75.
            double percentPreviousAbsences = ((morningOffToday ? 0.5 : (morningOffFromWork ? 0 : WorkdayMultiplier / 2) ) +
                (afternoonOffToday ? 0.5 : (afternoonOffFromWork ? 0 : WorkdayMultiplier / 2)));

            // WeekRuleWorkTime is used here rather than RegularWorkTime because the multiplier is
            // already applied inside the factor; 8h times 0.75 is 6h.
            TimeSpan PartialDayAdjusted = TimeSpan.FromSeconds(WeekRuleWorkTime.TotalSeconds * percentPreviousAbsences);

            // add time for fixed-length type entries
            var startEndEntries = from ce in CalendarEntries where ce.TimeType == EventTimeTypes.LengthInTimeUnits select ce;
            // Entries of this type must have FixedLength set, as .Value throws
            // InvalidOperationException on null.
            TimeSpan fixedLengthEntries = TimeSpan.FromSeconds(startEndEntries.Sum(ce => ce.FixedLength.Value.TotalSeconds * (ce.IsWorkTime ? 1 : -1)));
            
            // add time for StartEnd type
            var startEndTypeEntries = from ce in CalendarEntries where ce.TimeType == EventTimeTypes.StartEnd select ce;
            // Both StartTime and EndTime must be set, or .Value throws; an absence from 10:00 to
            // 11:30 subtracts 1.5h.
            TimeSpan startEndTypeEntriesDuration = TimeSpan.FromSeconds(startEndTypeEntries.Sum(ce => (ce.EndTime - ce.StartTime).Value.TotalSeconds * (ce.IsWorkTime ? 1 : -1)));
                        
            // The sum can be negative when absence entries outweigh the scaled base time.
            return PartialDayAdjusted + fixedLengthEntries + startEndTypeEntriesDuration;
        }

        public bool IsPlannedWorkDay
        {
            // Uses the display variant, so ZeDays and ZeTimeFromTo absences can make a day
            // non-planned here.
            get { return this.UserDisplayPlannedWorkTime.TotalSeconds > 0; }
        }


        /// <summary>
        /// The lists are get-only and initialised, so they are never null; callers fill them.
        /// </summary>
        [DataMember]
        public List<TimeTableDayEvent> CalendarEntries { get; } = new List<TimeTableDayEvent>();

        [DataMember]
        public List<TimeTableHoliday> Holidays { get; } = new List<TimeTableHoliday>();

        [DataMember]
        public List<TimeTableEntry> TimeStamps { get; } = new List<TimeTableEntry>();

        public TimeSpan ActualPauseTimeSum
        {
            // An unclosed pause counts up to the current time only when the day is today; on other
            // days it adds nothing.
            get { return TimeTableEntryUtil.AggregateTimeForType(this.TimeStamps, (long)TimeTableTypes.Pause, this.Date == Evrolor.Common.DateTimeUtil.GetCurrentTime().Date); }
        }

        public TimeSpan ActualWorkTimeSum
        {
            get
            {
                var worktime = -this.ActualPauseTimeSum + this.RawWorkTime;
                // A net time of zero is returned unchanged, so a day without net recorded time
                // gets no set-up time; otherwise SetUpTime is added to it twice.
                return worktime == TimeSpan.Zero ? worktime : (worktime + this.SetUpTime + this.SetUpTime);
            }
        }

        public TimeSpan TotalWorkTimeBalance
        {
            // Compared against the account variant of planned time; a positive balance means more
            // time worked than planned.
            get { return this.ActualWorkTimeSum - this.AccountPlannedWorkTime; }
        }

        public TimeSpan RawWorkTime
        {
            get { return TimeTableEntryUtil.AggregateTimeForType(this.TimeStamps, (long)TimeTableTypes.Work, this.Date == Evrolor.Common.DateTimeUtil.GetCurrentTime().Date); }
        }

        [DataMember]
        public TimeSpan SetUpTime { get; set; }

        #region IHyperlinkObject Members

        public System.Uri GetBaseUri()
        {
            string path = "object/userday/" + Evrolor.Common.SerializationUtil.SerializeForUrl(this.User.ID, "g") + "/" + Evrolor.Common.SerializationUtil.SerializeForUrl(this.Date, "o");
            return (new UriBuilder("aze", "local", -1, path, "")).Uri;
        }

        #endregion
    }
}
