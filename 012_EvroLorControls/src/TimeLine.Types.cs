/*
 * Declares the string keys for sorting a time line and, inside the partial TimeLine user control,
 * a class-wide logger, a private movement enum and the delegate types that callbacks about absence
 * users, calendar entries, date bars and organisational units must match. Nothing here runs logic;
 * it only fixes names, constant values and parameter lists.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Windows.Forms;

using DevComponents.DotNetBar;

using log4net;

using EvroLor.UserManagement;
using EvroLor.Utils;
using EvroLor.Controls.Properties;

namespace EvroLor.Controls
{
    /// <summary>
    /// Each key's value equals its own name, so a stored or passed string such as "BY_SURNAME" can
    /// be compared directly against these constants.
    /// </summary>
    public static class TimeLineSort
    {
        public const string BY_NAME = "BY_NAME";
        public const string BY_SURNAME = "BY_SURNAME";
        public const string BY_PERSONAL_NUMBER = "BY_PERSONAL_NUMBER";
        public const string BY_POSITION = "BY_POSITION";
    }

    public partial class TimeLine : UserControl
    {
        /// <summary>
        /// GetCurrentMethod inside this static initializer reports TimeLine as the declaring type,
        /// so log lines are named after the control without repeating the class name.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        #region Members
        /// <summary>
        /// Private, so only TimeLine code can use it; the four members take the default values 0 to
        /// 3 in declaration order.
        /// </summary>
        private enum Movement
        {
            First,
            Last,
            Previous,
            Next
        }
        #endregion

        #region Declarations
        public delegate void SelectedUserChangedHandler(AbsenceUser u);
        /// <summary>
        /// Receives the whole user list plus one date range, so a single call covers many users.
        /// </summary>
        public delegate void GetUserAvailabilityHandler(List<AbsenceUser> ul, DateTime starDate, DateTime endDate);
        public delegate void OpenUserEntriesHandler(AbsenceUser u, string mode);
        public delegate void UserDoubleClickHandler(AbsenceUser u);
        public delegate void PrintCalendarHandler(AbsenceUser u, int year);
        public delegate void AddDatebarHandler(OrganisationalUnit orgUnit);
        public delegate void EditDatebarHandler(Datelist dateBar);
        public delegate void AddDatebarEntryHandler(Datelist dateBar);
        public delegate void EditDatebarEntryHandler(Datelist dateBar, CalendarDateRange dateBarEntry);
        public delegate void DeleteDatebarEntryHandler(Datelist dateBar, CalendarDateRange dateBarEntry);
        public delegate void HideDatebarHandler(OrganisationalUnit orgUnit, Datelist dateBar);
        public delegate void ApproveEntryHandler(CalendarEntry entry);
        public delegate void DeleteEntryHandler(CalendarEntry entry);
        public delegate void CancelSeriesEntryHandler(CalendarEntry entry);
        public delegate void DismissEntryHandler(CalendarEntry entry);
        public delegate void ShowOvertimeDetailsHandler(AbsenceUser u);
        public delegate void SetEntryHandler(CalendarEntry entry);
        public delegate void SendApplicationHandler(CalendarEntry entry);
        public delegate void AddNewUserToUnitEventHandler(OrganisationalUnit unit);
        public delegate void DeleteUserFromUnitEventHandler(OrganisationalUnit unit);
        public delegate void ShowUnitPropertiesEventHandler(OrganisationalUnit unit);
        /// <summary>
        /// Carries no arguments, unlike the other delegates.
        /// </summary>
        public delegate void PrintApplicationFormHandler();
        public delegate void PropertiesSelectedHandler(CalendarEntry entry);
        public delegate void DateRangeChangeHandler(DateTime startDate, DateTime endDate);
        public delegate void RefreshEventHandler();
        #endregion
    }
}
