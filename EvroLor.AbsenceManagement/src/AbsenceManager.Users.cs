/*
 * Reads and writes employee records of the absence database, and logs a user on by password,
 * Windows security ID, mail address or standalone mode. Each log-on path turns its input into a
 * user ID and hands it to LogOn, which fills LoggedUser. Every user query is UserSelect plus a
 * WHERE clause; it runs through ReadUsers, and ReadUser maps each row. Passwords and security IDs
 * pass through Hide on the way in and Reveal on the way out. Working weeks are converted between
 * the database's day numbers and WorkWeekDay.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Security.Principal;
using EvroLor.Common;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Users and log-on. User 0 is the administrator; deleted users keep their row with deleted = 1.
    /// </summary>
    public partial class AbsenceManager
    {
        /// <summary>
        /// Joins each user to his primary unit only (isAlias = 0). The LEFT JOINs keep users
        /// without a unit, whose unit columns then come back null. Three subqueries add the Email,
        /// Gender and Personal number attribute values. The text ends in a space so that callers
        /// can append a WHERE clause directly. GetUserListByType replaces the literal "h.isAlias =
        /// 0", so that text must stay exactly as written.
        /// </summary>
        private const string UserSelect =
            "SELECT u.userID, u.surname, u.firstname, u.middlename, u.birthday, u.loginName, u.loginPassword, u.ntsid, " +
            "u.exchangeAddress, u.visible, u.appVisible, u.entryDate, u.retirementDate, u.deputyID, u.deputyRequired, u.memo, " +
            "u.entryApprovalCount, u.userDefinedApproval, u.substitutionLimit, u.substitutionLimitAction, " +
            "h.organisationalUnitID, h.unitUserLevelID, h.priority, h.isAlias, o.organisationalUnitName, " +
            "(SELECT v.value FROM User_has_UserAttribute v JOIN UserAttribute a ON a.userAttributeID = v.userAttributeID WHERE v.userID = u.userID AND a.userAttributeName = 'Email') AS email, " +
            "(SELECT v.value FROM User_has_UserAttribute v JOIN UserAttribute a ON a.userAttributeID = v.userAttributeID WHERE v.userID = u.userID AND a.userAttributeName = 'Gender') AS gender, " +
            "(SELECT v.value FROM User_has_UserAttribute v JOIN UserAttribute a ON a.userAttributeID = v.userAttributeID WHERE v.userID = u.userID AND a.userAttributeName = 'Personal number') AS personalNumber " +
            "FROM [User] u LEFT JOIN User_has_OrganisationalUnit h ON h.userID = u.userID AND h.isAlias = 0 " +
            "LEFT JOIN OrganisationalUnit o ON o.organisationalUnitID = h.organisationalUnitID ";

        /// <summary>
        /// Marks "no retirement". ReadUser puts it in place of a null retirementDate, and SaveUser
        /// writes null for any date on or after it. A user read and saved again therefore keeps a
        /// null column.
        /// </summary>
        private static readonly DateTime NoRetirement = new DateTime(2200, 1, 1);

        /// <summary>
        /// The user who logged on; an unauthenticated user with ID 0 before that.
        /// </summary>
        public AbsenceUser LoggedUser { get; private set; }

        #region Log-on

        /// <summary>
        /// Log-on with password; user 0 is the administrator.
        /// </summary>
        public bool AuthenticateUser(ulong userID, string password, ref string message)
        {
            // Deleted users are reported as unknown, the same as IDs that do not exist.
            DataTable table = Query("SELECT loginPassword FROM [User] WHERE userID = @p0 AND deleted = 0", userID);
            if (table.Rows.Count == 0)
            {
                message = German ? "Der Benutzer ist unbekannt." : "The user is unknown.";
                return false;
            }
            // An empty stored value means the user has no password log-on. Such a user is turned
            // away even when the password given is also empty.
            string stored = Reveal(table.Rows[0][0]);
            if (stored.Length == 0)
            {
                message = German ? "Der Benutzer hat kein Kennwort." : "The user has no password.";
                return false;
            }
            // The comparison is ordinal and case-sensitive. A null password counts as empty, and
            // an empty password can never match the non-empty stored value.
            if (stored != (password ?? string.Empty))
            {
                message = German ? "Das Kennwort ist falsch." : "The password is wrong.";
                return false;
            }
            return LogOn(userID);
        }

        /// <summary>
        /// Log-on of the current Windows user by his security ID.
        /// </summary>
        public bool AuthenticateUser(ref string message)
        {
            // If the current identity cannot be read, ident stays null. AuthenticateUserOverWinID
            // then fails on it inside its own catch and reports that no employee is assigned.
            WindowsIdentity ident = null;
            try
            {
                ident = WindowsIdentity.GetCurrent();
            }
            catch (Exception)
            {
            }
            return AuthenticateUserOverWinID(ident, ref message);
        }

        public bool AuthenticateUserOverWinID(WindowsIdentity ident, ref string message)
        {
            string sid = null;
            try
            {
                // Any exception, including one from a null ident or a null User, leaves sid null.
                // The log-on then ends with the "no employee" message.
                sid = ident.User.Value;
            }
            catch (Exception)
            {
            }
            // Security IDs are compared only after ReadUser has decrypted them, so the lookup
            // loads every undeleted user with a non-empty ntsid. The administrator is excluded, so
            // ID 0 can stand for "not found".
            ulong id = string.IsNullOrEmpty(sid) ? 0 : GetUserByNTSID(sid).ID;
            if (id == 0)
            {
                message = German ? "Kein Mitarbeiter ist diesem Windows-Benutzer zugeordnet." : "No employee is assigned to this Windows user.";
                return false;
            }
            return LogOn(id);
        }

        public bool AuthenticateUserByExchangeID(string exchangeAddress, ref string message)
        {
            // GetUserByExchangeID excludes the administrator and deleted users, so an ID of 0 is
            // taken here as no match.
            ulong id = GetUserByExchangeID(exchangeAddress).ID;
            if (id == 0)
            {
                message = German ? "Kein Mitarbeiter hat diese E-Mail-Adresse." : "No employee has this mail address.";
                return false;
            }
            return LogOn(id);
        }

        /// <summary>
        /// Standalone operation needs no log-on: the administrator works.
        /// </summary>
        public bool AuthenticateStandalone(ref string message)
        {
            // Only the exact text "1" switches standalone mode on.
            if (GetGlobalParameter("LOGIN_STANDALONE") != "1")
            {
                message = German ? "Der Einzelplatzbetrieb ist nicht eingeschaltet." : "Standalone operation is switched off.";
                return false;
            }
            // Logs on as the administrator without any password check.
            return LogOn(0);
        }

        /// <summary>
        /// Shared last step of every log-on path. It seeds the missing colour settings, loads the
        /// full user with exclusions, deputy and security ID, marks him authenticated and stores
        /// him in LoggedUser. Only then does it call LoadAuthOrgUnits. It returns true in every
        /// case.
        /// </summary>
        private bool LogOn(ulong userID)
        {
            // The calendar colours that 010's main window reads: a user without them (new, or
            // written by the import tool) starts with the administrator's.
            Execute("INSERT INTO UserSetting (userID, setting, value) SELECT @p0, s.setting, s.value FROM UserSetting s WHERE s.userID = 0 " +
                    "AND s.setting LIKE 'UM4_Color%' AND NOT EXISTS (SELECT 1 FROM UserSetting x WHERE x.userID = @p0 AND x.setting = s.setting)", userID);
            // Flags: exclusion users yes, holiday region no, deputy yes, security ID yes.
            AbsenceUser user = GetUser(userID, true, false, true, true);
            user.Authenticated = true;
            LoggedUser = user;
            LoadAuthOrgUnits();
            return true;
        }

        public string GetAdminPassword()
        {
            return Reveal(Scalar("SELECT loginPassword FROM [User] WHERE userID = 0"));
        }

        public void SetAdminPassword(string password)
        {
            // The password is stored encrypted. An empty string is encrypted like any other value.
            Execute("UPDATE [User] SET loginPassword = @p0 WHERE userID = 0", Hide(password));
        }

        public bool UserHasPasswordLogin(ulong userID)
        {
            // Tests the stored, still encrypted text without decrypting it. This is the same test
            // ReadUser uses for HasPassword, and it does not look at the deleted flag.
            return Text(Scalar("SELECT loginPassword FROM [User] WHERE userID = @p0", userID)).Length > 0;
        }

        public string GetUserPassword(User user)
        {
            return Reveal(Scalar("SELECT loginPassword FROM [User] WHERE userID = @p0", user.ID));
        }

        public string GetUserNTSID(User user)
        {
            return Reveal(Scalar("SELECT ntsid FROM [User] WHERE userID = @p0", user.ID));
        }

        /// <summary>
        /// The employee with this Windows security ID; a user with ID 0 when there is none.
        /// </summary>
        public AbsenceUser GetUserByNTSID(string sid)
        {
            return ReadUsers(UserSelect + "WHERE u.ntsid <> '' AND u.deleted = 0 AND u.userID <> 0").Find(u => u.NTSID == sid) ?? new AbsenceUser();
        }

        /// <summary>
        /// Passwords and Windows security IDs are stored encrypted (Cryptor), as the import tool
        /// writes them too.
        /// </summary>
        private static string Hide(string text)
        {
            // Each call creates its own Cryptor, so the two helpers share no state.
            return new Cryptor().Encrypt(text);
        }

        private static string Reveal(object stored)
        {
            return new Cryptor().Decrypt(Text(stored));
        }

        public AbsenceUser GetUserByExchangeID(string exchangeAddress)
        {
            // An exact match on the address. If several users have it, FirstUser takes the first
            // row returned; there is no ORDER BY, so which one is not fixed.
            return FirstUser("WHERE u.exchangeAddress = @p0 AND u.deleted = 0 AND u.userID <> 0", exchangeAddress);
        }

        public string GetUserExchangeID(User user)
        {
            return Text(Scalar("SELECT exchangeAddress FROM [User] WHERE userID = @p0", user.ID));
        }

        public bool SetUserExchangeID(User user, string exchangeAddress)
        {
            // Returns true when a row was updated, i.e. the user exists. Unlike SetUserLoginName,
            // it does not check whether another user already has the address.
            return Execute("UPDATE [User] SET exchangeAddress = @p1 WHERE userID = @p0", user.ID, exchangeAddress) > 0;
        }

        public ulong? GetUserIDByLoginName(string loginName)
        {
            object id = Scalar("SELECT userID FROM [User] WHERE loginName = @p0 AND deleted = 0", loginName);
            // Null means no undeleted user has this log-on name.
            return id == null ? (ulong?)null : Convert.ToUInt64(id);
        }

        /// <summary>
        /// The web module's log-on name; false when another user has it.
        /// </summary>
        public bool SetUserLoginName(ulong userID, string loginName = "")
        {
            // An empty or null name skips the uniqueness check, so any number of users may have no
            // name. Deleted users do not block a name: if deleted user 7 has "anna", user 5 can
            // still take it.
            if (!string.IsNullOrEmpty(loginName) &&
                Scalar("SELECT userID FROM [User] WHERE loginName = @p0 AND userID <> @p1 AND deleted = 0", loginName, userID) != null)
                return false;
            return Execute("UPDATE [User] SET loginName = @p1 WHERE userID = @p0", userID, loginName) > 0;
        }

        #endregion

        #region Users

        /// <summary>
        /// A user with his rights, working days and leave defaults; the flags add his exclusion
        /// users, holiday region and deputy.
        /// </summary>
        public AbsenceUser GetUser(ulong userID, bool getExclusion, bool getRegion, bool getDeputy, bool getNTSID)
        {
            // When no row matches, the returned user's ID differs from userID, and he is returned
            // without loading anything further.
            AbsenceUser user = FirstUser("WHERE u.userID = @p0", userID);
            if (user.ID != userID)
                return user;
            // Only rights stored with value = 1 are granted.
            foreach (DataRow row in Query("SELECT a.authorisationID, a.authorisationName, a.authorisationName_DE FROM User_has_Authorisation h " +
                                          "JOIN Authorisation a ON a.authorisationID = h.authorisationID WHERE h.userID = @p0 AND h.value = 1", userID).Rows)
                user.Authorisations.Add(ReadAuthorisation(row));
            // The unit's rights depend on both the unit and the user's level in it.
            user.OrgUnit.Authorisations = GetUnitRightsOfLevel(user.OrgUnit.ID, user.OrgUnitLevel);
            user.WorkDays = GetUserWorkDays(user);
            // The row with vacationYear 1900 holds the user's defaults rather than a real year.
            // Without it, the global annual leave applies.
            DataTable defaults = Query("SELECT annualLeave, vacationExpiry FROM VacationLimit WHERE userID = @p0 AND vacationYear = 1900", userID);
            if (defaults.Rows.Count > 0)
            {
                user.DefaultAnnualLeave = Convert.ToDecimal(defaults.Rows[0]["annualLeave"]);
                // If the expiry column is null, the expiry already on the user is kept.
                user.DefaultVacationExpiryDate = Date(defaults.Rows[0]["vacationExpiry"], user.DefaultVacationExpiryDate);
            }
            else
                user.DefaultAnnualLeave = GlobalAnnualLeave();
            // ReadUser leaves a deputy with only his ID. This replaces it with the deputy's light
            // record.
            if (getDeputy && user.DefaultDeputy != null)
                user.DefaultDeputy = GetUserLight(user.DefaultDeputy.ID);
            if (getExclusion)
                user.ExclusionUsers = ReadUsers(UserSelect + "WHERE u.userID IN (SELECT excludedUserID FROM User_has_Exclusion WHERE userID = @p0)", userID);
            if (getRegion)
                user.DefaultHolidayDateList = GetRegionOfUser(user);
            // The decrypted security ID is kept only when the caller asks for it.
            if (!getNTSID)
                user.NTSID = string.Empty;
            return user;
        }

        /// <summary>
        /// A user with his names, unit and log-on data only.
        /// </summary>
        public AbsenceUser GetUserLight(ulong userID)
        {
            return FirstUser("WHERE u.userID = @p0", userID);
        }

        public AbsenceUser GetUserOrDefault(ulong userID, bool minimizeData = false)
        {
            // The full variant loads the deputy but not exclusions, region or security ID.
            return minimizeData ? GetUserLight(userID) : GetUser(userID, false, false, true, false);
        }

        /// <summary>
        /// The employees: visible 1 those shown in the program, 0 the hidden ones, 2 all.
        /// </summary>
        public List<AbsenceUser> GetUserList(int visible)
        {
            return GetUserList(new OrganisationalUnit(), visible);
        }

        /// <summary>
        /// The members of a unit as GetUserListLight gives them, with their leave defaults.
        /// </summary>
        public List<AbsenceUser> GetUserList(OrganisationalUnit unit, int visible)
        {
            // Only direct members of the unit; sub-units are not included here.
            return ReadLeaveDefaults(GetUserListLight(unit, visible, false));
        }

        /// <summary>
        /// Shown (visible true) or hidden employees of the unit and its sub-units whose names are
        /// like the pattern (% and _).
        /// </summary>
        public List<AbsenceUser> GetUserList(OrganisationalUnit unit, string likeSearch, bool visible)
        {
            // The text is wrapped in %, so it matches anywhere in a name, and % or _ inside it act
            // as wildcards. Null gives "%%", which matches every name. For example, "a B" matches
            // the full name "Anna Berg" through the firstname + ' ' + surname term.
            string pattern = "%" + (likeSearch ?? string.Empty) + "%";
            // Here visible is a bool compared with appVisible, so this overload cannot list shown
            // and hidden employees together. Deleted users and the administrator are left out.
            List<AbsenceUser> users = ReadUsers(UserSelect + "WHERE u.deleted = 0 AND u.userID <> 0 AND u.appVisible = @p0 " +
                                                "AND (u.surname LIKE @p1 OR u.firstname LIKE @p1 OR u.firstname + ' ' + u.surname LIKE @p1) ORDER BY u.surname, u.firstname",
                                                visible, pattern);
            if (unit.ID == 0)
                return users;
            // Unit filtering happens in memory after the query, on the primary unit only. The unit
            // and all of its sub-units count.
            List<int> units = GetSubUnitIDs(unit.ID);
            units.Add(unit.ID);
            return users.FindAll(u => units.Contains(u.OrgUnit.ID));
        }

        /// <summary>
        /// The members of a unit (all employees for the root unit 0), with the members of its
        /// sub-units when includeSubUnits; visible as in GetUserList.
        /// </summary>
        public List<AbsenceUser> GetUserListLight(OrganisationalUnit unit, int visible, bool includeSubUnits)
        {
            // Passing 2 turns the appVisible test off. Passing 0 or 1 must equal the stored flag.
            // Deleted users and the administrator are never listed.
            List<AbsenceUser> users = ReadUsers(UserSelect + "WHERE u.deleted = 0 AND u.userID <> 0 AND (@p0 = 2 OR u.appVisible = @p0) " +
                                                "ORDER BY u.surname, u.firstname", visible);
            if (unit.ID == 0)
                return users;
            // Only the primary unit is compared, because UserSelect joins just the isAlias = 0
            // membership.
            List<int> units = new List<int> { unit.ID };
            if (includeSubUnits)
                units.AddRange(GetSubUnitIDs(unit.ID));
            return users.FindAll(u => units.Contains(u.OrgUnit.ID));
        }

        /// <summary>
        /// Employees shown in further units, each with that unit and user type (ALIAS: all such).
        /// </summary>
        public List<AbsenceUser> GetUserListByType(OrganisationalUnit unit, string unitUserType, int visible)
        {
            // The Replace switches the join to further-unit memberships, so a user appears once
            // for each such unit, and OrgUnit holds that unit. The condition h.userID IS NOT NULL
            // drops users who have none. A unit ID of 0 means any unit, and 'ALIAS' means any user
            // type.
            string sql = UserSelect.Replace("h.isAlias = 0", "h.isAlias = 1") +
                         "WHERE u.deleted = 0 AND h.userID IS NOT NULL AND (@p0 = 2 OR u.appVisible = @p0) AND (@p1 = 0 OR h.organisationalUnitID = @p1) " +
                         "AND (@p2 = 'ALIAS' OR h.unitUserTypeID = @p2) ORDER BY u.surname, u.firstname";
            List<AbsenceUser> users = ReadUsers(sql, visible, unit.ID, unitUserType);
            // Every returned user is marked as an alias, whatever type was asked for.
            foreach (AbsenceUser user in users)
                user.UserType = UnitUserType.UAlias;
            return users;
        }

        /// <summary>
        /// The employees whose entries the logged-on user may see.
        /// </summary>
        public List<AbsenceUser> GetAllAccessibleUsersLight()
        {
            // Loads all undeleted employees, then calls MayViewEntriesOfUser once for each of
            // them.
            return GetUserListLight(new OrganisationalUnit(), 2, false).FindAll(u => MayViewEntriesOfUser(u));
        }

        public List<AbsenceUser> GetDeletedUserList()
        {
            return ReadUsers(UserSelect + "WHERE u.deleted = 1 ORDER BY u.surname, u.firstname");
        }

        public List<User> GetUsersForLicenseStatistics()
        {
            return GetUserListLight(new OrganisationalUnit(), 2, false).ConvertAll(u => (User)u);
        }

        /// <summary>
        /// Employees with a log-on (password, Windows user or mail address); they need an active licence.
        /// </summary>
        public int GetActiveUserCount()
        {
            // IsActive is set in ReadUser. This count and GetPassiveUserCount split the same list,
            // so together they give the number of undeleted employees.
            return GetUserListLight(new OrganisationalUnit(), 2, false).Count(u => u.IsActive);
        }

        public int GetPassiveUserCount()
        {
            return GetUserListLight(new OrganisationalUnit(), 2, false).Count(u => !u.IsActive);
        }

        /// <summary>
        /// Stores the user's data (a new one when its ID is 0) and restores a deleted one.
        /// </summary>
        public void SetUser(User user)
        {
            // A null password makes the UPDATE keep the stored password through ISNULL. A new user
            // is inserted with a null password.
            SaveUser(user, null);
        }

        /// <summary>
        /// Stores the user with his password; returns his ID.
        /// </summary>
        public ulong SetUser(AbsenceUser user, string password)
        {
            // Null becomes an empty string, so this overload always overwrites the stored
            // password.
            ulong id = SaveUser(user, password ?? string.Empty);
            // The exclusions are replaced as a whole: all rows are deleted, then the list is
            // written again, skipping the user himself.
            Execute("DELETE FROM User_has_Exclusion WHERE userID = @p0", id);
            if (user.ExclusionUsers != null)
                foreach (AbsenceUser excluded in user.ExclusionUsers)
                    if (excluded.ID != id)
                        Execute("INSERT INTO User_has_Exclusion (userID, excludedUserID) VALUES (@p0, @p1)", id, excluded.ID);
            return id;
        }

        private ulong SaveUser(User user, string password)
        {
            // For example, a user read with a null retirementDate carries NoRetirement and is
            // saved back as null. DateTime.MinValue is also stored as null.
            object retirement = user.RetirementDate >= NoRetirement || user.RetirementDate == DateTime.MinValue ? null : (object)user.RetirementDate;
            // A deputy with ID 0 counts as none.
            object deputy = user.DefaultDeputy == null || user.DefaultDeputy.ID == 0 ? null : (object)user.DefaultDeputy.ID;
            AbsenceUser absenceUser = user as AbsenceUser;
            // The position in this array is the parameter number, @p0 to @p16. @p0 is used only by
            // the UPDATE. For a plain User, @p12 and @p13 are null, so an insert falls back to 1
            // and 0 and an update keeps the stored values. NTSID is always written.
            object[] values = { user.ID, user.SurName, user.FirstName, user.MiddleName, user.Birthday, Hide(user.NTSID), user.EntryDate, retirement,
                                deputy, user.SubstitutionRequired, user.Memo, password == null ? null : Hide(password), absenceUser?.EntryApprovalCount, absenceUser?.UserDefinedApproval,
                                user.SubstitutionLimit, (int)user.SubstitutionLimitAction, user.AppVisible };
            if (user.ID == 0)
            {
                // SCOPE_IDENTITY returns the userID created by this same batch. It is cast to
                // bigint so that Convert.ToUInt64 can read it.
                ulong id = Convert.ToUInt64(Scalar(
                    "INSERT INTO [User] (surname, firstname, middlename, birthday, ntsid, entryDate, retirementDate, deputyID, deputyRequired, memo, loginPassword, " +
                    "entryApprovalCount, userDefinedApproval, substitutionLimit, substitutionLimitAction, appVisible) " +
                    "VALUES (@p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, ISNULL(@p12, 1), ISNULL(@p13, 0), @p14, @p15, @p16); SELECT CAST(SCOPE_IDENTITY() AS bigint)", values));
                // The new user gets his primary membership. Unit 0 is used when he has no OrgUnit.
                Execute("INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID) VALUES (@p0, @p1)", id, user.OrgUnit == null ? 0 : user.OrgUnit.ID);
                return id;
            }
            // Setting deleted = 0 is what brings a deleted user back. loginName, exchangeAddress
            // and visible are left unchanged.
            Execute("UPDATE [User] SET surname = @p1, firstname = @p2, middlename = @p3, birthday = @p4, ntsid = @p5, entryDate = @p6, " +
                    "retirementDate = @p7, deputyID = @p8, deputyRequired = @p9, memo = @p10, loginPassword = ISNULL(@p11, loginPassword), deleted = 0, " +
                    "entryApprovalCount = ISNULL(@p12, entryApprovalCount), userDefinedApproval = ISNULL(@p13, userDefinedApproval), " +
                    "substitutionLimit = @p14, substitutionLimitAction = @p15, appVisible = @p16 " +
                    "WHERE userID = @p0", values);
            // Returns the given ID even when no row was updated.
            return user.ID;
        }

        /// <summary>
        /// Marks the user deleted and takes him out of his further units. Deleting the logged-on
        /// user ends the program.
        /// </summary>
        public bool DeleteUser(User user)
        {
            // The administrator cannot be deleted.
            if (user.ID == 0)
                return false;
            // A soft delete: the row and the primary membership stay, so GetDeletedUserList still
            // shows each user's unit.
            bool done = Execute("UPDATE [User] SET deleted = 1 WHERE userID = @p0", user.ID) > 0;
            Execute("DELETE FROM User_has_OrganisationalUnit WHERE userID = @p0 AND isAlias = 1", user.ID);
            // The program ends only after the update actually succeeded.
            if (done && user.ID == LoggedUser.ID && TerminateProcess != null)
                TerminateProcess();
            return done;
        }

        /// <summary>
        /// Copies rights, working days, deputy, exclusions, unit and leave defaults of source
        /// into target; the names too when copyNames.
        /// </summary>
        public void CopyUserData(AbsenceUser source, AbsenceUser target, bool copyNames)
        {
            if (copyNames)
            {
                target.SurName = source.SurName;
                target.FirstName = source.FirstName;
                target.MiddleName = source.MiddleName;
            }
            // Rights and exclusions are copied into new lists, so editing the target's lists
            // leaves the source's lists unchanged. OrgUnit, WorkDays, DefaultDeputy and the
            // holiday list end up shared between both users.
            target.Authorisations = new AuthorisationList();
            target.Authorisations.AddRange(source.Authorisations);
            target.OrgUnit = source.OrgUnit;
            target.OrgUnitLevel = source.OrgUnitLevel;
            target.WorkDays = source.WorkDays;
            target.DefaultDeputy = source.DefaultDeputy;
            target.SubstitutionRequired = source.SubstitutionRequired;
            // The List constructor throws if source.ExclusionUsers is null. IDs and log-on data
            // are not copied.
            target.ExclusionUsers = new List<AbsenceUser>(source.ExclusionUsers);
            target.DefaultAnnualLeave = source.DefaultAnnualLeave;
            target.DefaultVacationExpiryDate = source.DefaultVacationExpiryDate;
            target.DefaultHolidayDateList = source.DefaultHolidayDateList;
        }

        /// <summary>
        /// Shows (true) or hides the employee in the program.
        /// </summary>
        public void SetUserAppVisible(AbsenceUser user, bool visible)
        {
            Execute("UPDATE [User] SET appVisible = @p1 WHERE userID = @p0", user.ID, visible);
        }

        public string GetUserMemo(User user)
        {
            return Text(Scalar("SELECT memo FROM [User] WHERE userID = @p0", user.ID));
        }

        public bool UserHasPersonalcalendarSync(ulong userID)
        {
            return Flag(Scalar("SELECT personalCalendarSync FROM [User] WHERE userID = @p0", userID));
        }

        public bool SetUserPersonalCalendarSync(ulong userID, bool active)
        {
            return Execute("UPDATE [User] SET personalCalendarSync = @p1 WHERE userID = @p0", userID, active) > 0;
        }

        /// <summary>
        /// A leader's members' entries are written into his own Exchange calendar.
        /// </summary>
        public bool UserHasMembersInPersonalcalendarSync(ulong userID)
        {
            return Flag(Scalar("SELECT membersInPersonalCalendarSync FROM [User] WHERE userID = @p0", userID));
        }

        public bool SetUserMembersInPersonalCalendarSync(ulong userID, bool active)
        {
            return Execute("UPDATE [User] SET membersInPersonalCalendarSync = @p1 WHERE userID = @p0", userID, active) > 0;
        }

        /// <summary>
        /// The user's own entries are written into his unit's public calendar.
        /// </summary>
        public bool ExchangeSyncOwnInPublic(ulong userID)
        {
            return Flag(Scalar("SELECT syncOwnInPublic FROM [User] WHERE userID = @p0", userID));
        }

        public bool SetExchangeSyncOwnInPublic(ulong userID, bool active)
        {
            return Execute("UPDATE [User] SET syncOwnInPublic = @p1 WHERE userID = @p0", userID, active) > 0;
        }

        #endregion

        #region Working days

        /// <summary>
        /// The user's working week valid today; his unit's when he has none of his own.
        /// </summary>
        public WorkDayList GetUserWorkDays(User user)
        {
            // Takes the latest validFrom on or before today, and all rows with that date form the
            // week. For example, if a week with a later start that has already passed sits beside
            // the base week, the later one is used. A week starting in the future is ignored.
            WorkDayList days = ReadWorkDays(Query(
                "SELECT weekDayID, workTime FROM UserWorkDay WHERE userID = @p0 AND validFrom = " +
                "(SELECT MAX(validFrom) FROM UserWorkDay WHERE userID = @p0 AND validFrom <= @p1)", user.ID, DateTime.Today));
            if (days.Count > 0)
                return days;
            // Falls back to the primary unit, or to unit 0 when the user has none.
            object unit = Scalar("SELECT organisationalUnitID FROM User_has_OrganisationalUnit WHERE userID = @p0 AND isAlias = 0", user.ID);
            return GetOrgUnitWorkDays(new OrganisationalUnit(unit == null ? 0 : Convert.ToInt32(unit), string.Empty));
        }

        /// <summary>
        /// The working week of a user with historical working time, as valid today.
        /// </summary>
        public WorkDayList ErmittleWorkDayKistMitAktuellenGueltigkeit(ulong userID)
        {
            // The User built here carries only the ID, which is all GetUserWorkDays reads.
            return GetUserWorkDays(new User { ID = userID });
        }

        /// <summary>
        /// Historical working time (changing working weeks) is switched on for the user.
        /// </summary>
        public bool IstHistorischeArbeitszeitAktiv(ulong userID)
        {
            // Only the exact text "1" counts as switched on.
            return GetUserSettings(userID, "UM_ERW_ZEITDEF_AKTIV") == "1";
        }

        /// <summary>
        /// Stores the user's working week (the one without a start date).
        /// </summary>
        public void SetUserWorkDays(AbsenceUser user)
        {
            // Rows carrying this base date form the week without a start date. Only that week is
            // replaced; weeks with a later start date stay.
            DateTime always = new DateTime(1900, 1, 1);
            Execute("DELETE FROM UserWorkDay WHERE userID = @p0 AND validFrom = @p1", user.ID, always);
            // The allWeek entry is not stored as a day of its own.
            foreach (WorkDay day in user.WorkDays)
                if (day.WeekDay != WorkWeekDay.allWeek)
                    Execute("INSERT INTO UserWorkDay (userID, weekDayID, workTime, validFrom) VALUES (@p0, @p1, @p2, @p3)",
                            user.ID, WeekDayID(day.WeekDay), day.WorkTime, always);
        }

        /// <summary>
        /// Days of the database (1 Monday ... 7 Sunday) as WorkDays (Sunday 1 ... Saturday 7).
        /// </summary>
        private static WorkDayList ReadWorkDays(DataTable table)
        {
            WorkDayList days = new WorkDayList();
            foreach (DataRow row in table.Rows)
                days.Add(ReadWorkDay(row));
            return days;
        }

        private static WorkDay ReadWorkDay(DataRow row)
        {
            // Example: database day 1 (Monday) gives 1 % 7 + 1 = 2, Monday in WorkWeekDay. Day 7
            // (Sunday) gives 0 + 1 = 1.
            return new WorkDay((WorkWeekDay)(Convert.ToInt32(row["weekDayID"]) % 7 + 1), Convert.ToDecimal(row["workTime"]));
        }

        private static int WeekDayID(WorkWeekDay day)
        {
            // This is the inverse of ReadWorkDay. Sunday 1 gives (1 + 5) % 7 + 1 = 7, Monday 2
            // gives 0 + 1 = 1, and Saturday 7 gives 12 % 7 + 1 = 6.
            return ((int)day + 5) % 7 + 1;
        }

        #endregion

        private AbsenceUser FirstUser(string where, params object[] args)
        {
            List<AbsenceUser> users = ReadUsers(UserSelect + where, args);
            // Returns a new AbsenceUser when no row matches, so callers never get null and instead
            // check the ID.
            return users.Count > 0 ? users[0] : new AbsenceUser();
        }

        internal List<AbsenceUser> ReadUsers(string sql, params object[] args)
        {
            List<AbsenceUser> users = new List<AbsenceUser>();
            // One AbsenceUser per row, in the order of the query.
            foreach (DataRow row in Query(sql, args).Rows)
                users.Add(ReadUser(row));
            return users;
        }

        /// <summary>
        /// An AbsenceUser from a row of UserSelect.
        /// </summary>
        internal AbsenceUser ReadUser(DataRow row)
        {
            AbsenceUser user = new AbsenceUser();
            user.ID = Convert.ToUInt64(row["userID"]);
            user.SurName = Text(row["surname"]);
            user.FirstName = Text(row["firstname"]);
            user.MiddleName = Text(row["middlename"]);
            user.Birthday = Date(row["birthday"], new DateTime(1900, 1, 1));
            user.LoginName = Text(row["loginName"]);
            // The password is checked for presence only. It is neither decrypted nor kept.
            user.HasPassword = Text(row["loginPassword"]).Length > 0;
            // The security ID is decrypted here. GetUserByNTSID depends on this for its
            // comparison.
            user.NTSID = Reveal(row["ntsid"]);
            user.ExchangeID = Text(row["exchangeAddress"]);
            user.Visible = Flag(row["visible"]);
            user.AppVisible = Flag(row["appVisible"]);
            user.EntryDate = Date(row["entryDate"], new DateTime(1900, 1, 1));
            user.RetirementDate = Date(row["retirementDate"], NoRetirement);
            if (row["deputyID"] != DBNull.Value)
                user.DefaultDeputy = new AbsenceUser { ID = Convert.ToUInt64(row["deputyID"]) };
            user.SubstitutionRequired = Flag(row["deputyRequired"]);
            user.EntryApprovalCount = Convert.ToInt32(row["entryApprovalCount"]);
            user.UserDefinedApproval = Flag(row["userDefinedApproval"]);
            user.SubstitutionLimit = Convert.ToInt32(row["substitutionLimit"]);
            user.SubstitutionLimitAction = (SubstitutionLimitActionType)Convert.ToInt32(row["substitutionLimitAction"]);
            user.Memo = Text(row["memo"]);
            // Any log-on way counts: a password, a non-blank security ID or a non-blank mail
            // address.
            user.IsActive = user.HasPassword || user.NTSID.Trim().Length > 0 || user.ExchangeID.Trim().Length > 0;
            user.Email = Text(row["email"]);
            user.PersonalNumber = Text(row["personalNumber"]);
            string gender = Text(row["gender"]);
            // "male" or "1" gives male, and "female" or "2" gives female. Any other value,
            // including a missing attribute, gives unknown.
            user.Gender = gender == "male" || gender == "1" ? Gender.male : gender == "female" || gender == "2" ? Gender.female : Gender.unknown;
            AbsenceOrganisationalUnit unit = new AbsenceOrganisationalUnit();
            // A user without a primary unit gets unit 0 and level 0.
            unit.ID = row["organisationalUnitID"] == DBNull.Value ? 0 : Convert.ToInt32(row["organisationalUnitID"]);
            unit.Name = Text(row["organisationalUnitName"]);
            user.OrgUnit = unit;
            user.OrgUnitLevel = row["unitUserLevelID"] == DBNull.Value ? 0 : Convert.ToInt32(row["unitUserLevelID"]);
            user.Priority = row["priority"] == DBNull.Value ? 0 : Convert.ToInt32(row["priority"]);
            return user;
        }
    }
}
