using System;
using System.Collections.Generic;
using System.Linq;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// The leave account of a user for one year as of a calculation date: what he is entitled to
    /// (carried leave less what was paid out of it before it expired, annual and special leave and
    /// the leave modifications), what he took and requested, what expired and what remains. The
    /// stored figures can be set (the year dialog edits them); the others follow from them and
    /// from the entries of the year.
    /// </summary>
    [Serializable]
    public class VacationYearStatistics
    {
        public VacationYearStatistics()
        {
            UserEntries = new CalendarEntryList();
            VacationNote = string.Empty;
            SpecialLeaveComment = string.Empty;
        }

        public AbsenceUser User { get; set; }
        public int YearNumber { get; set; }

        /// <summary>
        /// The day the figures "on due date" are worked out for.
        /// </summary>
        public DateTime CalculationDate { get; set; }

        public DateTime YearStartDate { get; set; }
        public DateTime YearEndDate { get; set; }

        public decimal CarriedLeave { get; set; }
        public bool CarriedLeaveIsModified { get; set; }

        /// <summary>
        /// Who set the carried leave by hand.
        /// </summary>
        public ulong CarriedLeaveModificationUserID { get; set; }

        public decimal LeavePaidBeforeExpiry { get; set; }
        public decimal AnnualLeave { get; set; }
        public decimal SpecialLeave { get; set; }
        public string SpecialLeaveComment { get; set; }
        public decimal LeavePaidAfterExpiry { get; set; }
        public string VacationNote { get; set; }

        /// <summary>
        /// When the carried leave expires; null when it never does.
        /// </summary>
        public DateTime? ExpiryDate { get; set; }

        /// <summary>
        /// Whether pending applications count against the remaining leave (CALCULATE_APPLICATIONS).
        /// </summary>
        public bool CalculateApplications { get; set; }

        /// <summary>
        /// The user's entries of the year (or of the span asked for).
        /// </summary>
        public CalendarEntryList UserEntries { get; set; }

        /// <summary>
        /// The entries that are charged to the leave account as deductions.
        /// </summary>
        public List<CalendarEntry> EntriesAbsences
        {
            get { return UserEntries.Where(ce => ce.Type != null && ce.Type.CalClass == "LEAVESUB_ABSENCE" && !ce.IsDeleted).ToList(); }
        }

        /// <summary>
        /// Approved entries stay in force while their cancellation is only requested.
        /// </summary>
        private static bool InForce(CalendarEntry ce)
        {
            return ce.IsCompleted || ce.ActualStatus == "CANCELAPPLICATION";
        }

        private static bool Requested(CalendarEntry ce)
        {
            return ce.IsPending && ce.ActualStatus != "CANCELAPPLICATION";
        }

        /// <summary>
        /// Days deducted by the entries in the given state, counting only the days up to and
        /// including upTo when it is given.
        /// </summary>
        private decimal Deductions(Func<CalendarEntry, bool> state, DateTime? upTo)
        {
            return EntriesAbsences.Where(state)
                                  .Sum(ce => ce.EntryDays.Where(d => upTo == null || d.DayDate.Date <= upTo.Value.Date).Sum(d => d.DayMultiplier) * ce.Type.DayValue);
        }

        public decimal LeaveModifiersTotal
        {
            get
            {
                return UserEntries.Where(ce => ce.Type != null && ce.Type.CalClass == "LEAVEMOD_PRESENCE" && InForce(ce))
                                  .Sum(ce => ce.TotalChargeValueInDays);
            }
        }

        public decimal LeaveEntitlement
        {
            get { return CarriedLeave - LeavePaidBeforeExpiry + AnnualLeave + SpecialLeave + LeaveModifiersTotal; }
        }

        public decimal LeaveSubtractionsApproved
        {
            get { return Deductions(InForce, null); }
        }

        public decimal LeaveSubtractionsRequested
        {
            get { return Deductions(Requested, null); }
        }

        public decimal LeaveSubstractionsApprovedUptoDueDate
        {
            get { return Deductions(InForce, CalculationDate); }
        }

        public decimal LeaveSubstractionsRequestedUptoDueDate
        {
            get { return Deductions(Requested, CalculationDate); }
        }

        /// <summary>
        /// Carried leave (less what was paid out of it) that was not taken up to its expiry date
        /// (its last day); before that date it is what will expire unless more is taken.
        /// </summary>
        public decimal ExpiredLeave
        {
            get
            {
                if (ExpiryDate == null)
                    return 0;
                decimal takenBefore = Deductions(ce => InForce(ce) || (CalculateApplications && Requested(ce)),
                                                 ExpiryDate.Value);
                return Math.Max(0, CarriedLeave - LeavePaidBeforeExpiry - takenBefore);
            }
        }

        public decimal LeaveRemaining
        {
            get { return Remaining(LeaveSubtractionsApproved, LeaveSubtractionsRequested, true); }
        }

        /// <summary>
        /// The remaining leave on the calculation date: deductions up to that day, and expired
        /// leave only once the expiry date has passed.
        /// </summary>
        public decimal LeaveRemainingOnDueDate
        {
            get
            {
                bool expired = ExpiryDate != null && CalculationDate.Date > ExpiryDate.Value.Date;
                return Remaining(LeaveSubstractionsApprovedUptoDueDate, LeaveSubstractionsRequestedUptoDueDate, expired);
            }
        }

        private decimal Remaining(decimal approved, decimal requested, bool withExpired)
        {
            decimal remaining = LeaveEntitlement - approved - LeavePaidAfterExpiry;
            if (CalculateApplications)
                remaining -= requested;
            if (withExpired)
                remaining -= ExpiredLeave;
            return remaining;
        }
    }
}
