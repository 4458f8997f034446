using System;
using System.Collections.Generic;
using System.Linq;
using EvroLor.UserManagement;

namespace EvroLor.Utils
{
    /// <summary>
    /// An entry of a user's calendar (absence, presence, overtime ...) with its type, deputy,
    /// half days and the history of its workflow. ActualStatus is the ID of its latest change:
    /// CREATE (not stored yet), PLAN, APPLICATION, DEPUTYAPPROVAL, PARTIALAPPROVAL, APPROVAL,
    /// DISAPPROVAL, CANCELAPPLICATION, CANCELATION or DELETION.
    /// </summary>
    [Serializable]
    public class CalendarEntry : IComparable<CalendarEntry>
    {
        private DateTime _entryStart;
        private DateTime _entryEnd;
        private bool _startNachmittag;
        private bool _endVormittag;
        private CalendarEntryDayTime _entryDayTime;
        private List<CalendarEntryDay> _entryDays;

        public CalendarEntry()
            : this(DateTime.Today, DateTime.Today)
        {
        }

        public CalendarEntry(DateTime entryStart, DateTime entryEnd)
            : this(entryStart, entryEnd, 0, null, null, string.Empty, true, null, null, 0, null, string.Empty)
        {
        }

        public CalendarEntry(DateTime entryStart, DateTime entryEnd, ulong id, CalendarEntryType type, AbsenceUser user, string caption, bool visible,
            AbsenceUser deputy, CalendarEntryDayTime entryDayTime, int overTimeMinutes, List<CalendarEntryChange> changeEntries, string comment)
        {
            _entryStart = entryStart;
            _entryEnd = entryEnd;
            ID = id;
            Type = type ?? new CalendarEntryType();
            User = user ?? new AbsenceUser();
            Caption = caption ?? string.Empty;
            Visible = visible;
            Deputy = deputy ?? new AbsenceUser();
            _entryDayTime = entryDayTime ?? new CalendarEntryDayTime("ALL_DAY", string.Empty);
            OverTimeMinutes = overTimeMinutes;
            ChangeEntries = changeEntries ?? new List<CalendarEntryChange>();
            Comment = comment ?? string.Empty;
            ActualStatus = ChangeEntries.Count > 0 ? ChangeEntries[ChangeEntries.Count - 1].ChangeID : "CREATE";
        }

        public ulong ID { get; set; }
        public CalendarEntryType Type { get; set; }
        public AbsenceUser User { get; set; }
        public AbsenceUser Deputy { get; set; }
        public string Caption { get; set; }
        public string Comment { get; set; }
        public bool Visible { get; set; }
        public int OverTimeMinutes { get; set; }
        public ulong SerialID { get; set; }
        public List<CalendarEntryChange> ChangeEntries { get; set; }
        public string ActualStatus { get; set; }

        /// <summary>
        /// Time the entry was first stored.
        /// </summary>
        public DateTime EntryTimeStamp { get; set; }

        /// <summary>
        /// Type of the entry that this one lies within (a sickness around a leave day ...).
        /// </summary>
        public CalendarEntryType SubAbsenceOf { get; set; }

        /// <summary>
        /// The entry may be reported as an indisposition of the entry it lies within.
        /// </summary>
        public bool CanBeReportedAsIndisposition { get; set; }

        public DateTime EntryStart
        {
            get { return _entryStart; }
            set { _entryStart = value; _entryDays = null; }
        }

        public DateTime EntryEnd
        {
            get { return _entryEnd; }
            set { _entryEnd = value; _entryDays = null; }
        }

        /// <summary>
        /// The first day counts from noon on.
        /// </summary>
        public bool StartNachmittag
        {
            get { return _startNachmittag; }
            set { _startNachmittag = value; _entryDays = null; }
        }

        /// <summary>
        /// The last day counts until noon.
        /// </summary>
        public bool EndVormittag
        {
            get { return _endVormittag; }
            set { _endVormittag = value; _entryDays = null; }
        }

        /// <summary>
        /// ALL_DAY, MORNING or AFTERNOON: a morning or afternoon entry counts half on each day.
        /// </summary>
        public CalendarEntryDayTime EntryDayTime
        {
            get { return _entryDayTime; }
            set { _entryDayTime = value; _entryDays = null; }
        }

        public int CalendarEntryType_ID
        {
            get { return Type == null ? 0 : Type.ID; }
        }

        public string DisplayText
        {
            get { return !string.IsNullOrEmpty(Caption) ? Caption : Type == null ? string.Empty : Type.AbsName; }
        }

        public string ActualStatusString
        {
            get
            {
                CalendarEntryChange last = ChangeEntries.LastOrDefault(c => c.ChangeID == ActualStatus);
                return last != null && !string.IsNullOrEmpty(last.ChangeName) ? last.ChangeName : ActualStatus;
            }
        }

        /// <summary>
        /// Approved and in force.
        /// </summary>
        public bool IsCompleted
        {
            get { return ActualStatus == "APPROVAL"; }
        }

        /// <summary>
        /// Waiting for a decision.
        /// </summary>
        public bool IsPending
        {
            get { return ActualStatus == "APPLICATION" || ActualStatus == "DEPUTYAPPROVAL" || ActualStatus == "PARTIALAPPROVAL" || ActualStatus == "CANCELAPPLICATION"; }
        }

        /// <summary>
        /// Hidden, deleted or cancelled.
        /// </summary>
        public bool IsDeleted
        {
            get { return !Visible || ActualStatus == "DELETION" || ActualStatus == "CANCELATION"; }
        }

        public bool HasPartialApprovalBy(User user)
        {
            return user != null && ChangeEntries.Any(c => c.ChangeID == "PARTIALAPPROVAL" && c.ChangerUser != null && c.ChangerUser.ID == user.ID);
        }

        /// <summary>
        /// Share of a day that the entry takes on the given date: 0.5 for a morning or afternoon
        /// entry, for an afternoon start and a morning end, else 1; 0 outside the entry.
        /// </summary>
        public decimal GetDayShare(DateTime day)
        {
            day = day.Date;
            if (day < EntryStart.Date || day > EntryEnd.Date)
                return 0;
            if (EntryDayTime != null && (EntryDayTime.ID == "MORNING" || EntryDayTime.ID == "AFTERNOON"))
                return 0.5m;
            if ((day == EntryStart.Date && StartNachmittag) || (day == EntryEnd.Date && EndVormittag))
                return 0.5m;
            return 1;
        }

        /// <summary>
        /// Whether the user works on the day and it is no full holiday of the user's region.
        /// </summary>
        private decimal WorkDayShare(DateTime day)
        {
            if (User == null || !User.IsWorkDay(day.DayOfWeek))
                return 0;
            return User.GetHolidaySubtractionValue(day);
        }

        /// <summary>
        /// The days of the entry with the share that each is counted with, by the type's day
        /// rule: every day, only working days or only free days.
        /// </summary>
        public List<CalendarEntryDay> EntryDays
        {
            get
            {
                if (_entryDays == null)
                {
                    _entryDays = new List<CalendarEntryDay>();
                    string dayType = Type == null ? "EVERY_DAY" : Type.DayTypeX;
                    for (DateTime d = EntryStart.Date; d <= EntryEnd.Date; d = d.AddDays(1))
                    {
                        decimal share = GetDayShare(d);
                        decimal work = WorkDayShare(d);
                        if (dayType == "WORK_DAY")
                            share *= work;
                        else if (dayType == "FREE_DAY")
                            share *= 1 - work;
                        _entryDays.Add(new CalendarEntryDay(d, share));
                    }
                }
                return _entryDays;
            }
            set { _entryDays = value; }
        }

        /// <summary>
        /// Calendar days with half days counted as halves.
        /// </summary>
        public decimal TotalLengthInDays
        {
            get
            {
                decimal sum = 0;
                for (DateTime d = EntryStart.Date; d <= EntryEnd.Date; d = d.AddDays(1))
                    sum += GetDayShare(d);
                return sum;
            }
        }

        /// <summary>
        /// Working days of the user within the entry, holidays and half days counted by their
        /// share.
        /// </summary>
        public decimal TotalLengthInWorkDays
        {
            get
            {
                decimal sum = 0;
                for (DateTime d = EntryStart.Date; d <= EntryEnd.Date; d = d.AddDays(1))
                    sum += GetDayShare(d) * WorkDayShare(d);
                return sum;
            }
        }

        /// <summary>
        /// What the entry charges to the leave account: the counted days times the type's day
        /// value, taken off (negative) for a leave-subtracting absence.
        /// </summary>
        public decimal TotalChargeValueInDays
        {
            get
            {
                if (Type == null)
                    return 0;
                decimal charge = EntryDays.Sum(d => d.DayMultiplier) * Type.DayValue;
                return Type.CalClass == "LEAVESUB_ABSENCE" ? -charge : charge;
            }
        }

        /// <summary>
        /// Hours for overtime types, the leave charge for leave types, else working days.
        /// </summary>
        public decimal DisplayLength
        {
            get
            {
                if (Type != null && Type.IsOvertime)
                    return Math.Round(OverTimeMinutes / 60m, 2);
                if (Type != null && Type.IsCalculatedInVacationAccount)
                    return TotalChargeValueInDays;
                return TotalLengthInWorkDays;
            }
        }

        public string FormattedStart
        {
            get { return Format(EntryStart, StartNachmittag || (EntryDayTime != null && EntryDayTime.ID == "AFTERNOON"), " (PM)"); }
        }

        public string FormattedEnd
        {
            get { return Format(EntryEnd, EndVormittag || (EntryDayTime != null && EntryDayTime.ID == "MORNING"), " (AM)"); }
        }

        private string Format(DateTime value, bool half, string halfMark)
        {
            if (Type != null && Type.IsOvertime)
                return value.ToString("g");
            return value.ToShortDateString() + (half ? halfMark : string.Empty);
        }

        /// <summary>
        /// By start, then end, then ID.
        /// </summary>
        public int CompareTo(CalendarEntry other)
        {
            if (other == null)
                return 1;
            int res = EntryStart.CompareTo(other.EntryStart);
            if (res == 0)
                res = EntryEnd.CompareTo(other.EntryEnd);
            return res != 0 ? res : ID.CompareTo(other.ID);
        }

        public override string ToString()
        {
            return DisplayText + " " + FormattedStart + " - " + FormattedEnd;
        }
    }

    /// <summary>
    /// Entries of a user with, for a leave year, the figures of his leave account: annual
    /// (spare), special and carried leave, its expiry, and paid-out leave. The taken, requested
    /// and remaining leave follow from the entries of the list.
    /// </summary>
    [Serializable]
    public class CalendarEntryList : List<CalendarEntry>
    {
        public CalendarEntryList()
        {
            CalendarDates = new List<CalendarDate>();
            LeaveExpiration = new DateTime(2200, 1, 1);
        }

        public CalendarEntryList(IEnumerable<CalendarEntry> entries) : this()
        {
            AddRange(entries);
        }

        /// <summary>
        /// Annual leave of the year in days.
        /// </summary>
        public decimal SpareLeaveInDays { get; set; }

        /// <summary>
        /// Special leave granted for the year in days.
        /// </summary>
        public decimal ExtraLeaveInDays { get; set; }

        /// <summary>
        /// Leave carried over from the previous year in days.
        /// </summary>
        public decimal LeaveOfPrevYearInDays { get; set; }

        /// <summary>
        /// Date on which carried leave expires; 2200-01-01 for never.
        /// </summary>
        public DateTime LeaveExpiration { get; set; }

        /// <summary>
        /// Leave paid out instead of taken, in days.
        /// </summary>
        public decimal LeavePaidInDays { get; set; }

        private decimal Charge(string calClass, Func<CalendarEntry, bool> state, DateTime? before = null)
        {
            return this.Where(ce => ce.Type != null && ce.Type.CalClass == calClass && state(ce) && (before == null || ce.EntryStart < before))
                       .Sum(ce => ce.TotalChargeValueInDays);
        }

        /// <summary>
        /// Days of approved leave.
        /// </summary>
        public decimal TotalLeaveChargeInDaysApproved
        {
            get { return -Charge("LEAVESUB_ABSENCE", ce => ce.IsCompleted); }
        }

        /// <summary>
        /// Days of leave requested and not decided yet.
        /// </summary>
        public decimal LeaveInDaysApplied
        {
            get { return -Charge("LEAVESUB_ABSENCE", ce => ce.IsPending); }
        }

        /// <summary>
        /// Days that approved leave modifications add to the account.
        /// </summary>
        public decimal SpecialLeaveInDaysApproved
        {
            get { return Charge("LEAVEMOD_PRESENCE", ce => ce.IsCompleted); }
        }

        /// <summary>
        /// Carried leave not taken before it expired.
        /// </summary>
        public decimal ExpiredLeaveInDays
        {
            get { return Math.Max(0, LeaveOfPrevYearInDays + Charge("LEAVESUB_ABSENCE", ce => ce.IsCompleted, LeaveExpiration)); }
        }

        /// <summary>
        /// Leave of the year still to take: annual, special and modified leave less what is
        /// taken (and requested, when applications count) and paid out. Until the carried leave
        /// expires it is not included; after, the part of it that was taken is given back.
        /// </summary>
        public decimal GetRemainingLeaveInDays(bool includeApplications)
        {
            decimal remaining = SpareLeaveInDays + ExtraLeaveInDays + SpecialLeaveInDaysApproved - TotalLeaveChargeInDaysApproved - LeavePaidInDays;
            if (includeApplications)
                remaining -= LeaveInDaysApplied;
            if (DateTime.Now >= LeaveExpiration)
                remaining += LeaveOfPrevYearInDays - ExpiredLeaveInDays;
            return remaining;
        }

        /// <summary>
        /// Holidays that the entries of this list are counted against.
        /// </summary>
        public List<CalendarDate> CalendarDates { get; set; }

        public bool IDExists(ulong id)
        {
            return Exists(ce => ce.ID == id);
        }

        /// <summary>
        /// Raised by Add and Remove, so that a view showing the list (the time line) shows the
        /// entry or takes it away.
        /// </summary>
        public event Action<CalendarEntry> EintragHinzugefuegt;
        public event Action<CalendarEntry> EintragEntfernt;

        public new void Add(CalendarEntry entry)
        {
            base.Add(entry);
            EintragHinzugefuegt?.Invoke(entry);
        }

        public new bool Remove(CalendarEntry entry)
        {
            bool removed = base.Remove(entry);
            if (removed)
                EintragEntfernt?.Invoke(entry);
            return removed;
        }

        private decimal OvertimeHours(string calClass)
        {
            return this.Where(ce => ce.Type != null && ce.Type.CalClass == calClass && !ce.IsDeleted && ce.ActualStatus != "DISAPPROVAL")
                       .Sum(ce => (decimal)ce.OverTimeMinutes) / 60m;
        }

        public decimal OvertimeMadeInHours
        {
            get { return OvertimeHours("OVERTIME_MADE"); }
        }

        public decimal OvertimeTakenInHours
        {
            get { return OvertimeHours("OVERTIME_TAKEN"); }
        }

        public decimal TotalOvertimeInHours
        {
            get { return OvertimeMadeInHours - OvertimeTakenInHours; }
        }
    }

    /// <summary>
    /// One day of a calendar entry and the share it is counted with.
    /// </summary>
    [Serializable]
    public class CalendarEntryDay
    {
        public CalendarEntryDay(DateTime dayDate, decimal dayMultiplier)
        {
            DayDate = dayDate;
            DayMultiplier = dayMultiplier;
        }

        public DateTime DayDate { get; set; }
        public decimal DayMultiplier { get; set; }
    }

    /// <summary>
    /// Part of the day an entry covers: ALL_DAY, MORNING or AFTERNOON.
    /// </summary>
    [Serializable]
    public class CalendarEntryDayTime
    {
        public CalendarEntryDayTime(string id, string name)
        {
            ID = id;
            Name = name;
        }

        public string ID { get; set; }
        public string Name { get; set; }

        public override string ToString()
        {
            return string.IsNullOrEmpty(Name) ? ID : Name;
        }
    }

    /// <summary>
    /// A step of an entry's workflow: the change type (APPLICATION, APPROVAL ...), its display
    /// name, when and by whom.
    /// </summary>
    [Serializable]
    public class CalendarEntryChange
    {
        public CalendarEntryChange(string changeID, string changeName, DateTime changeDate, User changerUser)
        {
            ChangeID = changeID;
            ChangeName = changeName;
            ChangeDate = changeDate;
            ChangerUser = changerUser;
        }

        public string ChangeID { get; set; }
        public string ChangeName { get; set; }
        public DateTime ChangeDate { get; set; }
        public User ChangerUser { get; set; }
    }

    /// <summary>
    /// The status of an entry as a change type ID.
    /// </summary>
    [Serializable]
    public class CalendarEntryActualStatus
    {
        public CalendarEntryActualStatus(string id)
        {
            ID = id;
        }

        public string ID { get; private set; }

        public override string ToString()
        {
            return ID;
        }
    }

    /// <summary>
    /// A calendar entry reduced to IDs, for views that do not need the full objects.
    /// </summary>
    [Serializable]
    public class CalendarEntryLight
    {
        public ulong Id { get; set; }
        public ulong UserId { get; set; }
        public ulong? DeputyId { get; set; }
        public ulong SerialID { get; set; }
        public DateTime EntryStart { get; set; }
        public DateTime EntryEnd { get; set; }
        public string Comment { get; set; }
        public bool StartNachmittag { get; set; }
        public bool EndVormittag { get; set; }
        public CalendarEntryDayTime EntryDayTime { get; set; }
        public CalendarEntryActualStatus ActualStatus { get; set; }
        public CalendarEntryTypeLight LightType { get; set; }

        /// <summary>
        /// Entries with a status that is not disapproved, cancelled or deleted are shown.
        /// </summary>
        public bool IsForView()
        {
            if (ActualStatus == null)
                return false;
            string s = ActualStatus.ID;
            return s != "DISAPPROVAL" && s != "CANCELATION" && s != "DELETION";
        }
    }

    /// <summary>
    /// A series of entries: every working day or every n-th day (EntryLength days each) from
    /// StartDate, ending after Repeats entries or at EndDate, or on the chosen Dates.
    /// </summary>
    [Serializable]
    public class CalendarEntrySerial
    {
        public CalendarEntrySerial()
        {
            Dates = new List<DateTime>();
            EntryLength = 1;
        }

        public ulong ID { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public int EntryLength { get; set; }
        public int Repeats { get; set; }
        public bool EveryWorkDay { get; set; }
        public List<DateTime> Dates { get; set; }
        public bool IgnoresDeputyEntries { get; set; }
        public bool IgnoresExclusions { get; set; }
        public bool NoNotificationMail { get; set; }
        public bool SkipsCollisions { get; set; }
    }

    /// <summary>
    /// Outcome of the tests before an entry is stored; Warning and Severe combine as flags.
    /// </summary>
    [Flags]
    public enum EntryCreationWarningLevel
    {
        None = 0,
        Warning = 1,
        Severe = 2
    }

    /// <summary>
    /// An existing entry that a new one collides with.
    /// </summary>
    [Serializable]
    public class CalendarEntryCollision
    {
        public CalendarEntry CollidedEntry { get; set; }
        public EntryCreationWarningLevel CollisionLevel { get; set; }
    }

    [Serializable]
    public class CollisionTestResults
    {
        public CollisionTestResults()
        {
            EntryCollisions = new List<CalendarEntryCollision>();
        }

        public List<CalendarEntryCollision> EntryCollisions { get; set; }

        /// <summary>
        /// Whether the colliding entries may be shortened to make room.
        /// </summary>
        public bool MayAdjustCollision { get; set; }

        public EntryCreationWarningLevel HighestWarnLevel
        {
            get { return EntryCollisions.Aggregate(EntryCreationWarningLevel.None, (l, c) => l | c.CollisionLevel); }
        }
    }

    /// <summary>
    /// An entry to store with the colliding entries that are to be adjusted for it.
    /// </summary>
    public class CalendarEntryCreationRequest
    {
        public CalendarEntry CreationEntry { get; set; }
        public List<CalendarEntryCollision> AdjustedCollidingEntries { get; set; }
    }
}
