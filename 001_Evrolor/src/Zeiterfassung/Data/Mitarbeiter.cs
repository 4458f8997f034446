/*
 * An employee can be built from a time-tracking user or from an absence-manager user. The absence
 * user is first converted to a Benutzer and then goes through the same field-by-field copy, so
 * both routes give the same result.
 */
using EvroLor.Common;
using EvroLor.Utils;
using Evrolor.Common.Core.Zeiterfassung;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// An employee in the time tracking; as a context its KtxId is the user ID.
    /// </summary>
    public class Mitarbeiter : ZeiterfassungUser, IKontext
    {
        public Mitarbeiter()
        {
        }

        public Mitarbeiter(ZeiterfassungUser user)
        {
            ID = user.ID;
            // KtxId takes the user ID, so the employee is its own context key. The parameterless
            // constructor leaves it at 0.
            KtxId = user.ID;
            SurName = user.SurName;
            FirstName = user.FirstName;
            IsActive = user.IsActive;
            OrgUnit = user.OrgUnit;
            OrgUnitLevel = user.OrgUnitLevel;
            PersonnelNumber = user.PersonnelNumber;
            Email = user.Email;
            LoginName = user.LoginName;
            Gender = user.Gender;
            EntryDate = user.EntryDate;
            RetirementDate = user.RetirementDate;
            IsDeleted = user.IsDeleted;
            IsHidden = user.IsHidden;
            AbsUser = user.AbsUser;
        }

        public Mitarbeiter(AbsenceUser user)
            : this(ObjektKonverter.BenutzerAusOldAbsenceUser(user))
        {
        }

        /// <summary>
        /// Starts as the employee context type; no constructor changes it.
        /// </summary>
        public KontextTyp KtxTyp { get; set; } = KontextTyp.Mitarbeiter;

        public ulong KtxId { get; set; }

        /// <summary>
        /// Closed overtime balance of the month before, in hours.
        /// </summary>
        public decimal UeberstundenStandVormonat { get; set; }

        /// <summary>
        /// The constructors do not fill the login fields below, so they stay null until set
        /// separately.
        /// </summary>
        public string clientVersion { get; set; }

        public string lastLogIn { get; set; }

        public string lastIP { get; set; }

        public string lastHostName { get; set; }
    }
}
