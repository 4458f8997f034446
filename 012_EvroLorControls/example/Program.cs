// Example: shows the TimeLine control in a window as 010's main window hosts it: the units and
// employees of a UM4 database (e.g. the demo company) with their entries, working days and
// holidays of the current year.
// usage: TimeLineExample.exe "<connection string>" [date to show, default today]
using System;
using System.Windows.Forms;
using EvroLor.AbsenceManagement;
using EvroLor.Controls;
using EvroLor.DataManagement;
using EvroLor.ErrorManagement;
using EvroLor.UserManagement;
using Evrolor.Zeiterfassung.Logic;

namespace TimeLineExample
{
    public static class Program
    {
        [STAThread]
        public static void Main(string[] args)
        {
            SingletonBusinessFacade.Instance.ConnectionString = args[0];
            var manager = new AbsenceManager(DbEngine.SQLServer, args[0], new ErrorManager(HandlingOption.LogOnly));
            string message = "";
            manager.AuthenticateUser(0, "admin", ref message);
            var form = new Form { Text = "TimeLine", Width = 1200, Height = 560 };
            var timeLine = new TimeLine { Dock = DockStyle.Fill, Manager = manager, SurnameFirst = true };
            timeLine.SelectedUserChanged += u => form.Text = "TimeLine" + (u == null ? "" : ": " + u.UserFullName);
            timeLine.DateRangeChanged += (start, end) => Load(timeLine, manager);
            form.Controls.Add(timeLine);
            form.Shown += (s, e) => { Load(timeLine, manager); timeLine.JumpToDate(args.Length > 1 ? DateTime.Parse(args[1]) : DateTime.Today, true, true); };
            Application.Run(form);
        }

        static void Load(TimeLine timeLine, AbsenceManager manager)
        {
            timeLine.Clear();
            timeLine.CalEntries.Clear();
            timeLine.Users.Clear();
            timeLine.OrgUnits.Clear();
            timeLine.OrgUnits.AddRange(manager.GetOrganisationalUnitList(new OrganisationalUnit(-1, "")).FlattenTree(true));
            foreach (var user in manager.GetUserListLight(new OrganisationalUnit(0, ""), 1, false))
            {
                user.WorkDays = manager.GetUserWorkDays(user);
                user.ActualRegionHolidays.AddRange(manager.GetHolidayListOfUser(user));
                user.ActualProjects = manager.GetUserProjects(user);
                timeLine.Users.Add(user);
            }
            timeLine.CalEntries.AddRange(manager.GetCalendarEntriesOfUsers(timeLine.Users, timeLine.StartDate, timeLine.EndDate, false, true, true, false));
            timeLine.FullReload();
        }
    }
}
