/*
 * Holds today's planned and actual work time, an accumulated balance and remaining leave, and
 * derives today's balance and the current balance from them.
 */
using System;

namespace Evrolor.Zeiterfassung.Data
{
    public class UserAccountStats
    {
        public TimeSpan TodayPlannedWorkTime { get; set; }

        public TimeSpan TodayActualWorkTime { get; set; }

        public TimeSpan TodayWorkTimeBalance
        {
            get
            {
                // Positive means more worked than planned: 8h planned and 9h30 actual give +1h30.
                return TodayActualWorkTime - TodayPlannedWorkTime;
            }
        }

        public TimeSpan AccumulatedWorkTimeBalance { get; set; }

        public TimeSpan CurrentWorkTimeBalance
        {
            get
            {
                // Adds today's balance to the carried one: +1h30 today on an accumulated −2h gives
                // −0h30.
                return this.TodayWorkTimeBalance + this.AccumulatedWorkTimeBalance;
            }
        }

        public decimal? RemainingLeaveInDays { get; set; }
    }
}
