/*
 * Static pass-through for date lists and regional holidays. Every method forwards its arguments
 * unchanged to the AbsenceManager held by SingletoneUM.Instance and returns that manager's result.
 * The first call therefore creates that manager, which needs the shared connection string to be
 * set already.
 */
using EvroLor.AbsenceManagement;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.CommonDatabase
{
    public class DateListDB
    {
        public static int SetRegionDateList(Datelist dl)
        {
            return SingletoneUM.Instance.am.SetRegionDateList(dl);
        }

        /// <summary>
        /// The ulong returned by the manager is the same kind of key that DeleteRegionHoliday later
        /// takes.
        /// </summary>
        public static ulong SetRegionHoliday(CalendarDate cal, int regionID)
        {
            return SingletoneUM.Instance.am.SetRegionHoliday(cal, regionID);
        }

        public static bool DeleteDateList(Datelist dl)
        {
            return SingletoneUM.Instance.am.DeleteDateList(dl);
        }

        public static bool DeleteRegionHoliday(ulong calendarDateID)
        {
            return SingletoneUM.Instance.am.DeleteRegionHoliday(calendarDateID);
        }

        public static DateListCollection GetUserDefinedDateLists()
        {
            return SingletoneUM.Instance.am.GetUserDefinedDateLists();
        }

        /// <summary>
        /// Narrows the user-defined lists to one organisational unit; the unit is passed on as is,
        /// without a null check here.
        /// </summary>
        public static DateListCollection GetUserDefinedDateListsOfOrganisationalUnit(OrganisationalUnit orgUnit)
        {
            return SingletoneUM.Instance.am.GetUserDefinedDateListsOfOrganisationalUnit(orgUnit);
        }

        public static void ClearOrganisationalUnitDateLists(OrganisationalUnit unit)
        {
            SingletoneUM.Instance.am.ClearOrganisationalUnitDateLists(unit);
        }

        public static void SetDateListToOrganisationalUnit(OrganisationalUnit unit, Datelist dl)
        {
            SingletoneUM.Instance.am.SetDateListToOrganisationalUnit(unit, dl);
        }

        public static int SetDateList(Datelist dl)
        {
            return SingletoneUM.Instance.am.SetDateList(dl);
        }

    }
}
