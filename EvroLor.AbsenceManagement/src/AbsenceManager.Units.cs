using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Organisational units, rights and who may see and edit whose entries. Unit 0 is the
    /// company, the root of the tree. A user belongs to one home unit and may stand in further
    /// units; in each he is a standard member (level 0), assistant (1) or leader (2).
    /// </summary>
    public partial class AbsenceManager
    {
        /// <summary>
        /// The units (with their sub-units when the logged-on user holds UM_CAN_VIEW_SUB_GROUPS)
        /// in which he is assistant or leader, or, with DEPUTY_PERMISSION_INHERITANCE, in which
        /// someone is whose approved absence he covers today; for the administrator the company
        /// with all units below it, so that the trees have it as their root.
        /// Then, each alone and with level 0, the units he may only view: every unit with
        /// UM_ORG_SHOW_ALL_ORG_ON, his home unit with UM_OWN_ORGUNIT_VISIBLE, and it with the
        /// units above it with UM_ORG_VIEWING_TO_ROOT_FOLDER_ALLOWED.
        /// </summary>
        public OrganisationalUnitList AuthOrgUnits { get; private set; }

        public void LoadAuthOrgUnits()
        {
            OrganisationalUnitList units = new OrganisationalUnitList();
            if (LoggedUser.Authenticated)
            {
                Dictionary<int, AbsenceOrganisationalUnit> tree = WithDateLists(LoadUnitTree());
                if (LoggedUser.ID == 0)
                    units.Add(WithLevel(tree[0], User.LVL_LEADER, true));
                else
                {
                    bool subUnits = LoggedUser.HasAuthorisation("UM_CAN_VIEW_SUB_GROUPS");
                    DataTable roles = Query("SELECT organisationalUnitID, unitUserLevelID FROM User_has_OrganisationalUnit " +
                                            "WHERE userID = @p0 AND unitUserLevelID >= 1 ORDER BY unitUserLevelID DESC", LoggedUser.ID);
                    if (GetGlobalParameter("DEPUTY_PERMISSION_INHERITANCE") == "1")
                        roles.Merge(Query("SELECT h.organisationalUnitID, h.unitUserLevelID FROM CalendarEntry e JOIN User_has_OrganisationalUnit h " +
                                          "ON h.userID = e.userID AND h.unitUserLevelID >= 1 WHERE e.deputyID = @p0 AND e.enabled = 1 AND e.entryStart < @p2 " +
                                          "AND e.entryEnd >= @p1 AND " + LatestStatus + " = 'APPROVAL'", LoggedUser.ID, DateTime.Today, DateTime.Today.AddDays(1)));
                    foreach (DataRow row in roles.Rows)
                    {
                        int id = Convert.ToInt32(row[0]);
                        if (tree.ContainsKey(id) && !units.IDExistsInTrees(id))
                            units.Add(WithLevel(tree[id], Convert.ToInt32(row[1]), subUnits));
                    }
                    bool toRoot = LoggedUser.HasAuthorisation("UM_ORG_VIEWING_TO_ROOT_FOLDER_ALLOWED");
                    List<int> viewed = LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON") ? tree.Keys.ToList() : new List<int>();
                    if (toRoot || LoggedUser.HasAuthorisation("UM_OWN_ORGUNIT_VISIBLE"))
                        viewed.Add(LoggedUser.OrgUnit.ID);
                    for (OrganisationalUnit unit = tree.ContainsKey(LoggedUser.OrgUnit.ID) ? tree[LoggedUser.OrgUnit.ID].Parent : null; toRoot && unit != null; unit = unit.Parent)
                        viewed.Add(unit.ID);
                    foreach (int id in viewed)
                        if (id != 0 && tree.ContainsKey(id) && !units.IDExistsInTrees(id))
                            units.Add(WithLevel(tree[id], User.LVL_STANDARD, false));
                }
            }
            AuthOrgUnits = units;
        }

        private static AbsenceOrganisationalUnit WithLevel(AbsenceOrganisationalUnit unit, int level, bool subUnits)
        {
            unit.OrgUnitLevelOfLoggedUser = level;
            if (!subUnits)
                unit.OrganisationalUnits = new OrganisationalUnitList();
            foreach (OrganisationalUnit sub in unit.OrganisationalUnits)
                WithLevel((AbsenceOrganisationalUnit)sub, level, true);
            return unit;
        }

        /// <summary>
        /// The units below the company, as trees.
        /// </summary>
        public OrganisationalUnitList GetOrganisationalUnitList()
        {
            return GetOrganisationalUnitList(new OrganisationalUnit(0, string.Empty));
        }

        /// <summary>
        /// The units below the given one, as trees; for an ID below 0 the whole tree with the
        /// company at its top.
        /// </summary>
        public OrganisationalUnitList GetOrganisationalUnitList(OrganisationalUnit root)
        {
            Dictionary<int, AbsenceOrganisationalUnit> tree = WithDateLists(LoadUnitTree());
            OrganisationalUnitList units = new OrganisationalUnitList();
            if (root.ID < 0)
                units.Add(tree[0]);
            else if (tree.ContainsKey(root.ID))
                units.AddRange(tree[root.ID].OrganisationalUnits);
            return units;
        }

        /// <summary>
        /// The unit with its sub-units and working days.
        /// </summary>
        public AbsenceOrganisationalUnit GetOrganisationalUnitByID(int id)
        {
            Dictionary<int, AbsenceOrganisationalUnit> tree = WithDateLists(LoadUnitTree());
            return tree.ContainsKey(id) ? tree[id] : null;
        }

        /// <summary>
        /// The unit's own data without sub-units.
        /// </summary>
        public AbsenceOrganisationalUnit GetOrganisationalUnitByIDLight(int id)
        {
            DataTable table = Query("SELECT * FROM OrganisationalUnit WHERE organisationalUnitID = @p0", id);
            return table.Rows.Count == 0 ? null : ReadUnit(table.Rows[0]);
        }

        /// <summary>
        /// The user's home unit and the units he further stands in, each with his level in it
        /// (OrgUnitLevelOfLoggedUser), as FormSetUser lists his ranks.
        /// </summary>
        public OrganisationalUnitList GetOrganisationalUnitListOfUser(User user)
        {
            OrganisationalUnitList units = new OrganisationalUnitList();
            foreach (DataRow row in Query("SELECT o.*, h.unitUserLevelID FROM User_has_OrganisationalUnit h JOIN OrganisationalUnit o " +
                                          "ON o.organisationalUnitID = h.organisationalUnitID WHERE h.userID = @p0 ORDER BY h.isAlias", user.ID).Rows)
            {
                AbsenceOrganisationalUnit unit = ReadUnit(row);
                unit.OrgUnitLevelOfLoggedUser = Convert.ToInt32(row["unitUserLevelID"]);
                units.Add(unit);
            }
            return units;
        }

        /// <summary>
        /// Stores the unit (a new one when its ID is 0); returns its ID.
        /// </summary>
        public int SetOrganisationalUnit(AbsenceOrganisationalUnit unit)
        {
            object[] values = { unit.ID, unit.Name, unit.Parent == null ? 0 : unit.Parent.ID, unit.ForeColor, unit.BackColor,
                                unit.MinPresentPersons, unit.MaxAbsentPersons, unit.ExchangeCalendar };
            if (unit.ID == 0)
                return Convert.ToInt32(Scalar("INSERT INTO OrganisationalUnit (organisationalUnitName, parentID, foreColor, backColor, minOccupancy, maxAbsence, exchangeFolderID) " +
                                              "VALUES (@p1, @p2, @p3, @p4, @p5, @p6, @p7); SELECT CAST(SCOPE_IDENTITY() AS int)", values));
            Execute("UPDATE OrganisationalUnit SET organisationalUnitName = @p1, parentID = @p2, foreColor = @p3, backColor = @p4, " +
                    "minOccupancy = @p5, maxAbsence = @p6, exchangeFolderID = @p7 WHERE organisationalUnitID = @p0", values);
            return unit.ID;
        }

        /// <summary>
        /// Deletes a unit that has no sub-units and no employees of its own, with its settings and
        /// the roles others held in it; false for the company and any other unit.
        /// </summary>
        public bool DeleteOrganisationalUnit(OrganisationalUnit unit)
        {
            if (unit.ID == 0 || Scalar("SELECT organisationalUnitID FROM OrganisationalUnit WHERE parentID = @p0", unit.ID) != null ||
                Scalar("SELECT h.userID FROM User_has_OrganisationalUnit h JOIN [User] u ON u.userID = h.userID WHERE h.organisationalUnitID = @p0 " +
                       "AND h.isAlias = 0 AND u.deleted = 0", unit.ID) != null)
                return false;
            foreach (string table in new[] { "OrganisationalUnitWorkDay", "OrganisationalUnit_has_Authorisation", "OrganisationalUnit_has_DateList",
                                             "UserExtendedNotification", "User_has_OrganisationalUnit" })
                Execute("DELETE FROM " + table + " WHERE organisationalUnitID = @p0", unit.ID);
            return Execute("DELETE FROM OrganisationalUnit WHERE organisationalUnitID = @p0", unit.ID) > 0;
        }

        /// <summary>
        /// Puts the user into the unit with his OrgUnitLevel and Priority: as his new home unit
        /// for a normal user, else as a further unit.
        /// </summary>
        public bool SetUserOrganisationalUnit(User user, OrganisationalUnit unit)
        {
            bool home = user.UserType == UnitUserType.Normal;
            if (home)
                Execute("DELETE FROM User_has_OrganisationalUnit WHERE userID = @p0 AND (isAlias = 0 OR organisationalUnitID = @p1)", user.ID, unit.ID);
            else
                Execute("DELETE FROM User_has_OrganisationalUnit WHERE userID = @p0 AND organisationalUnitID = @p1 AND isAlias = 1", user.ID, unit.ID);
            if (!home && Scalar("SELECT userID FROM User_has_OrganisationalUnit WHERE userID = @p0 AND organisationalUnitID = @p1", user.ID, unit.ID) != null)
                return Execute("UPDATE User_has_OrganisationalUnit SET unitUserLevelID = @p2, priority = @p3 WHERE userID = @p0 AND organisationalUnitID = @p1",
                               user.ID, unit.ID, user.OrgUnitLevel, user.Priority) > 0;
            return Execute("INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, unitUserTypeID, priority, isAlias) " +
                           "VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", user.ID, unit.ID, user.OrgUnitLevel,
                           home ? "USER" : user.UserType.ToString().ToUpperInvariant(), user.Priority, !home) > 0;
        }

        /// <summary>
        /// Takes the user out of a further unit; in his home unit he becomes a standard member.
        /// </summary>
        public void DeleteUserFromOrganisationalUnit(User user, OrganisationalUnit unit)
        {
            Execute("DELETE FROM User_has_OrganisationalUnit WHERE userID = @p0 AND organisationalUnitID = @p1 AND isAlias = 1", user.ID, unit.ID);
            Execute("UPDATE User_has_OrganisationalUnit SET unitUserLevelID = 0, priority = 0 WHERE userID = @p0 AND organisationalUnitID = @p1", user.ID, unit.ID);
        }

        public bool DeleteUserAlias(User user, OrganisationalUnit unit)
        {
            return Execute("DELETE FROM User_has_OrganisationalUnit WHERE userID = @p0 AND organisationalUnitID = @p1 AND isAlias = 1", user.ID, unit.ID) > 0;
        }

        /// <summary>
        /// The company's working week.
        /// </summary>
        public WorkDayList GetOrgUnitWorkDays()
        {
            return GetOrgUnitWorkDays(new OrganisationalUnit(0, string.Empty));
        }

        /// <summary>
        /// The unit's working week, else that of the nearest unit above it.
        /// </summary>
        public WorkDayList GetOrgUnitWorkDays(OrganisationalUnit unit)
        {
            object id = unit == null ? 0 : unit.ID;
            while (id != null)
            {
                WorkDayList days = ReadWorkDays(Query("SELECT weekDayID, workTime FROM OrganisationalUnitWorkDay WHERE organisationalUnitID = @p0", id));
                if (days.Count > 0)
                    return days;
                id = Convert.ToInt32(id) == 0 ? null : Scalar("SELECT parentID FROM OrganisationalUnit WHERE organisationalUnitID = @p0", id) ?? 0;
            }
            return new WorkDayList();
        }

        public void SetOrgUnitWorkDays(AbsenceOrganisationalUnit unit)
        {
            Execute("DELETE FROM OrganisationalUnitWorkDay WHERE organisationalUnitID = @p0", unit.ID);
            foreach (WorkDay day in unit.WorkDays)
                if (day.WeekDay != WorkWeekDay.allWeek)
                    Execute("INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (@p0, @p1, @p2)",
                            unit.ID, WeekDayID(day.WeekDay), day.WorkTime);
        }

        /// <summary>
        /// The Outlook store holding the unit's calendar.
        /// </summary>
        public string GetOrgUnitExStoreID(OrganisationalUnit unit)
        {
            return Text(Scalar("SELECT exchangeStoreID FROM OrganisationalUnit WHERE organisationalUnitID = @p0", unit.ID));
        }

        public void SetOrgUnitExStoreID(OrganisationalUnit unit, string storeID)
        {
            Execute("UPDATE OrganisationalUnit SET exchangeStoreID = @p1 WHERE organisationalUnitID = @p0", unit.ID, storeID);
        }

        #region Rights

        /// <summary>
        /// Every right there is.
        /// </summary>
        public AuthorisationList GetRightsList()
        {
            AuthorisationList rights = new AuthorisationList();
            foreach (DataRow row in Query("SELECT authorisationID, authorisationName, authorisationName_DE FROM Authorisation ORDER BY sortOrder").Rows)
                rights.Add(ReadAuthorisation(row));
            return rights;
        }

        /// <summary>
        /// The rights the unit gives its members of the level (0: all members).
        /// </summary>
        public AuthorisationList GetOrgUnitAuthorisation(OrganisationalUnit unit, int unitUserLevel)
        {
            AuthorisationList rights = new AuthorisationList();
            foreach (DataRow row in Query("SELECT a.authorisationID, a.authorisationName, a.authorisationName_DE FROM OrganisationalUnit_has_Authorisation x " +
                                          "JOIN Authorisation a ON a.authorisationID = x.authorisationID WHERE x.organisationalUnitID = @p0 AND x.unitUserLevelID = @p1 " +
                                          "ORDER BY a.sortOrder", unit.ID, unitUserLevel).Rows)
                rights.Add(ReadAuthorisation(row));
            return rights;
        }

        public void SetOrgUnitAuthorisation(OrganisationalUnit unit, Authorisation auth, int unitUserLevel, bool allowed)
        {
            Execute("DELETE FROM OrganisationalUnit_has_Authorisation WHERE organisationalUnitID = @p0 AND unitUserLevelID = @p1 AND authorisationID = @p2",
                    unit.ID, unitUserLevel, auth.ID);
            if (allowed)
                Execute("INSERT INTO OrganisationalUnit_has_Authorisation (organisationalUnitID, unitUserLevelID, authorisationID) VALUES (@p0, @p1, @p2)",
                        unit.ID, unitUserLevel, auth.ID);
        }

        /// <summary>
        /// Gives the user a right of his own, or takes it.
        /// </summary>
        public bool SetUserAuthorisation(AbsenceUser user, Authorisation auth, bool allowed)
        {
            Execute("DELETE FROM User_has_Authorisation WHERE userID = @p0 AND authorisationID = @p1", user.ID, auth.ID);
            if (allowed)
                Execute("INSERT INTO User_has_Authorisation (userID, authorisationID, value) VALUES (@p0, @p1, 1)", user.ID, auth.ID);
            return true;
        }

        /// <summary>
        /// The rights a member of the unit with the level gets from it, and from the units above
        /// it when PERMISSION_INHERITANCE is on.
        /// </summary>
        private AuthorisationList GetUnitRightsOfLevel(int unitID, int level)
        {
            AuthorisationList rights = new AuthorisationList();
            bool inherit = GetGlobalParameter("PERMISSION_INHERITANCE") == "1";
            object id = unitID;
            while (id != null)
            {
                foreach (DataRow row in Query("SELECT a.authorisationID, a.authorisationName, a.authorisationName_DE FROM OrganisationalUnit_has_Authorisation x " +
                                              "JOIN Authorisation a ON a.authorisationID = x.authorisationID WHERE x.organisationalUnitID = @p0 " +
                                              "AND (x.unitUserLevelID = 0 OR x.unitUserLevelID = @p1)", id, level).Rows)
                    if (!rights.AuthorisationExists(Text(row[0])))
                        rights.Add(ReadAuthorisation(row));
                id = inherit && Convert.ToInt32(id) != 0 ? Scalar("SELECT parentID FROM OrganisationalUnit WHERE organisationalUnitID = @p0", id) : null;
            }
            return rights;
        }

        private Authorisation ReadAuthorisation(DataRow row)
        {
            return new Authorisation(Text(row[0]), Text(row[German ? 2 : 1]), true);
        }

        /// <summary>
        /// The unit's leaders (level 2) and, with includeAssistants, its assistants (level 1).
        /// </summary>
        public List<UserLevelAssignment> GetUserLevelAssignmentsForOrgUnit(OrganisationalUnit unit, bool includeAssistants)
        {
            List<UserLevelAssignment> roles = new List<UserLevelAssignment>();
            foreach (DataRow row in Query("SELECT userID, unitUserLevelID, priority FROM User_has_OrganisationalUnit WHERE organisationalUnitID = @p0 " +
                                          "AND unitUserLevelID >= @p1 AND userID IN (SELECT userID FROM [User] WHERE deleted = 0) ORDER BY unitUserLevelID DESC, priority",
                                          unit.ID, includeAssistants ? 1 : 2).Rows)
            {
                AbsenceUser user = GetUserLight(Convert.ToUInt64(row[0]));
                user.OrgUnitLevel = Convert.ToInt32(row[1]);
                user.Priority = Convert.ToInt32(row[2]);
                if (user.OrgUnit.ID != unit.ID)
                    user.UserType = UnitUserType.UAlias;
                roles.Add(new UserLevelAssignment(user, unit));
            }
            return roles;
        }

        /// <summary>
        /// The leaders and assistants of the units above the unit, nearest first.
        /// </summary>
        public List<UserLevelAssignment> GetInheritedUserLevelAssignmentsForOrgUnit(OrganisationalUnit unit, bool includeAssistants)
        {
            List<UserLevelAssignment> roles = new List<UserLevelAssignment>();
            for (AbsenceOrganisationalUnit above = ParentOf(unit); above != null; above = ParentOf(above))
                roles.AddRange(GetUserLevelAssignmentsForOrgUnit(above, includeAssistants));
            return roles;
        }

        /// <summary>
        /// The unit above; null above the company.
        /// </summary>
        private AbsenceOrganisationalUnit ParentOf(OrganisationalUnit unit)
        {
            if (unit.ID == 0)
                return null;
            object parent = Scalar("SELECT parentID FROM OrganisationalUnit WHERE organisationalUnitID = @p0", unit.ID);
            return GetOrganisationalUnitByIDLight(parent == null ? 0 : Convert.ToInt32(parent));
        }

        /// <summary>
        /// The leaders of the user's home unit, else of the nearest unit above it that has some,
        /// by priority.
        /// </summary>
        public List<AbsenceUser> GetResponsibleUsersForUser(User user)
        {
            List<AbsenceUser> leaders = new List<AbsenceUser>();
            AbsenceOrganisationalUnit unit = GetOrganisationalUnitByIDLight(GetUserLight(user.ID).OrgUnit.ID);
            while (unit != null && leaders.Count == 0)
            {
                foreach (UserLevelAssignment role in GetUserLevelAssignmentsForOrgUnit(unit, false))
                    if (role.AssignmentUser.ID != user.ID)
                        leaders.Add((AbsenceUser)role.AssignmentUser);
                unit = ParentOf(unit);
            }
            return leaders;
        }

        /// <summary>
        /// The first of the user's leaders who is not absent during the entry (and not its
        /// deputy when excludeDeputy); the administrator when there is none.
        /// </summary>
        public AbsenceUser GetFirstAvailableLeaderForUserEntryMail(User user, CalendarEntry entry, bool excludeDeputy)
        {
            foreach (AbsenceUser leader in GetResponsibleUsersForUser(user))
            {
                if (excludeDeputy && entry.Deputy != null && entry.Deputy.ID == leader.ID)
                    continue;
                if (!IsAbsent(leader.ID, entry.EntryStart, entry.EntryEnd))
                    return GetUserLight(leader.ID);
            }
            return GetUserLight(0);
        }

        /// <summary>
        /// The user has an approved absence that touches the period.
        /// </summary>
        private bool IsAbsent(ulong userID, DateTime start, DateTime end)
        {
            return Scalar("SELECT TOP 1 e.calendarEntryID FROM CalendarEntry e JOIN CalendarEntryType t ON t.calendarEntryTypeID = e.calendarEntryTypeID " +
                          "WHERE e.userID = @p0 AND e.enabled = 1 AND t.isAbsence = 1 AND e.entryStart <= @p2 AND e.entryEnd >= @p1 AND " +
                          LatestStatus + " = 'APPROVAL'", userID, start, end) != null;
        }

        /// <summary>
        /// SQL: the status of the entry e, its latest change that counts as a status.
        /// </summary>
        private const string LatestStatus =
            "(SELECT TOP 1 c.calendarEntryChangeTypeID FROM CalendarEntryChange c JOIN CalendarEntryChangeType ct " +
            "ON ct.calendarEntryChangeTypeID = c.calendarEntryChangeTypeID WHERE c.calendarEntryID = e.calendarEntryID " +
            "AND ct.displayPriority IS NOT NULL ORDER BY c.calendarEntryChangeID DESC)";

        /// <summary>
        /// The employees the logged-on user may choose as deputy: those of his home unit and of
        /// the units he stands in, unless he may see all units.
        /// </summary>
        public List<AbsenceUser> AktualisiereMoeglicheStellvertreterListe(List<AbsenceUser> users, bool includeSelf)
        {
            if (LoggedUser.ID == 0 || LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON"))
                return users.FindAll(u => includeSelf || u.ID != LoggedUser.ID);
            List<int> units = DeputyUnitIDs();
            return users.FindAll(u => units.Contains(u.OrgUnit.ID) && (includeSelf || u.ID != LoggedUser.ID));
        }

        /// <summary>
        /// The units whose members may be chosen as deputy, from the given trees.
        /// </summary>
        public OrganisationalUnitList AktualisiereMoeglicheStellvertreterAbteilungen(OrganisationalUnitList units)
        {
            if (LoggedUser.ID == 0 || LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON"))
                return units;
            List<int> ids = DeputyUnitIDs();
            OrganisationalUnitList result = new OrganisationalUnitList();
            foreach (OrganisationalUnit unit in units.FlattenTree(true))
                if (ids.Contains(unit.ID) && !result.IDExistsInTrees(unit.ID))
                    result.Add(unit);
            return result;
        }

        private List<int> DeputyUnitIDs()
        {
            List<int> ids = new List<int>();
            foreach (DataRow row in Query("SELECT organisationalUnitID FROM User_has_OrganisationalUnit WHERE userID = @p0", LoggedUser.ID).Rows)
                ids.Add(Convert.ToInt32(row[0]));
            foreach (OrganisationalUnit unit in AuthOrgUnits.FlattenTree(true))
                ids.Add(unit.ID);
            return ids;
        }

        /// <summary>
        /// The administrator, the user himself and those in charge of his unit see his entries.
        /// </summary>
        public bool MayViewEntriesOfUser(User user)
        {
            if (user == null)
                return false;
            if (LoggedUser.ID == 0 || user.ID == LoggedUser.ID)
                return LoggedUser.Authenticated;
            object unit = Scalar("SELECT organisationalUnitID FROM User_has_OrganisationalUnit WHERE userID = @p0 AND isAlias = 0", user.ID);
            return unit != null && AuthOrgUnits.IDExistsInTrees(Convert.ToInt32(unit));
        }

        /// <summary>
        /// Entries are changed by their owner, by those in charge of his unit and by holders of
        /// UM_ENTRY_CHANGE_ALL; those of hidden employees need UM_ENTRY_CHANGE_DEACTIVATED too.
        /// </summary>
        public bool MayEditEntry(CalendarEntry entry, bool withMessage)
        {
            if (LoggedUser.ID == 0 && LoggedUser.Authenticated)
                return true;
            bool allowed = entry.User == null || MayViewEntriesOfUser(entry.User) || LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_ALL");
            if (allowed && entry.User != null && entry.User.ID != LoggedUser.ID &&
                !Flag(Scalar("SELECT appVisible FROM [User] WHERE userID = @p0", entry.User.ID) ?? 1))
                allowed = LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_DEACTIVATED");
            if (!allowed && withMessage)
                InsertActionInfo(new ActionMessageEX
                {
                    ActionType = AType.ERROR,
                    AssociatedUser = entry.User,
                    ShortText = German ? "Keine Berechtigung" : "Not allowed",
                    LongText = German ? "Sie dürfen diesen Eintrag nicht ändern." : "You may not change this entry."
                });
            return allowed;
        }

        /// <summary>
        /// Sickness entries are seen by the administrator, the user himself, those in charge of
        /// him and holders of UM_ENTRY_USR_CAN_VIEW_SICKNESS.
        /// </summary>
        public bool MayViewSicknessEntry(CalendarEntry entry)
        {
            if (entry.Type == null || entry.Type.CalClass != "SICKNESS")
                return true;
            return MayViewEntriesOfUser(entry.User) || LoggedUser.HasAuthorisation("UM_ENTRY_USR_CAN_VIEW_SICKNESS");
        }

        /// <summary>
        /// Severe when the logged-on user may not create the entry for the user, or for one of
        /// the further users of a series.
        /// </summary>
        public EntryCreationWarningLevel TestEntryCreateRights(CalendarEntry template, AbsenceUser entryUser, IEnumerable<User> seriesUsers)
        {
            List<User> users = new List<User> { entryUser };
            if (seriesUsers != null)
                users.AddRange(seriesUsers);
            foreach (User user in users)
                if (user != null && !MayViewEntriesOfUser(user))
                {
                    InsertActionInfo(new ActionMessageEX
                    {
                        ActionType = AType.ERROR,
                        AssociatedUser = user,
                        ShortText = German ? "Keine Berechtigung" : "Not allowed",
                        LongText = string.Format(German ? "Sie dürfen für {0} keine Einträge erstellen." : "You may not create entries for {0}.", user.UserFullName)
                    });
                    return EntryCreationWarningLevel.Severe;
                }
            return EntryCreationWarningLevel.None;
        }

        /// <summary>
        /// The logged-on user (not the administrator) holds UM_USR_RESTRICTED_TIMELINE and may
        /// look back only to ZeitgrenzeRueckblick.
        /// </summary>
        public bool ZeitbegrenztesRueckblick
        {
            get { return LoggedUser.ID != 0 && LoggedUser.HasAuthorisation("UM_USR_RESTRICTED_TIMELINE"); }
        }

        public DateTime ZeitgrenzeRueckblick
        {
            get { return DateTime.Today.AddDays(-30); }
        }

        #endregion

        /// <summary>
        /// All units by ID, linked to parents and sub-units, with working days and member counts.
        /// </summary>
        private Dictionary<int, AbsenceOrganisationalUnit> LoadUnitTree()
        {
            Dictionary<int, AbsenceOrganisationalUnit> units = new Dictionary<int, AbsenceOrganisationalUnit>();
            DataTable table = Query("SELECT o.*, (SELECT COUNT(*) FROM User_has_OrganisationalUnit h JOIN [User] u ON u.userID = h.userID " +
                                    "WHERE h.organisationalUnitID = o.organisationalUnitID AND h.isAlias = 0 AND u.deleted = 0 AND u.userID <> 0) AS userCount " +
                                    "FROM OrganisationalUnit o ORDER BY o.priority, o.organisationalUnitName");
            foreach (DataRow row in table.Rows)
            {
                AbsenceOrganisationalUnit unit = ReadUnit(row);
                unit.UserCount = Convert.ToInt32(row["userCount"]);
                units[unit.ID] = unit;
            }
            foreach (DataRow row in table.Rows)
            {
                AbsenceOrganisationalUnit unit = units[Convert.ToInt32(row["organisationalUnitID"])];
                int parent = row["parentID"] == DBNull.Value ? -1 : Convert.ToInt32(row["parentID"]);
                if (unit.ID != 0 && units.ContainsKey(parent))
                {
                    unit.Parent = units[parent];
                    units[parent].OrganisationalUnits.Add(unit);
                }
            }
            foreach (DataRow row in Query("SELECT organisationalUnitID, weekDayID, workTime FROM OrganisationalUnitWorkDay").Rows)
                if (units.ContainsKey(Convert.ToInt32(row[0])))
                    units[Convert.ToInt32(row[0])].WorkDays.Add(ReadWorkDay(row));
            if (units.ContainsKey(0))
                InheritWorkDays(units[0]);
            return units;
        }

        /// <summary>
        /// A unit without a working week of its own works that of the unit above, as
        /// GetOrgUnitWorkDays reads it.
        /// </summary>
        private static void InheritWorkDays(AbsenceOrganisationalUnit unit)
        {
            foreach (AbsenceOrganisationalUnit sub in unit.OrganisationalUnits)
            {
                if (sub.WorkDays.Count == 0)
                    sub.WorkDays.AddRange(unit.WorkDays);
                InheritWorkDays(sub);
            }
        }

        private List<int> GetSubUnitIDs(int unitID)
        {
            Dictionary<int, AbsenceOrganisationalUnit> tree = LoadUnitTree();
            List<int> ids = new List<int>();
            if (tree.ContainsKey(unitID))
                foreach (OrganisationalUnit unit in tree[unitID].OrganisationalUnits.FlattenTree(true))
                    ids.Add(unit.ID);
            return ids;
        }

        private static AbsenceOrganisationalUnit ReadUnit(DataRow row)
        {
            AbsenceOrganisationalUnit unit = new AbsenceOrganisationalUnit();
            unit.ID = Convert.ToInt32(row["organisationalUnitID"]);
            unit.Name = Text(row["organisationalUnitName"]);
            if (unit.ID != 0 && row["parentID"] != DBNull.Value)
                unit.Parent = new OrganisationalUnit(Convert.ToInt32(row["parentID"]), string.Empty);
            unit.ForeColor = Convert.ToInt32(row["foreColor"]);
            unit.BackColor = Convert.ToInt32(row["backColor"]);
            ((OrganisationalUnit)unit).ForeColor = Color.FromArgb(unit.ForeColor);
            ((OrganisationalUnit)unit).BackColor = Color.FromArgb(unit.BackColor);
            unit.MinPresentPersons = Convert.ToInt32(row["minOccupancy"]);
            unit.MaxAbsentPersons = Convert.ToInt32(row["maxAbsence"]);
            unit.ExchangeCalendar = Text(row["exchangeFolderID"]);
            return unit;
        }
    }
}
