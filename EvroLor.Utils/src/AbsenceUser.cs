using System;
using System.Collections.Generic;
using System.Linq;
using EvroLor.UserManagement;

namespace EvroLor.Utils
{
    /// <summary>
    /// A user with what the leave manager keeps for him: leave entitlement and its expiry, holiday
    /// region, working days, approval settings, and the entries, holidays and projects loaded for
    /// the current view.
    /// </summary>
    [Serializable]
    public class AbsenceUser : User
    {
        public AbsenceUser()
        {
            DefaultAnnualLeave = -1;
            DefaultVacationExpiryDate = new DateTime(2200, 1, 1);
            WorkDays = new WorkDayList();
            DefaultHolidayDateList = new Datelist();
            ExclusionUsers = new List<AbsenceUser>();
            ActualCalendarEntries = new CalendarEntryList();
            ActualRegionHolidays = new CalendarDateList();
            ActualProjects = new DateListCollection();
        }

        /// <summary>
        /// Annual leave in days: from his defaults year, else the global one (negative until loaded).
        /// </summary>
        public decimal DefaultAnnualLeave { get; set; }

        /// <summary>
        /// Day and month (in year 1900) on which carried leave expires; 2200-01-01 for never.
        /// </summary>
        public DateTime DefaultVacationExpiryDate { get; set; }

        public Datelist DefaultHolidayDateList { get; set; }
        public WorkDayList WorkDays { get; set; }

        /// <summary>
        /// Number of approvals an entry of this user needs.
        /// </summary>
        public int EntryApprovalCount { get; set; }

        /// <summary>
        /// The approval settings per entry type are the user's own, not the defaults.
        /// </summary>
        public bool UserDefinedApproval { get; set; }

        /// <summary>
        /// Users who must not be absent at the same time as this one.
        /// </summary>
        public List<AbsenceUser> ExclusionUsers { get; set; }

        public CalendarEntryList ActualCalendarEntries { get; set; }
        public CalendarDateList ActualRegionHolidays { get; set; }
        public DateListCollection ActualProjects { get; set; }

        public decimal ActualAnnualLeaveInDays
        {
            get { return ActualCalendarEntries.SpareLeaveInDays; }
        }

        public decimal ActualOvertimeInHoursMade
        {
            get { return ActualCalendarEntries.OvertimeMadeInHours; }
        }

        public decimal ActualOvertimeInHoursTaken
        {
            get { return ActualCalendarEntries.OvertimeTakenInHours; }
        }

        public decimal ActualTotalOvertimeInHours
        {
            get { return ActualCalendarEntries.TotalOvertimeInHours; }
        }

        public bool IsWorkDay(DayOfWeek day)
        {
            return WorkDays != null && WorkDays.WeekDays.Contains(day);
        }

        /// <summary>
        /// Work time in minutes on the given day of the week.
        /// </summary>
        public decimal WorkTimeOnDay(DayOfWeek day)
        {
            return WorkDays == null ? 0 : WorkDays.WorkTimeOnDay(day);
        }

        /// <summary>
        /// Leave that a working day costs on the given date by the region's holidays: 1 on a
        /// normal day, 0.5 on a half holiday, 0 on a holiday.
        /// </summary>
        public decimal GetHolidaySubtractionValue(DateTime day)
        {
            decimal value = 1;
            if (ActualRegionHolidays != null)
                foreach (CalendarDate cd in ActualRegionHolidays)
                    if (cd.GetHolidayValue(day.Year) == day.Date)
                        value = Math.Min(value, cd.VacationSubtractionValue);
            return value;
        }
    }

    [Serializable]
    public class AbsenceUserList : List<AbsenceUser>
    {
    }

    /// <summary>
    /// What a user does on a day of an availability overview: present, or absent with the entry
    /// that makes him so.
    /// </summary>
    public class UserDayInformation
    {
        public AbsenceUser User { get; set; }
        public CalendarEntry CalEntry { get; set; }
        public bool IsAbsent { get; set; }
        public string Reason { get; set; }
        public DateTime InfoStartDate { get; set; }
        public DateTime InfoEndDate { get; set; }
    }

    public class UserDayInformationList : List<UserDayInformation>
    {
    }

    /// <summary>
    /// An observable collection, as the user list panel shows it.
    /// </summary>
    public class RangedObservableCollection<T> : System.Collections.ObjectModel.ObservableCollection<T>
    {
    }

    /// <summary>
    /// An organisational unit with its leave settings: colours, staffing limits, overtime
    /// limits, working days, date lists and Exchange calendar.
    /// </summary>
    [Serializable]
    public class AbsenceOrganisationalUnit : OrganisationalUnit
    {
        public AbsenceOrganisationalUnit()
        {
            WorkDays = new WorkDayList();
            Datelists = new DateListCollection();
            ExchangeCalendar = string.Empty;
        }

        public AbsenceOrganisationalUnit(int id, string name) : this()
        {
            ID = id;
            Name = name;
        }

        public int ForeColor { get; set; }
        public int BackColor { get; set; }
        public int MinPresentPersons { get; set; }
        public int MaxAbsentPersons { get; set; }
        public int MinAllowedOvertimeMinutes { get; set; }
        public int MaxAllowedOvertimeMinutes { get; set; }
        public WorkDayList WorkDays { get; set; }
        public DateListCollection Datelists { get; set; }
        public string ExchangeCalendar { get; set; }

        /// <summary>
        /// Level of the logged-in user in this unit (OrgUnitLevel).
        /// </summary>
        public int OrgUnitLevelOfLoggedUser { get; set; }
    }

    /// <summary>
    /// A unit of the organisational tree with its parent, its depth and its direct sub-units.
    /// </summary>
    public class TreeOrgUnit : OrganisationalUnit
    {
        public int TreeParentID { get; set; }
        public int TreeLevel { get; set; }
        public List<TreeOrgUnit> DirectSubUnits { get; } = new List<TreeOrgUnit>();
    }

    /// <summary>
    /// Rank of a user in an organisational unit, as User.LVL_STANDARD, LVL_ASSISTANT and
    /// LVL_LEADER count it.
    /// </summary>
    public static class OrgUnitLevel
    {
        public const int EMPLOYEE = User.LVL_STANDARD;
        public const int ASSISTANT = User.LVL_ASSISTANT;
        public const int EMPLOYER = User.LVL_LEADER;
    }

    /// <summary>
    /// The values that User.OrgUnitLevel is set to when a unit's leaders and assistants change;
    /// a member who is neither counts as an external employee of the unit.
    /// </summary>
    public enum OrgUnitLevels
    {
        ExternalEmployee = User.LVL_STANDARD,
        Assistant = User.LVL_ASSISTANT,
        Leader = User.LVL_LEADER
    }

    /// <summary>
    /// A user's role (leader or assistant) in an organisational unit.
    /// </summary>
    [Serializable]
    public class UserLevelAssignment
    {
        public UserLevelAssignment(AbsenceUser assignmentUser, OrganisationalUnit assignedUnit)
        {
            AssignmentUser = assignmentUser;
            AssignedUnit = assignedUnit;
        }

        public AbsenceUser AssignmentUser { get; set; }
        public OrganisationalUnit AssignedUnit { get; set; }
    }

    /// <summary>
    /// A user to be told about entries of a type and status in a unit, by message or mail.
    /// </summary>
    [Serializable]
    public class ExtendedNotificationRule
    {
        public User User { get; set; }
        public OrganisationalUnit OrgUnit { get; set; }
        public CalendarEntryType Type { get; set; }
        public string Status { get; set; }
        public bool SendMail { get; set; }
    }

    [Serializable]
    public class ExtendedNotificationRuleList : List<ExtendedNotificationRule>
    {
    }

    /// <summary>
    /// A message between users, possibly about a calendar entry.
    /// </summary>
    [Serializable]
    public class UserMessage
    {
        public UserMessage()
        {
            Subject = string.Empty;
            Body = string.Empty;
        }

        public ulong ID { get; set; }
        public User FromUser { get; set; }
        public User ToUser { get; set; }
        public string Subject { get; set; }
        public string Body { get; set; }
        public DateTime MsgDate { get; set; }

        /// <summary>
        /// When the message was read; DateTime.MinValue while unread.
        /// </summary>
        public DateTime MsgRead { get; set; }

        public CalendarEntry CalEntry { get; set; }

        /// <summary>
        /// The message offers the links that decide on its entry.
        /// </summary>
        public bool ShowActionLinks { get; set; }
    }

    [Serializable]
    public class UserMessageList : List<UserMessage>
    {
    }

    public enum AType
    {
        INFORMATION,
        WARNING,
        ERROR,
        FLAGGED_ENTRY,
        MAILING
    }

    /// <summary>
    /// A note of the action log that the user is shown after an action.
    /// </summary>
    [Serializable]
    public class ActionMessageEX
    {
        public ActionMessageEX()
        {
            ShortText = string.Empty;
            LongText = string.Empty;
        }

        public AType ActionType { get; set; }
        public User AssociatedUser { get; set; }
        public string ShortText { get; set; }
        public string LongText { get; set; }
    }

    [Serializable]
    public class SkillCategory
    {
        public int ID { get; set; }
        public string Name { get; set; }
    }

    [Serializable]
    public class SkillCategoryList : List<SkillCategory>
    {
    }

    /// <summary>
    /// A qualification: how many skilled users must be present (Availability) and, for a user,
    /// to what percentage he has it.
    /// </summary>
    [Serializable]
    public class Skill
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public SkillCategory Category { get; set; }

        /// <summary>
        /// Whether the skill is in use; a new one is, as the schema's default has it.
        /// </summary>
        public bool Active { get; set; } = true;

        public int Availability { get; set; }
        public int Percent { get; set; }
    }

    [Serializable]
    public class SkillList : List<Skill>
    {
    }

    /// <summary>
    /// Cell address of the time line.
    /// </summary>
    public class Address
    {
    }
}
