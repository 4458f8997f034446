using EvroLor.Common.Core;
using EvroLor.Utils;

namespace EvroLor.Common
{
    /// <summary>
    /// Turns the absence manager's users into the time tracking's.
    /// </summary>
    public static class ObjektKonverter
    {
        /// <summary>
        /// The time-tracking user for an absence user, null for null. A user that is not visible
        /// counts as deleted, one hidden in the program as hidden.
        /// </summary>
        public static Benutzer BenutzerAusOldAbsenceUser(AbsenceUser user)
        {
            if (user == null)
                return null;
            return new Benutzer
            {
                ID = user.ID,
                FirstName = user.FirstName,
                SurName = user.SurName,
                OrgUnit = user.OrgUnit == null ? null : new Evrolor.Zeiterfassung.Data.OrganisationalUnit { ID = user.OrgUnit.ID, Name = user.OrgUnit.Name },
                OrgUnitLevel = user.OrgUnitLevel,
                PersonnelNumber = user.PersonalNumber,
                Email = user.Email,
                LoginName = user.LoginName,
                Gender = user.Gender,
                EntryDate = user.EntryDate,
                RetirementDate = user.RetirementDate,
                IsDeleted = !user.Visible,
                IsHidden = !user.AppVisible,
                IsActive = user.IsActive,
                AbsUser = user
            };
        }
    }
}
