using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Entry types (table CalendarEntryType with its class, collision and day rules) and the
    /// approval and deputy settings that differ from a type's defaults for one user
    /// (CalendarEntryApprovalSetting).
    /// </summary>
    public partial class AbsenceManager
    {
        private const string SqlSelectEntryTypes =
            "SELECT t.*, c.calendarEntryClass, c.calendarEntryClass_DE FROM CalendarEntryType t " +
            "LEFT JOIN CalendarEntryClass c ON c.calendarEntryClassID = t.calendarEntryClassID ";

        /// <summary>
        /// The entry types that are not deleted, in their sort order; hidden ones (VisibleInApp
        /// off, such as those of manual overtime) included.
        /// </summary>
        public CalendarEntryTypeList GetCalendarEntryTypes()
        {
            CalendarEntryTypeList list = new CalendarEntryTypeList();
            foreach (DataRow row in Query(SqlSelectEntryTypes + "WHERE t.deleted = 0 ORDER BY t.sortingNumber, t.calendarEntryTypeID").Rows)
                list.Add(ReadEntryType(row));
            return list;
        }

        public CalendarEntryType GetCalendarEntryTypeByID(int id)
        {
            DataTable table = Query(SqlSelectEntryTypes + "WHERE t.calendarEntryTypeID = @p0", id);
            return table.Rows.Count == 0 ? null : ReadEntryType(table.Rows[0]);
        }

        /// <summary>
        /// All types by ID, deleted ones too, for reading entries.
        /// </summary>
        private Dictionary<int, CalendarEntryType> EntryTypesByID()
        {
            return Query(SqlSelectEntryTypes).Rows.Cast<DataRow>().Select(ReadEntryType).ToDictionary(t => t.ID);
        }

        private CalendarEntryType ReadEntryType(DataRow row)
        {
            string name = Text(row["calendarEntryType"]);
            if (German && Text(row["calendarEntryType_DE"]).Length > 0)
                name = Text(row["calendarEntryType_DE"]);
            return new CalendarEntryType
            {
                ID = Convert.ToInt32(row["calendarEntryTypeID"]),
                AbsName = name,
                ShortName = Text(row["shortName"]),
                CalClass = Text(row["calendarEntryClassID"]),
                ClassLabel = Text(row[German ? "calendarEntryClass_DE" : "calendarEntryClass"]),
                CollisionTypeX = Text(row["calendarEntryCollisionTypeID"]),
                DayTypeX = Text(row["calendarEntryDayTypeID"]),
                DayValue = Convert.ToDecimal(row["dayValue"]),
                ForeColor = Convert.ToInt32(row["foreColor"]),
                BackColor = Convert.ToInt32(row["backColor"]),
                IsAbsence = Flag(row["isAbsence"]),
                IsCustom = Flag(row["isCustom"]),
                Visible = Flag(row["visible"]),
                VisibleInApp = Flag(row["visibleInApp"]),
                IgnoreVisibleALTA = Flag(row["ignoreVisibleALTA"]),
                ApprovalRequired = Flag(row["approvalRequired"]),
                MultipleApproval = Flag(row["multipleApproval"]),
                FullAssistantRights = Flag(row["fullAssistantRights"]),
                PlanMode = Flag(row["planMode"]),
                DoExchangeEntry = Flag(row["doExchangeEntry"]),
                OutOfOfficeMail = Flag(row["outOfOfficeEmail"]),
                SendEmail = Flag(row["sendMail"])
            };
        }

        /// <summary>
        /// Stores a type (a new one when its ID is 0) and answers its ID. The name goes into the
        /// column of the program's language; a new type gets it in both.
        /// </summary>
        public int SetCalendarEntryType(CalendarEntryType type)
        {
            object[] values =
            {
                type.ShortName ?? string.Empty, string.IsNullOrEmpty(type.CalClass) ? "USER_DEFINED" : type.CalClass,
                string.IsNullOrEmpty(type.CollisionTypeX) ? "WARNING" : type.CollisionTypeX,
                string.IsNullOrEmpty(type.DayTypeX) ? "WORK_DAY" : type.DayTypeX, (double)type.DayValue,
                type.ForeColor, type.BackColor, type.IsAbsence, type.Visible, type.PlanMode, type.MultipleApproval,
                type.ApprovalRequired, type.FullAssistantRights, type.DoExchangeEntry, type.OutOfOfficeMail,
                type.SendEmail, type.IgnoreVisibleALTA, type.AbsName ?? string.Empty, type.ID
            };
            const string columns = "shortName = @p0, calendarEntryClassID = @p1, calendarEntryCollisionTypeID = @p2, " +
                "calendarEntryDayTypeID = @p3, dayValue = @p4, foreColor = @p5, backColor = @p6, isAbsence = @p7, visible = @p8, " +
                "planMode = @p9, multipleApproval = @p10, approvalRequired = @p11, fullAssistantRights = @p12, " +
                "doExchangeEntry = @p13, outOfOfficeEmail = @p14, sendMail = @p15, ignoreVisibleALTA = @p16";
            if (type.ID > 0)
            {
                Execute("UPDATE CalendarEntryType SET " + columns + ", " + (German ? "calendarEntryType_DE" : "calendarEntryType") +
                        " = @p17 WHERE calendarEntryTypeID = @p18", values);
                return type.ID;
            }
            type.ID = Convert.ToInt32(Scalar(
                "INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, " +
                "calendarEntryCollisionTypeID, calendarEntryDayTypeID, dayValue, foreColor, backColor, isAbsence, visible, planMode, " +
                "multipleApproval, approvalRequired, fullAssistantRights, doExchangeEntry, outOfOfficeEmail, sendMail, ignoreVisibleALTA, " +
                "isCustom, sortingNumber) OUTPUT INSERTED.calendarEntryTypeID VALUES (@p17, @p17, @p0, @p1, @p2, @p3, @p4, @p5, @p6, " +
                "@p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, 1, (SELECT ISNULL(MAX(sortingNumber), 0) + 1 FROM CalendarEntryType))",
                values));
            return type.ID;
        }

        /// <summary>
        /// Deletes a type of one's own (the fixed types stay). A type that entries still use is
        /// only marked deleted, so that those entries keep it.
        /// </summary>
        public bool DeleteCalendarEntryType(CalendarEntryType type)
        {
            if (type == null || !Flag(Scalar("SELECT isCustom FROM CalendarEntryType WHERE calendarEntryTypeID = @p0", type.ID)))
                return false;
            if (Convert.ToInt32(Scalar("SELECT COUNT(*) FROM CalendarEntry WHERE calendarEntryTypeID = @p0", type.ID)) > 0)
                return Execute("UPDATE CalendarEntryType SET deleted = 1 WHERE calendarEntryTypeID = @p0", type.ID) > 0;
            Execute("DELETE FROM CalendarEntryApprovalSetting WHERE calendarEntryTypeID = @p0", type.ID);
            return Execute("DELETE FROM CalendarEntryType WHERE calendarEntryTypeID = @p0", type.ID) > 0;
        }

        /// <summary>
        /// For every type the settings that apply to the user: his own where stored, else the
        /// type's defaults (and the user's need of a deputy).
        /// </summary>
        public CalendarEntryTypeApprovalSettingList GetCalendarEntryApprovalSettingsOfUser(User user)
        {
            Dictionary<int, DataRow> own = Query("SELECT * FROM CalendarEntryApprovalSetting WHERE userID = @p0", user.ID).Rows
                .Cast<DataRow>().ToDictionary(r => Convert.ToInt32(r["calendarEntryTypeID"]));
            CalendarEntryTypeApprovalSettingList list = new CalendarEntryTypeApprovalSettingList();
            foreach (CalendarEntryType type in GetCalendarEntryTypes())
            {
                DataRow row;
                bool stored = own.TryGetValue(type.ID, out row);
                list.Add(new CalendarEntryTypeApprovalSetting
                {
                    CalEntryType = type,
                    NeedsApproval = stored ? Flag(row["approvalNeeded"]) : type.ApprovalRequired,
                    MultipleApproval = stored ? Flag(row["multipleApproval"]) : type.MultipleApproval,
                    DeputyNeeded = stored ? Flag(row["deputyNeeded"]) : user.SubstitutionRequired
                });
            }
            return list;
        }

        public bool SetCalendarEntryApprovalSettingOfUser(User user, CalendarEntryType type, bool multipleApproval, bool deputyNeeded, bool approvalNeeded)
        {
            DeleteCalendarEntryApprovalSettingOfUser(user, type);
            return Execute("INSERT INTO CalendarEntryApprovalSetting (userID, calendarEntryTypeID, multipleApproval, deputyNeeded, approvalNeeded) " +
                           "VALUES (@p0, @p1, @p2, @p3, @p4)", user.ID, type.ID, multipleApproval, deputyNeeded, approvalNeeded) > 0;
        }

        public bool DeleteCalendarEntryApprovalSettingOfUser(User user, CalendarEntryType type)
        {
            Execute("DELETE FROM CalendarEntryApprovalSetting WHERE userID = @p0 AND calendarEntryTypeID = @p1", user.ID, type.ID);
            return true;
        }

        /// <summary>
        /// The setting that applies to an entry of the type for the user: his own where his
        /// approval is user-defined, else the type's.
        /// </summary>
        private CalendarEntryTypeApprovalSetting ApprovalSettingFor(User user, CalendarEntryType type)
        {
            return (user is AbsenceUser absenceUser && !absenceUser.UserDefinedApproval ? null
                       : GetCalendarEntryApprovalSettingsOfUser(user).FirstOrDefault(s => s.CalEntryType.ID == type.ID))
                   ?? new CalendarEntryTypeApprovalSetting { CalEntryType = type, NeedsApproval = type.ApprovalRequired, MultipleApproval = type.MultipleApproval };
        }
    }
}
