/*
 * Converts user-management and calendar objects into the time-tracking data model through
 * extension methods, and converts one department back into a user-management organisational unit.
 * Converting a user also converts its organisational unit. The tree conversion calls itself for
 * every sub-unit, so one call copies a whole organisational tree. A calendar entry becomes a day
 * event whose time type and flag class are chosen from the entry's type and day-time codes.
 */
using Evrolor.Common.Core.Zeiterfassung;
using EvroLor.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Evrolor.Zeiterfassung.Database
{
    public static class AbsenceManagementConversions
    {
        /// <summary>
        /// Copies the user field by field into a new object. Two flags are inverted, and the
        /// organisational unit goes through its own conversion.
        /// </summary>
        public static ZeiterfassungUser ToZeiterfassungUser(this AbsenceUser umUser)
        {
            var res = new ZeiterfassungUser();

            res.ID = umUser.ID;
            res.FirstName = umUser.FirstName;
            res.SurName = umUser.SurName;
            // umUser.OrgUnit must not be null, because the called conversion reads its ID and
            // Name.
            res.OrgUnit = umUser.OrgUnit.ToZeiterfassungOrganisationalUnit();
            res.PersonnelNumber = umUser.PersonalNumber;
            res.Email = umUser.Email;
            res.EntryDate = umUser.EntryDate;
            res.RetirementDate = umUser.RetirementDate;
            // Both flags are negations: a user with Visible = false comes out with IsDeleted =
            // true, and AppVisible = false gives IsHidden = true.
            res.IsDeleted = !umUser.Visible;
            res.IsHidden = !umUser.AppVisible;
            res.LoginName = umUser.LoginName;
            res.Gender = umUser.Gender;
            res.IsActive = umUser.IsActive;

            res.OrgUnitLevel = umUser.OrgUnitLevel;

            return res;
        }

        /// <summary>
        /// Only ID and Name are copied.
        /// </summary>
        public static Evrolor.Zeiterfassung.Data.OrganisationalUnit ToZeiterfassungOrganisationalUnit(this EvroLor.UserManagement.OrganisationalUnit umOrgUnit)
        {
            var res = new Evrolor.Zeiterfassung.Data.OrganisationalUnit()
            {
                ID = umOrgUnit.ID,
                Name = umOrgUnit.Name,
            };

            return res;
        }

        /// <summary>
        /// ParentID and TreeLevel are copied as stored and are not recomputed from where the unit
        /// sits in the resulting tree.
        /// </summary>
        public static Evrolor.Zeiterfassung.Data.TreeOrganisationalUnit ToZeiterfassungTreeOrganisationalUnit(this TreeOrgUnit umOrgUnit)
        {
            var res = new Evrolor.Zeiterfassung.Data.TreeOrganisationalUnit()
                {
                    ID = umOrgUnit.ID,
                    Name = umOrgUnit.Name,
                    ParentID = umOrgUnit.TreeParentID,
                    TreeLevel = umOrgUnit.TreeLevel
                };
            // Each direct sub-unit is converted by this same method, so the recursion descends
            // until a unit has no sub-units and the result mirrors the full subtree.
            res.DirectChildren.AddRange(umOrgUnit.DirectSubUnits.Select(tu => tu.ToZeiterfassungTreeOrganisationalUnit()));
            return res;
        }

        /// <summary>
        /// Goes the other way: the department's Bezeichnung becomes the unit's Name.
        /// </summary>
        public static EvroLor.UserManagement.OrganisationalUnit GetOrganisationalUnit(this Evrolor.Zeiterfassung.Data.Abteilung abteilung)
        {
            var res = new EvroLor.UserManagement.OrganisationalUnit()
                {
                    ID = abteilung.ID,
                    Name = abteilung.Bezeichnung,
                };

            return res;
        }

        /// <summary>
        /// Caption, colours, comment and IsWorkTime are set for every entry; IsWorkTime is the
        /// negation of the type's IsAbsence flag.
        /// </summary>
        public static Evrolor.Zeiterfassung.Data.TimeTableDayEvent ToZeiterfassungEvent(this EvroLor.Utils.CalendarEntry calendarEntry)
        {
            var res = new Evrolor.Zeiterfassung.Data.TimeTableDayEvent()
            {
                Caption = calendarEntry.DisplayText,
                IsWorkTime = !calendarEntry.Type.IsAbsence,
                ForeColor = calendarEntry.Type.ForeColor,
                BackColor = calendarEntry.Type.BackColor,
                Comment = calendarEntry.Comment,
            };


            // StartTime and EndTime are taken from the entry only in this branch; in the other
            // branch they keep whatever the new event starts with.
            if (calendarEntry.Type.IsOvertime)
            {
                res.TimeType = Evrolor.Zeiterfassung.Data.EventTimeTypes.OVERTIME;
                res.StartTime = calendarEntry.EntryStart;
                res.EndTime = calendarEntry.EntryEnd;
                res.Class = Evrolor.Zeiterfassung.Data.EventClass.TIMEACCOUNT;
            }
            else
            {
                // The match is exact and case-sensitive. An ID other than the three listed leaves
                // TimeType at its initial value.
                switch (calendarEntry.EntryDayTime.ID)
                {
                    case "ALL_DAY":
                        res.TimeType = Evrolor.Zeiterfassung.Data.EventTimeTypes.ALLDAY;
                        break;
                    case "MORNING":
                        res.TimeType = Evrolor.Zeiterfassung.Data.EventTimeTypes.MORNING;
                        break;
                    case "AFTERNOON":
                        res.TimeType = Evrolor.Zeiterfassung.Data.EventTimeTypes.AFTERNOON;
                        break;
                }

                
                // Each known class code maps to a flag combination joined with the | operator. For
                // example, "SICKNESS" yields One | Sick | Off.
                switch (calendarEntry.Type.CalClass)
                {
                    case "LEAVESUB_ABSENCE":
                        res.Class = Evrolor.Zeiterfassung.Data.EventClass.One | Evrolor.Zeiterfassung.Data.EventClass.Work | Evrolor.Zeiterfassung.Data.EventClass.Off;
                        break;
                    case "LEAVEMOD_PRESENCE":
                        res.Class = Evrolor.Zeiterfassung.Data.EventClass.One | Evrolor.Zeiterfassung.Data.EventClass.Work | Evrolor.Zeiterfassung.Data.EventClass.On;
                        break;
                    case "SICKNESS":
                        res.Class = Evrolor.Zeiterfassung.Data.EventClass.One | Evrolor.Zeiterfassung.Data.EventClass.Sick | Evrolor.Zeiterfassung.Data.EventClass.Off;
                        break;
                    case "ZE_MOD_ABSENCE_DAYS":
                        res.Class = Evrolor.Zeiterfassung.Data.EventClass.One | Evrolor.Zeiterfassung.Data.EventClass.TimeaccountDays | Evrolor.Zeiterfassung.Data.EventClass.Off;
                        break;
                    case "ZE_MOD_ABSENCE_TIME":
                        res.Class = Evrolor.Zeiterfassung.Data.EventClass.One | Evrolor.Zeiterfassung.Data.EventClass.TimeaccountHours | Evrolor.Zeiterfassung.Data.EventClass.Off;
                        break;
                    // Any unrecognised code, including null, gives NotSet.
                    default:
                        res.Class = Evrolor.Zeiterfassung.Data.EventClass.NotSet;
                        break;
                }
            }


            return res;
        }
    }
}
