/*
 * Numbers the global user management settings with explicit integers, each tagged with a
 * DescriptionAttribute. Enum.ToString returns the member name, while the Description text is
 * reachable only through reflection, for example
 * typeof(UM4GlobaleEinstellung).GetField(name).GetCustomAttribute<DescriptionAttribute>(). Both
 * strings are equal in every member but SHOW_ADD_MONTH_WEB, so code that reads either gets the
 * same key everywhere else.
 */
using System.ComponentModel;
namespace Evrolor.Common
{
    /// <summary>
    /// Enum Globale Einstellungen User Management.
    /// </summary>
    public enum UM4GlobaleEinstellung
    {
        /// <summary>
        /// Explicit values keep each integer fixed even if members are reordered. An int outside
        /// the defined range still casts to this type without error, so Enum.IsDefined is what
        /// rejects, for example, (UM4GlobaleEinstellung)65.
        /// </summary>
        [Description("CALCULATE_APPLICATIONS")]
        CALCULATE_APPLICATIONS = 0,
        [Description("ROUND_LEAVE")]
        ROUND_LEAVE = 1,
        [Description("OVERTIME_MODULE")]
        OVERTIME_MODULE = 2,
        [Description("SHIFT_MODULE")]
        SHIFT_MODULE = 3,
        [Description("LEADER_MAY_EDIT_OWN_PROPS")]
        LEADER_MAY_EDIT_OWN_PROPS = 4,
        [Description("LEADER_MAY_APPROVE_OWN_ENTRIES")]
        LEADER_MAY_APPROVE_OWN_ENTRIES = 5,
        [Description("LEADER_MAY_CHANGE_UNIT_PROPS")]
        LEADER_MAY_CHANGE_UNIT_PROPS = 6,
        [Description("LEADER_MAY_EDIT_EMP_PROPS")]
        LEADER_MAY_EDIT_EMP_PROPS = 7,
        [Description("DEPUTY_PERMISSION_INHERITANCE")]
        DEPUTY_PERMISSION_INHERITANCE = 8,
        [Description("TA_CAN_EDIT_EMPS")]
        TA_CAN_EDIT_EMPS = 9,
        [Description("PERMISSION_INHERITANCE")]
        PERMISSION_INHERITANCE = 10,
        [Description("PERMISSION_INHERITANCE_MAIL")]
        PERMISSION_INHERITANCE_MAIL = 11,
        [Description("DEPUTY_MUST_APPROVE")]
        DEPUTY_MUST_APPROVE = 12,
        [Description("REMAINING_LEAVE_OVERRUN")]
        REMAINING_LEAVE_OVERRUN = 13,
        [Description("SHOW_BIRTHDAYS")]
        SHOW_BIRTHDAYS = 14,
        [Description("SHOW_JUBILEES")]
        SHOW_JUBILEES = 15,
        /// <summary>
        /// The Description is SHOW_ADD_MONTH_WEBMODUL while the member is SHOW_ADD_MONTH_WEB, so a
        /// lookup by description text and one by nameof or ToString give different strings here.
        /// </summary>
        [Description("SHOW_ADD_MONTH_WEBMODUL")]
        SHOW_ADD_MONTH_WEB = 16,
        [Description("ALLOW_HALF_DAY_ENTRIES")]
        ALLOW_HALF_DAY_ENTRIES = 17,
        [Description("DISABLE_AUTOMATIC_UPDATES")]
        DISABLE_AUTOMATIC_UPDATES = 18,
        /// <summary>
        /// The numeric values run without gaps from 0 to 64. New settings should take the next free
        /// number rather than reuse one.
        /// </summary>
        [Description("GLOBAL_SYNCHRONIZATION")]
        GLOBAL_SYNCHRONIZATION = 19,
        [Description("NOTIFY_ALL_ALS")]
        NOTIFY_ALL_ALS = 20,
        /// <summary>
        /// Five members from 21 to 25 share the _ACTION suffix in one contiguous block.
        /// </summary>
        [Description("REMAINING_LEAVE_EXCEEDING_ACTION")]
        REMAINING_LEAVE_EXCEEDING_ACTION = 21,
        [Description("DEPUTY_ENTRY_COLLISION_ACTION")]
        DEPUTY_ENTRY_COLLISION_ACTION = 22,
        [Description("ABSENCE_EXCLUSION_ACTION")]
        ABSENCE_EXCLUSION_ACTION = 23,
        [Description("OUTSIDE_OF_EMPLOYMENT_DATES_ACTION")]
        OUTSIDE_OF_EMPLOYMENT_DATES_ACTION = 24,
        [Description("OVERTIME_EXCEEDING_ACTION")]
        OVERTIME_EXCEEDING_ACTION = 25,
        [Description("OVERTIME_OVERCHARGE_LIMIT")]
        OVERTIME_OVERCHARGE_LIMIT = 26,
        [Description("SEND_ENTRY_CONFIRMATION")]
        SEND_ENTRY_CONFIRMATION = 27,
        [Description("REQUIRE_APPROVAL_BY_ABSENT")]
        REQUIRE_APPROVAL_BY_ABSENT = 28,
        /// <summary>
        /// The PICTURE_ settings are not contiguous: three sit at 29 to 31, while
        /// PICTURE_COMMON_PATH is 46, so a range check over 29 to 31 misses it.
        /// </summary>
        [Description("PICTURE_DO_NOT_SHOW")]
        PICTURE_DO_NOT_SHOW = 29,
        [Description("PICTURE_SHOW_USER_DEFINED")]
        PICTURE_SHOW_USER_DEFINED = 30,
        [Description("PICTURE_SHOW_COMMON")]
        PICTURE_SHOW_COMMON = 31,
        [Description("UM_NETWORK_UPDATE")]
        UM_NETWORK_UPDATE = 32,
        [Description("UM_NETWORK_UPDATE_PATH")]
        UM_NETWORK_UPDATE_PATH = 33,
        [Description("UM_NETWORK_UPDATE_PARAMETER")]
        UM_NETWORK_UPDATE_PARAMETER = 34,
        [Description("UM_NETWORK_UPDATE_VERSION")]
        UM_NETWORK_UPDATE_VERSION = 35,
        /// <summary>
        /// The seven EWS_ members fill 36 to 42.
        /// </summary>
        [Description("EWS_SERVER")]
        EWS_SERVER = 36,
        [Description("EWS_EXT_SERVER")]
        EWS_EXT_SERVER = 37,
        [Description("EWS_SERVER_VERSION")]
        EWS_SERVER_VERSION = 38,
        [Description("EWS_USERNAME")]
        EWS_USERNAME = 39,
        [Description("EWS_PASSWORD")]
        EWS_PASSWORD = 40,
        [Description("EWS_DOMAIN")]
        EWS_DOMAIN = 41,
        [Description("EWS_PRIMARY_DC")]
        EWS_PRIMARY_DC = 42,
        /// <summary>
        /// ANNUAL_LEAVE and ANNUAL_LEAVE_EXPIRATION are 43 and 45, with DEFAULT_EMPLOYEE_REGION
        /// between them, so related names are not grouped by value.
        /// </summary>
        [Description("ANNUAL_LEAVE")]
        ANNUAL_LEAVE = 43,
        [Description("DEFAULT_EMPLOYEE_REGION")]
        DEFAULT_EMPLOYEE_REGION = 44,
        [Description("ANNUAL_LEAVE_EXPIRATION")]
        ANNUAL_LEAVE_EXPIRATION = 45,
        [Description("PICTURE_COMMON_PATH")]
        PICTURE_COMMON_PATH = 46,
        [Description("ERW_TAGESDEFINITIONEN_AKTIV")]
        ERW_TAGESDEFINITIONEN_AKTIV = 47,
        /// <summary>
        /// In each VON/BIS pair from this one, 48 and 49, down to the SCHICHT_EINTRAG_AFTERNOON
        /// pair, 58 and 59, VON is even and BIS is VON plus one.
        /// </summary>
        [Description("STANDARD_FILTER_ERW_TAGESDEFINITIONEN_VON")]
        STANDARD_FILTER_ERW_TAGESDEFINITIONEN_VON = 48,
        [Description("STANDARD_FILTER_ERW_TAGESDEFINITIONEN_BIS")]
        STANDARD_FILTER_ERW_TAGESDEFINITIONEN_BIS = 49,
        [Description("SCHICHT_FEIERTAGE_BACKGROUND_COLOR")]
        SCHICHT_FEIERTAGE_BACKGROUND_COLOR = 50,
        [Description("SCHICHT_FEIERTAGE_KURZBEZEICHNUNG")]
        SCHICHT_FEIERTAGE_KURZBEZEICHNUNG = 51,
        [Description("SCHICHT_FEIERTAGE_TAGESZEIT_VON")]
        SCHICHT_FEIERTAGE_TAGESZEIT_VON = 52,
        [Description("SCHICHT_FEIERTAGE_TAGESZEIT_BIS")]
        SCHICHT_FEIERTAGE_TAGESZEIT_BIS = 53,
        [Description("SCHICHT_EINTRAG_ALLDAY_TAGESZEIT_VON")]
        SCHICHT_EINTRAG_ALLDAY_TAGESZEIT_VON = 54,
        [Description("SCHICHT_EINTRAG_ALLDAY_TAGESZEIT_BIS")]
        SCHICHT_EINTRAG_ALLDAY_TAGESZEIT_BIS = 55,
        [Description("SCHICHT_EINTRAG_MORNING_TAGESZEIT_VON")]
        SCHICHT_EINTRAG_MORNING_TAGESZEIT_VON = 56,
        [Description("SCHICHT_EINTRAG_MORNING_TAGESZEIT_BIS")]
        SCHICHT_EINTRAG_MORNING_TAGESZEIT_BIS = 57,
        [Description("SCHICHT_EINTRAG_AFTERNOON_TAGESZEIT_VON")]
        SCHICHT_EINTRAG_AFTERNOON_TAGESZEIT_VON = 58,
        [Description("SCHICHT_EINTRAG_AFTERNOON_TAGESZEIT_BIS")]
        SCHICHT_EINTRAG_AFTERNOON_TAGESZEIT_BIS = 59,
        [Description("ZE_STARTZEIT_MA_INITIALISIERT")]
        ZE_STARTZEIT_MA_INITIALISIERT = 60,
        [Description("START_OF_BUSINESS_YEAR")]
        START_OF_BUSINESS_YEAR = 61,
        [Description("PERSONAL_STRENGTH_CALCAPP")]
        PERSONAL_STRENGTH_CALCAPP = 62,
        [Description("PERSONAL_STRENGTH_HALFDAYS")]
        PERSONAL_STRENGTH_HALFDAYS = 63,
        /// <summary>
        /// HISTORIZE_WORKTIMES has no trailing comma, so a member added after it needs one here
        /// first.
        /// </summary>
        [Description("HISTORIZE_WORKTIMES")]
        HISTORIZE_WORKTIMES = 64
    }
}
