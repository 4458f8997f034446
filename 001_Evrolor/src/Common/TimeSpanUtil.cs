using System;

namespace Evrolor.Common
{
    /// <summary>
    /// Conversions between hours and time spans.
    /// </summary>
    public static class TimeSpanUtil
    {
        /// <summary>
        /// 7.5 gives 7:30:00.
        /// </summary>
        public static TimeSpan FromDoubleHours(double hours)
        {
            return TimeSpan.FromTicks((long)Math.Round(hours * TimeSpan.TicksPerHour));
        }

        /// <summary>
        /// Hours and minutes with their sign: "+8:05", "-2:30", "0:00".
        /// </summary>
        public static string ToSignedHourMinuteString(TimeSpan value)
        {
            string sign = value > TimeSpan.Zero ? "+" : value < TimeSpan.Zero ? "-" : "";
            TimeSpan betrag = value.Duration();
            return sign + (long)betrag.TotalHours + ":" + betrag.Minutes.ToString("00");
        }
    }
}
