using System;

namespace Evrolor.Common
{
    /// <summary>
    /// Date and time helpers of the time tracking: the current time, day bounds and the rounding
    /// that time stamps get when they are stored.
    /// </summary>
    public static class DateTimeUtil
    {
        public static DateTimeOffset GetCurrentTime()
        {
            return DateTimeOffset.Now;
        }

        public static DateTimeOffset TruncateToMilliseconds(DateTimeOffset value)
        {
            return value.AddTicks(-(value.Ticks % TimeSpan.TicksPerMillisecond));
        }

        /// <summary>
        /// Half a millisecond and more rounds up.
        /// </summary>
        public static DateTimeOffset RoundToMilliseconds(DateTimeOffset value)
        {
            long rest = value.Ticks % TimeSpan.TicksPerMillisecond;
            return value.AddTicks(rest >= TimeSpan.TicksPerMillisecond / 2 ? TimeSpan.TicksPerMillisecond - rest : -rest);
        }

        public static DateTime GetStartOfDay(DateTime day)
        {
            return day.Date;
        }

        /// <summary>
        /// The last tick of the day.
        /// </summary>
        public static DateTime GetEndOfDay(DateTime day)
        {
            return day.Date.AddDays(1).AddTicks(-1);
        }

        /// <summary>
        /// Offset of the local time zone at that time (summer or winter time).
        /// </summary>
        public static TimeSpan GetOffsetLocalTimezone(DateTime time)
        {
            return TimeZoneInfo.Local.GetUtcOffset(time);
        }

        public static DateTimeOffset GetStartOfDateWithOffset(DateTimeOffset value)
        {
            return new DateTimeOffset(value.Date, value.Offset);
        }

        public static DateTimeOffset GetEndOfDateWithOffset(DateTimeOffset value)
        {
            return new DateTimeOffset(GetEndOfDay(value.Date), value.Offset);
        }
    }
}
