using System;
using System.Collections.Generic;

namespace EvroLor.Utils
{
    /// <summary>
    /// A kind of calendar entry with its class (CalClass: LEAVESUB_ABSENCE, LEAVEMOD_PRESENCE,
    /// SICKNESS, OVERTIME_MADE, OVERTIME_TAKEN, FLEXI_CAPTION, USER_DEFINED, VACATION_LOCK,
    /// ZE_MOD_ABSENCE_DAYS, ZE_MOD_ABSENCE_TIME), its colours, its workflow settings and the
    /// days it counts (DayTypeX: EVERY_DAY, WORK_DAY, FREE_DAY) with DayValue per day.
    /// </summary>
    [Serializable]
    public class CalendarEntryType
    {
        public CalendarEntryType()
        {
            AbsName = string.Empty;
            ShortName = string.Empty;
            CalClass = string.Empty;
            ClassLabel = string.Empty;
            CollisionTypeX = "OFF";
            DayTypeX = "WORK_DAY";
            Visible = true;
            VisibleInApp = true;
            IsAbsence = true;
        }

        public int ID { get; set; }
        public string AbsName { get; set; }
        public string ShortName { get; set; }
        public string CalClass { get; set; }

        /// <summary>
        /// Display name of CalClass.
        /// </summary>
        public string ClassLabel { get; set; }

        /// <summary>
        /// OFF, WARNING or CRITICAL: how a collision with another entry is treated.
        /// </summary>
        public string CollisionTypeX { get; set; }

        public string DayTypeX { get; set; }
        public decimal DayValue { get; set; }
        public int ForeColor { get; set; }
        public int BackColor { get; set; }
        public bool IsAbsence { get; set; }
        public bool IsCustom { get; set; }
        public bool Visible { get; set; }
        public bool VisibleInApp { get; set; }
        public bool IgnoreVisibleALTA { get; set; }
        public bool ApprovalRequired { get; set; }
        public bool MultipleApproval { get; set; }
        public bool FullAssistantRights { get; set; }
        public bool PlanMode { get; set; }
        public bool DoExchangeEntry { get; set; }
        public bool OutOfOfficeMail { get; set; }
        public bool SendEmail { get; set; }

        /// <summary>
        /// Sums of entries of this type by state, filled by overviews.
        /// </summary>
        public decimal CounterPlaned { get; set; }
        public decimal CounterCreated { get; set; }
        public decimal CounterApproved { get; set; }

        public bool IsOvertime
        {
            get { return CalClass == "OVERTIME_MADE" || CalClass == "OVERTIME_TAKEN"; }
        }

        public bool IsSickness
        {
            get { return CalClass == "SICKNESS"; }
        }

        /// <summary>
        /// Entries of this type are charged to the leave account.
        /// </summary>
        public bool IsCalculatedInVacationAccount
        {
            get { return CalClass == "LEAVESUB_ABSENCE" || CalClass == "LEAVEMOD_PRESENCE"; }
        }

        /// <summary>
        /// Details of these entries are shown only to those allowed to see them: the type is not
        /// set unrestricted (Visible).
        /// </summary>
        public bool IsRestrictedByAuthorization
        {
            get { return !Visible; }
        }

        public override string ToString()
        {
            return AbsName;
        }
    }

    [Serializable]
    public class CalendarEntryTypeList : List<CalendarEntryType>
    {
    }

    /// <summary>
    /// Entry types are equal when their IDs are.
    /// </summary>
    public class CalendarEntryTypeComparer : IEqualityComparer<CalendarEntryType>
    {
        public bool Equals(CalendarEntryType x, CalendarEntryType y)
        {
            return ReferenceEquals(x, y) || (x != null && y != null && x.ID == y.ID);
        }

        public int GetHashCode(CalendarEntryType obj)
        {
            return obj == null ? 0 : obj.ID;
        }
    }

    /// <summary>
    /// Approval and deputy settings of an entry type for one user.
    /// </summary>
    [Serializable]
    public class CalendarEntryTypeApprovalSetting
    {
        public CalendarEntryType CalEntryType { get; set; }
        public bool NeedsApproval { get; set; }
        public bool MultipleApproval { get; set; }
        public bool DeputyNeeded { get; set; }
    }

    [Serializable]
    public class CalendarEntryTypeApprovalSettingList : List<CalendarEntryTypeApprovalSetting>
    {
    }

    /// <summary>
    /// The class of an entry type: its ID (CalClass) and display name.
    /// </summary>
    [Serializable]
    public class CalendarEntryClass
    {
        public CalendarEntryClass(string name, string id)
        {
            Name = name;
            ID = id;
        }

        public string ID { get; set; }
        public string Name { get; set; }

        public override string ToString()
        {
            return Name;
        }
    }

    /// <summary>
    /// An entry type reduced to what a view shows.
    /// </summary>
    [Serializable]
    public class CalendarEntryTypeLight
    {
        public int Id { get; set; }
        public string AbsName { get; set; }
        public string ShortName { get; set; }
        public CalendarEntryClass ClassLabel { get; set; }
        public System.Windows.Media.Color ForeColor { get; set; }
        public System.Windows.Media.Color BackColor { get; set; }
    }
}
