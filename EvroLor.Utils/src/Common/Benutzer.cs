using System;
using EvroLor.Utils;

namespace EvroLor.Common.Core
{
    /// <summary>
    /// A user as the time tracking sees him, made from the leave manager's user.
    /// </summary>
    [Serializable]
    public class Benutzer
    {
        public ulong ID { get; set; }
        public string Vorname { get; set; }
        public string Nachname { get; set; }
        public string LoginName { get; set; }
        public string Email { get; set; }
        public string Personalnummer { get; set; }
        public int AbteilungID { get; set; }
        public DateTime Eintrittsdatum { get; set; }
        public DateTime Austrittsdatum { get; set; }

        /// <summary>
        /// The leave manager's user it was made from.
        /// </summary>
        public AbsenceUser AbsUser { get; set; }
    }

    /// <summary>
    /// Names and limits shared by the suite's programs.
    /// </summary>
    public static class GlobalConstants
    {
        /// <summary>
        /// Keys of EvrolorException.ExceptionData: resource key, its format parameters and the
        /// message of the original exception.
        /// </summary>
        public const string ERROR_KEY = "ERROR_KEY";
        public const string ERROR_PARAM_1 = "ERROR_PARAM_1";
        public const string ERROR_PARAM_2 = "ERROR_PARAM_2";
        public const string ERROR_PARAM_3 = "ERROR_PARAM_3";
        public const string ERROR_ORG_MSG = "ERROR_ORG_MSG";

        /// <summary>
        /// Resource key of the application name.
        /// </summary>
        public const string RES_WERT_APPLICATION = "WertApplication";

        /// <summary>
        /// Milliseconds after which a time-tracking query is logged as slow.
        /// </summary>
        public const int ARBEITSZEIT_SQL_METHODE = 1000;
    }
}

namespace EvroLor.Common
{
    public static class ObjektKonverter
    {
        /// <summary>
        /// The time tracking's user for a leave manager's user; null for null.
        /// </summary>
        public static Core.Benutzer BenutzerAusOldAbsenceUser(AbsenceUser user)
        {
            if (user == null)
                return null;
            return new Core.Benutzer
            {
                ID = user.ID,
                Vorname = user.FirstName,
                Nachname = user.SurName,
                LoginName = user.LoginName,
                Email = user.Email,
                Personalnummer = user.PersonalNumber,
                AbteilungID = user.OrgUnit == null ? 0 : user.OrgUnit.ID,
                Eintrittsdatum = user.EntryDate,
                Austrittsdatum = user.RetirementDate,
                AbsUser = user
            };
        }
    }
}
