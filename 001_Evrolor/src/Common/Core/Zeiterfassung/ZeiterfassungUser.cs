using System;
using Evrolor.Zeiterfassung.Data;
using EvroLor.Utils;
using Gender = EvroLor.UserManagement.Gender;

namespace Evrolor.Common.Core.Zeiterfassung
{
    /// <summary>
    /// A user of the absence manager as the time tracking sees it.
    /// </summary>
    public class ZeiterfassungUser : User
    {
        public OrganisationalUnit OrgUnit { get; set; }

        public int OrgUnitLevel { get; set; }

        public string PersonnelNumber { get; set; }

        public string Email { get; set; }

        public string LoginName { get; set; }

        public Gender Gender { get; set; }

        public DateTime? EntryDate { get; set; }

        public DateTime? RetirementDate { get; set; }

        public bool IsDeleted { get; set; }

        public bool IsHidden { get; set; }

        /// <summary>
        /// The absence manager's user it was made from, where it is at hand.
        /// </summary>
        public AbsenceUser AbsUser { get; set; }
    }
}
