using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using log4net;
using System.Collections.ObjectModel;

using EvroLor.Utils;
using EvroLor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Evrolor.Zeiterfassung.Data.Overtime;
using ApplicationException = Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException;
using SystemException = Evrolor.Zeiterfassung.Data.Exceptions.SystemException;
using Evrolor.CommonDatabase.Core;
using Evrolor.Zeiterfassung.Database;
using EvroLor.AbsenceManagement;
using Evrolor.Common;
using Evrolor.Common.Core;

namespace Evrolor.CommonDatabase
{
    /// <summary>
    /// Datenbankzugriffsschicht zum Umgang mit Mitarbeitern in der Datenbank.
    /// </summary>
    public class MitarbeiterDB : BaseDB
    {
        /// <summary>
        /// All members are static. Most delegate to SingletoneUM.Instance.am; the rest open a new
        /// SqlConnection per call from SingletoneDBConnection.Instance.connectionString and close
        /// it in finally.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        // Statement für ermitteln aller nicht zugeordneten Typen eines Mitarbeiters.
        public const string SQL_SELECT_MITARBEITER_NICHT_ZUGEORDNETE_TYPEN =
            "SELECT TimeTableType.timeTableTypeID " +
            "FROM TimeTableType " +
            "WHERE TimeTableType.timeTableTypeID > 1 " +
            "AND TimeTableType.isVisible = 1 AND TimeTableType.isEnabled = 1 " +
            "EXCEPT SELECT Time_User_Type.typeId FROM Time_User_Type " +
            "WHERE Time_User_Type.userId = @USR_ID AND Time_User_Type.deleted = 0";

        // Statement für Typenzuordnung zum Mitarbeiter.
        public const string SQL_TYPE_MITARBEITER_ZUORDNEN =
            "INSERT INTO Time_User_Type (userId, typeId, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
            "VALUES (@USR_ID, @TYPE_ID, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        // Statement um die Zuordnungsbeziehung der Zeittypen zum Mitarbeiter zu ermitteln.
        public const string SQL_SELECT_MITARBEITER_ZUGEORDNETE_TYPEN =
            "SELECT * FROM Time_User_Type WHERE userId = @USR_ID AND deleted = 0";

        // Statement für die Löschung der Typenzuordnung.
        public const string SQL_TYPEN_MITARBEITER_ZUORDNUNG_ENTFERNEN =
            "UPDATE Time_User_Type SET deleted = 1, geaendertUserID = @GEAENDERT_USER_ID, " +
            "geaendertAm = @GEAENDERT_DATUM WHERE " +
            "userId = @USR_ID AND typeId = @TYPE_ID";

        // Statement zum ermitteln der Benutzervorlieben
        public const string SQL_SELECT_USER_TREEVIEWSETTINGS =
            "SELECT * FROM UserTreeViewSettings WHERE userID = @USR_ID AND treeViewEnum = @TREEVIEW_ENUM";

        // Statement um Vorlieben einer TreeView zu ändeern
        public const string SQL_UPDATE_USER_TREEVIEWSETTINGS =
            "UPDATE UserTreeViewSettings SET IsExpanded = @ISEXPENDED, IsChecked = @ISCHECKED WHERE treeID = @TREE_ID";

        // Statement um Vorlieben einer TreeView zu löschen
        public const string SQL_DELETE_USER_TREEVIEWSETTINGS =
            "DELETE FROM UserTreeViewSettings WHERE userID = @USER_ID AND treeViewEnum = @TREE_ENUM";

        // Statement um Vorlieben einer TreeView zu speichern 
        public const string SQL_INSERT_USER_TREEVIEWSETTINGS =
            "INSERT INTO UserTreeViewSettings (userID, unitID, treeViewEnum, IsExpanded, IsChecked) " +
            "VALUES (@USER_ID, @UNIT_ID, @TREEVIEW_ENUM, @ISEXPENDED, @ISCHECKED)";

        // Statement für ermitteln der Benutzer für das LogIn im LogIn-Fenster.
        public const string SQL_SELECT_LOGIN_USER =
            "SELECT userID, surname, firstname FROM [User] WHERE loginPassword IS NOT NULL AND visible = 1 AND entryDate < GETDATE()";

        // Statement zum ermitteln der stellvertretenden Gruppe
        public const string SQL_SELECT_STELLVERTRETERGRUPPE_ID =
            "SELECT StellvertreterGruppe FROM [User] WHERE userID = @USR_ID";

        // Statement um die stellvertretenden Gruppe zu ändern
        public const string SQL_UPDATE_STELLVERTRETERGRUPPE_ID =
            "UPDATE [User] SET StellvertreterGruppe = @GRUPPE_ID WHERE userID = @USR_ID";

        /// <summary>
        /// Removes the named setting for every user, not for a single one.
        /// </summary>
        public const string SQL_DELETE_ALL_USERSETTINGS = "DELETE FROM UserSetting WHERE setting = @SETING";

        /// <summary>
        /// Looks up the value of one user-defined field for one calendar entry.
        /// </summary>
        public const string SQL_SELECT_FELDBENUTZERDEFINIERT = "SELECT fieldValue FROM [CalendarEntryUserFieldValue] " +
                                                               "WHERE calendarEntryID = @CAL_ENTRY_ID AND calendarEntryUserFieldID = @USER_FIELD_ID";

        // Statement um die Anstellungsdatüm zu ändern
        public const string SQL_UPDATE_USER_ENTRYDATE =
            "UPDATE [User] SET entryDate = @ENTRY_DATE WHERE userID = @USR_ID";

        // Statement um das Austrittsdatüm zu ändern
        public const string SQL_UPDATE_USER_RETIREMENT =
            "UPDATE [User] SET retirementDate = @RETIREMENT_DATE WHERE userID = @USR_ID";

        #region - Methoden -

        /// <summary>
        /// Ermittelt die Mitarbeiterdaten nach gesetzten Suchkriterien.
        /// </summary>
        /// <param name="suchkriterien"></param>
        /// <returns></returns>
        public static List<Mitarbeiter> SucheMitarbeiter(MitarbeiterSuche suchkriterien)
        {
            // aktiv selects the list with status 1 and passiv the one with status 0. Both flags
            // give the two lists one after the other; neither flag gives an empty list.
            List<Mitarbeiter> mitarbeiterDaten = new List<Mitarbeiter>();

            try
            {
                List<AbsenceUser> users = new List<AbsenceUser>();
                if (suchkriterien.aktiv)
                {
                    List<AbsenceUser> usersActive = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserList(1);
                    users.AddRange(usersActive);
                }

                if (suchkriterien.passiv)
                {
                    List<AbsenceUser> usersHidden = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserList(0);
                    users.AddRange(usersHidden);
                }

                int counter = 0;
                foreach (EvroLor.Utils.AbsenceUser absUser in users)
                {
                    counter++;
                    Mitarbeiter user = new Mitarbeiter(AbsenceManagementConversions.ToZeiterfassungUser(absUser));
                    // Each employee costs four separate setting lookups.
                    user.clientVersion = MitarbeiterDB.GetUserSettings(user.ID, UserSettingsEnum.APP_VERSION);
                    DateTime dt;
                    // The last login is shown as a short date in the current culture. A missing or
                    // unparseable value gives an empty string.
                    if (DateTime.TryParse(MitarbeiterDB.GetUserSettings(user.ID, UserSettingsEnum.LAST_LOGIN), out dt))
                        user.lastLogIn = dt.ToString("d");
                    else
                        user.lastLogIn = string.Empty;
                    user.lastIP = MitarbeiterDB.GetUserSettings(user.ID, UserSettingsEnum.LAST_USERIP);
                    user.lastHostName = MitarbeiterDB.GetUserSettings(user.ID, UserSettingsEnum.LAST_USERHOSTNAME);

                    mitarbeiterDaten.Add(user);
                }
            }
            catch (Exception exc)
            {
                // Any failure discards the partly filled list.
                throw new SystemException("FehlerDbMitarbeiterSearch", exc);
            }
            return mitarbeiterDaten;
        }

        /// <summary>
        /// Ermittelt die Mitarbeiterdaten über die eindeutige Mitarbeiterkennung.
        /// </summary>
        /// <param name="mitarbeiterId"></param>
        /// <returns></returns>
        public static Mitarbeiter SucheMitarbeiter(ulong mitarbeiterId)
        {
            Mitarbeiter mitarbeiterDaten = null;

            try
            {
                // Going by the argument order of GetUser in this class, only deputy data is
                // requested.
                AbsenceUser user = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUser(mitarbeiterId, false, false, true, false);
                mitarbeiterDaten = new Mitarbeiter(AbsenceManagementConversions.ToZeiterfassungUser(user));
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbMitarbeiterGet", exc);
            }

            return mitarbeiterDaten;
        }

        public static void AktualisiereMitarbeiterdaten( List<MitarbeiterImEx> mitarbeiterliste)
        {   
            try
            {
                // Import rules: an error while copying fields or resolving the Windows SID skips
                // just that employee, logged at debug level. An error after that point, in reading
                // the password, saving or setting the attribute, ends the whole run as
                // SystemException. There is no transaction, so employees handled before the
                // failure stay saved.
                Log.Debug("Import/Aktualisierung von " + mitarbeiterliste.Count + " Mitarbeiter wurde gestartet.");
                foreach (MitarbeiterImEx mitarbeiter in mitarbeiterliste)
                {
                    // The user object holds only the fields copied below plus its defaults, and
                    // that object is what SetUser saves.
                    AbsenceUser user = new AbsenceUser();
                    try
                    {
                        user.ID = mitarbeiter.ID;
                        user.SurName = mitarbeiter.SurName;
                        user.FirstName = mitarbeiter.FirstName;
                        user.PersonalNumber = mitarbeiter.PersonalNumber;
                        user.Email = mitarbeiter.Email;

                        // NTAccount.Translate throws IdentityNotMappedException when the domain
                        // and user name cannot be resolved. That employee is then skipped by the
                        // inner catch.
                        System.Security.Principal.SecurityIdentifier sid = GetSIDFromDomainAndUserName(mitarbeiter.ADDomain, mitarbeiter.ADUser);
                        user.NTSID = sid.Value;
                    }
                    catch (Exception e)
                    {
                        Log.Debug("Fehler bei Aktualisieren von " + mitarbeiter.SurName + " " + mitarbeiter.FirstName);
                        Log.Debug(e.Message);
                        continue;
                    }

                    // zugriff auf password ist durch zugriff auf die datenbank erforderlich.
                    string password = GetUserPassword(user);
                    // The user is saved under the ID from the import list, together with the
                    // password read just above. If the password could not be read,
                    // UnknownUserException has already ended the run through the outer catch.
                    SetUser(user, password);

                    // The personal number is written a second time, as a user attribute, after
                    // SetUser.
                    EvroLor.UserManagement.UserAttribute personalAttribute = 
                        new EvroLor.UserManagement.UserAttribute(5, "Personalnummer"
                                                            , "Personalnummer"
                                                            , user.PersonalNumber);
                    EvroLor.CommonDatabase.SingletoneUM.Instance.am.SetUserAttribute(user, personalAttribute);

                    Log.Debug(mitarbeiter.SurName + " " + mitarbeiter.FirstName + " wurde erfolgreich aktualisiert.");
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbAktualisiereMitarbeiterdaten", exc);
            }
        }

        private static System.Security.Principal.SecurityIdentifier GetSIDFromUserName(string User)
        {
            System.DirectoryServices.AccountManagement.UserPrincipal user =
                System.DirectoryServices.AccountManagement.UserPrincipal.FindByIdentity(
                new System.DirectoryServices.AccountManagement.PrincipalContext(System.DirectoryServices.AccountManagement.ContextType.Domain),
                User);
            return user.Sid;
        }

        public static System.Security.Principal.SecurityIdentifier GetSIDFromDomainAndUserName(string Domain, string User)
        {
            // Resolution uses the Windows account lookup and throws IdentityNotMappedException if
            // the name is unknown.
            System.Security.Principal.NTAccount account = new System.Security.Principal.NTAccount(Domain, User);
            return (System.Security.Principal.SecurityIdentifier)account.Translate(typeof(System.Security.Principal.SecurityIdentifier));               
        }

        /// <summary>
        /// Ermittelt die nachzuladenden Daten.
        /// </summary>
        /// <param name="abteilung"></param>
        /// <returns></returns>
        public static Abteilung Nachladen(Abteilung abteilung)
        {
            // The active users (status 1) of the department are added to the passed object itself,
            // and that same instance is returned.
            Abteilung extAbteilung = abteilung;

            try
            {
                List<AbsenceUser> users = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserList( AbsenceManagementConversions.GetOrganisationalUnit(abteilung), 1);
                foreach (EvroLor.Utils.AbsenceUser absoluteUser in users)
                {
                    Mitarbeiter user = new Mitarbeiter( AbsenceManagementConversions.ToZeiterfassungUser(absoluteUser) );

                    // This reads the overtime account balance for the month before the current
                    // date.
                    StringHashMap map = UeberstundenDB.GetUeberstundenkontoStandDesMitarbeitersZumMonat(user.ID, DateTime.Now.AddMonths(-1), UeberstundenkontoTyp.Ueberstunden, true);
                    // An id above 0 means a balance exists; otherwise UeberstundenStandVormonat
                    // keeps its default. The map values must be a boxed long and a TimeSpan, or
                    // unboxing throws. Example: 12 h 30 min gives 12.5, and a negative balance
                    // stays negative.
                    if ((long)map.Value("id") > 0)
                    {
                        TimeSpan kontostand = (TimeSpan)map.Value("kontostand");
                        user.UeberstundenStandVormonat = Convert.ToDecimal(kontostand.TotalHours);
                    }
                    
                    extAbteilung.Mitarbeiter.Add(user);
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbMitarbeiterNachladen", exc);
            }

            return extAbteilung;
        }

        public static Mitarbeiter GetMitarbeiter(ulong mitarbeiterId)
        {
            Mitarbeiter mitarbeiter = ArbeitszeitUtil.GetMitarbeiter(mitarbeiterId, SingletoneDBConnection.Instance.connectionString);
            // Workdays are loaded only when missing, so a list that is already filled is kept.
            if (mitarbeiter.AbsUser != null && mitarbeiter.AbsUser.WorkDays == null)
            {
                mitarbeiter.AbsUser.WorkDays = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserWorkDays(mitarbeiter.AbsUser);
            }
            
            return mitarbeiter;
        }

        /// <summary>
        /// Ermittelt alle aktiven Mitarbeiter.
        /// </summary>
        /// <returns></returns>
        public static List<Mitarbeiter> ErmittleMitarbeiter()
        {
            List<Mitarbeiter> mitarbeiterliste = new List<Mitarbeiter>();

            try
            {
                List<AbsenceUser> users = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserList(1);
                foreach (EvroLor.Utils.AbsenceUser absUser in users)
                {
                    Mitarbeiter user = new Mitarbeiter(AbsenceManagementConversions.ToZeiterfassungUser(absUser));
                    // The source AbsenceUser is kept here, which SucheMitarbeiter does not do.
                    user.AbsUser = absUser;
                    mitarbeiterliste.Add(user);
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbMitarbeiterSearch", exc);
            }

            return mitarbeiterliste;
        }

        /// <summary>
        /// Ermittelt die dem Mitarbeiter nicht zugeordneten Typen.
        /// </summary>
        /// <param name="mitarbeiter"></param>
        /// <returns></returns>
        public static List<Artikel> ErmittleMitarbeiterNichtZugeordneteTypen(Mitarbeiter mitarbeiter)
        {
            // Candidates are visible, enabled types with an ID above 1, minus types with a
            // non-deleted assignment. EXCEPT also removes duplicate IDs. Types that
            // ErmittleArtikel cannot resolve are dropped.
            List<Artikel> nichtZugeordneteTypen = new List<Artikel>();
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_SELECT_MITARBEITER_NICHT_ZUGEORDNETE_TYPEN;
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = mitarbeiter.ID;

                sqlConnection.Open();
                SqlDataReader sqlDataReader = sqlCommand.ExecuteReader();
                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        // timeTableTypeID must arrive as int for this unboxing cast.
                        Artikel artikel = ZeitTypDB.ErmittleArtikel((int)sqlDataReader["timeTableTypeID"]);
                        if (artikel != null)
                            nichtZugeordneteTypen.Add(artikel);
                    }
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbGetNichtZugeordneteTypen", exc);
            }
            finally
            {
                sqlConnection.Close();
            }

            return nichtZugeordneteTypen;
        }

        /// <summary>
        /// Ordnet die übergebene Typenliste dem Mitarbeiter zu.
        /// </summary>
        /// <param name="mitarbeiter"></param>
        /// <param name="typenZuordnen"></param>
        /// <returns></returns>
        public static bool TypenMitarbeiterZuordnen(Mitarbeiter mitarbeiter, List<Artikel> typenZuordnen)
        {
            // All inserts run in one transaction: either every listed type is assigned or, on any
            // error, none is. The method returns true or throws SystemException; it never returns
            // false. An empty list commits nothing and returns true.
            bool success = false;
            using (SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                sqlConnection.Open();
                SqlTransaction sqlTransaction = sqlConnection.BeginTransaction("X");
                try
                {
                    SqlCommand sqlCommand = new SqlCommand();
                    sqlCommand.Connection = sqlConnection;
                    sqlCommand.Transaction = sqlTransaction;

                    // Each element is cast to TimeTableType. An Artikel of another runtime type
                    // throws InvalidCastException, which rolls back the whole batch.
                    foreach (TimeTableType artikel in typenZuordnen)
                    {
                        sqlCommand.CommandText = MitarbeiterDB.SQL_TYPE_MITARBEITER_ZUORDNEN;
                        // The command is reused for every row, so its parameters must be cleared.
                        // A second @USR_ID added to the same command would make the statement
                        // fail.
                        sqlCommand.Parameters.Clear();
                        sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = mitarbeiter.ID;
                        sqlCommand.Parameters.Add("@TYPE_ID", SqlDbType.Int).Value = artikel.ID;
                        // This adds the creation and change tracking parameters that the INSERT
                        // refers to. It must come after Clear, or they are lost.
                        AddTrackingDataInsert(sqlCommand);

                        sqlCommand.ExecuteNonQuery();
                        Log.Debug("Typenzuordnung '" + artikel.ID + "' am Mitarbeiter '" + mitarbeiter.ID + "' erstellt.");
                    }
                    sqlTransaction.Commit();
                    success = true;
                }
                catch (Exception exc)
                {
                    Log.Error(exc.StackTrace);
                    // Attempt to roll back the transaction.
                    try
                    {
                        Log.Error("Rollback aller Typenzuordnungen am Mitarbeiter '" + mitarbeiter.ID + "' ...");
                        // A failing rollback is only written to the console. The original
                        // exception is still the one wrapped and thrown below.
                        sqlTransaction.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception exc2)
                    {
                        // Rollback failed.
                        Console.WriteLine("Rollback Exception Type: {0}", exc2.GetType());
                        Console.WriteLine("  Message: {0}", exc2.Message);
                    }
                    throw new SystemException("FehlerDbInsertTypenzuordnung", exc);
                }
                finally
                {
                    sqlConnection.Close();
                }
            }

            return success;
        }

        /// <summary>
        /// Ermittelt die dem Mitarbeiter zugeordneten Typen.
        /// </summary>
        /// <param name="mitarbeiter"></param>
        /// <returns></returns>
        public static List<Artikel> ErmittleMitarbeiterZugeordneteTypen(Mitarbeiter mitarbeiter)
        {
            List<Artikel> zugeordneteTypen = new List<Artikel>();
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_SELECT_MITARBEITER_ZUGEORDNETE_TYPEN;
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = mitarbeiter.ID;

                sqlConnection.Open();
                SqlDataReader sqlDataReader = sqlCommand.ExecuteReader();
                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        // typeId must arrive as int. Only non-deleted assignments are read, and
                        // unresolved types are dropped.
                        Artikel artikel = ZeitTypDB.ErmittleArtikel((int)sqlDataReader["typeId"]);
                        if (artikel != null)
                            zugeordneteTypen.Add(artikel);
                    }
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbGetZugeordneteTypen", exc);
            }
            finally
            {
                sqlConnection.Close();
            }

            return zugeordneteTypen;
        }

        /// <summary>
        /// Löscht die zugeordneten Typen vom Mitarbeiter.
        /// </summary>
        /// <param name="mitarbeiter"></param>
        /// <param name="typenNichtZuordnen"></param>
        /// <returns></returns>
        public static bool MitarbeiterTypenNichtZuordnen(Mitarbeiter mitarbeiter, List<Artikel> typenNichtZuordnen)
        {
            // Soft delete in one transaction: matching rows get deleted = 1 and stay in
            // Time_User_Type, and a later assignment inserts a new row. The method returns true or
            // throws; an empty list returns true. A type that was never assigned updates no row
            // and raises no error.
            bool success = false;
            using (SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                sqlConnection.Open();
                SqlCommand sqlCommand = new SqlCommand();
                SqlTransaction sqlTransaction = sqlConnection.BeginTransaction("X");
                sqlCommand.Connection = sqlConnection;
                sqlCommand.Transaction = sqlTransaction;
                try
                {
                    // Same cast rule as when assigning: every element must be a TimeTableType, or
                    // the whole batch is rolled back.
                    foreach (TimeTableType artikel in typenNichtZuordnen)
                    {
                        sqlCommand.CommandText = MitarbeiterDB.SQL_TYPEN_MITARBEITER_ZUORDNUNG_ENTFERNEN;
                        sqlCommand.Parameters.Clear();
                        sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = mitarbeiter.ID;
                        sqlCommand.Parameters.Add("@TYPE_ID", SqlDbType.Int).Value = artikel.ID;
                        AddTrackingDataUpdate(sqlCommand);

                        sqlCommand.ExecuteNonQuery();
                        Log.Debug("Typzuordnung '" + artikel.ID + "' am Mitarbeiter '" + mitarbeiter.ID + "' gelöscht.");
                    }
                    sqlTransaction.Commit();
                    success = true;
                }
                catch (Exception exc)
                {
                    Log.Error(exc.StackTrace);
                    // Attempt to roll back the transaction.
                    try
                    {
                        Log.Error("Rollback der Löschung aller Typzuordnungen am Mitarbeiter '" + mitarbeiter.ID + "' ...");
                        sqlTransaction.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception exc2)
                    {
                        // Rollback failed.
                        Console.WriteLine("Rollback Exception Type: {0}", exc2.GetType());
                        Console.WriteLine("  Message: {0}", exc2.Message);
                    }
                    throw new SystemException("FehlerDbInsertTypenzuordnung", exc);
                }
                finally
                {
                    sqlConnection.Close();
                }                
            }

            return success;
        }

        #endregion

        #region -- Administration Users ---

        /// <summary>
        /// saves a string value to the Usersettings of the given user specified by its key
        /// </summary>
        /// <param name="id"></param>
        /// <param name="key"></param>
        /// <param name="value"></param>
        public static void SetUserSettings(ulong id, string key, string value)
        {
            EvroLor.CommonDatabase.SingletoneUM.Instance.am.SetUserSettings(id, key, value);
        }

        /// <summary>
        /// may throw UnknownUserException
        /// </summary>
        /// <param name="name"></param>
        /// <returns></returns>
        public static ulong GetUserIDByLoginName(string name)
        {
            ulong uID = 0;

            // A null ID from the user manager becomes UnknownUserException, so null never reaches
            // the caller.
            ulong? tID = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserIDByLoginName(name);
            if (tID != null)
                uID = tID.Value;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }

            return uID;
        }

        public static EvroLor.Common.Core.Benutzer GetUserLight(ulong uID)
        {
            EvroLor.Common.Core.Benutzer user = null;
            AbsenceUser user1 = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserLight(uID);
            if (user1 != null)
                user = EvroLor.Common.ObjektKonverter.BenutzerAusOldAbsenceUser(user1);
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }

            return user;
        }

        public static List<User> GetLoginUsers()
        {
            // Lists users with a password, visible = 1 and an entry date before the server's
            // current time. A NULL entry date fails that comparison and is excluded. Because of
            // the filter, every returned user is marked active.
            List<User> users = new List<User>();
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_SELECT_LOGIN_USER;

                sqlConnection.Open();
                SqlDataReader sqlDataReader = sqlCommand.ExecuteReader();
                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        // userID must be bigint, and surname and firstname must not be NULL; the
                        // casts throw on DBNull.
                        ulong id = (ulong)(long)sqlDataReader["userID"];
                        string surname = (string)sqlDataReader["surname"];
                        string firstname = (string)sqlDataReader["firstname"];
                        User user = new User(id, surname, firstname);
                        user.IsActive = true;
                        users.Add(user);
                    }
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbGetZugeordneteTypen", exc);
            }
            finally
            {
                sqlConnection.Close();
            }

            return users;
        }

        public static EvroLor.Utils.AbsenceUser GetUser(ulong userId, bool getExclusion = false, bool getRegion = false, bool getDeputy = false, bool getNTSID = false)
        {
            // With all flags at their default of false, only the basic user data is requested. A
            // null result becomes UnknownUserException.
            AbsenceUser user = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUser(userId, getExclusion, getRegion, getDeputy, getNTSID);
            if (user != null)
                return user;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        public static DateListCollection GetHolidays()
        {
            // A null result becomes UnknownUserException with key MsgLoginFailUser. The wrappers
            // below that check for null follow the same pattern.
            DateListCollection bundeslander = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetHolidays();
            if (bundeslander != null)
                return bundeslander;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        public static List<EvroLor.Utils.CalendarDate> GetHolidaysOfUser(EvroLor.UserManagement.User user)
        {
            return SingletoneUM.Instance.am.GetHolidayListOfUser(user);
        }

        public static bool UserHasPersonalcalendarSync(UInt64 userID)
        {
            return SingletoneUM.Instance.am.UserHasPersonalcalendarSync(userID);
        }

        public static bool ExchangeSyncOwnInPublic(UInt64 userID)
        {
            return SingletoneUM.Instance.am.ExchangeSyncOwnInPublic(userID);
        }
        
        public static bool UserHasMembersInPersonalcalendarSync(UInt64 userID)
        {
            return SingletoneUM.Instance.am.UserHasMembersInPersonalcalendarSync(userID);
        }

        public static string GetUserPassword(EvroLor.UserManagement.User user)
        {
            string password = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserPassword(user);
            if (password != null)
                return password;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        public static string GetUserNTSID(EvroLor.UserManagement.User user)
        {
            string ntsid = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserNTSID(user);
            if (ntsid != null)
                return ntsid;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
		
        }

        public static List<AbsenceUser> GetResponsibleUsersForUser(EvroLor.UserManagement.User user)
        {
            List<AbsenceUser> userList = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetResponsibleUsersForUser(user);
            if (userList != null)
                return userList;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
		
        }

        public static SkillList GetSkills()
        {
            SkillList erg = SingletoneUM.Instance.am.GetSkills();
            if (erg != null)
                return erg;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
		
		
        }

        public static System.Int32 GetSkillDistribution(Skill distSkill)
        {
            // This is the total of the per-user values for the skill. An empty distribution gives
            // 0.
            System.Int32 distSum = 0;
            foreach (KeyValuePair<EvroLor.UserManagement.User, System.Int32> SkillPair in SingletoneUM.Instance.am.GetSkillDistribution(distSkill))
            {
                distSum += SkillPair.Value;
            }
            return distSum;

        }

        public static SkillList GetUserSkills(EvroLor.UserManagement.User user)
        {
            SkillList erg = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserSkills(user);
            if (erg != null)
                return erg;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
		
        }

        public static SkillCategoryList GetSkillCategories()
        {
            SkillCategoryList sc = SingletoneUM.Instance.am.GetSkillCategories();
            if (sc != null)
                return sc;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
		
        }

        public static EvroLor.UserManagement.OrganisationalUnitList GetOrganisationalUnitListOfUser(EvroLor.UserManagement.User user)
        {

            EvroLor.UserManagement.OrganisationalUnitList unitList = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetOrganisationalUnitListOfUser(user);
            if (unitList != null)
                return unitList;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        /// <summary>
        /// Returns a List of all year an user has entries
        /// </summary>
        /// <param name="user">The user to get the list from</param>
        /// <returns>List of years</returns>
        public static List<int> GetUsersYearsList(EvroLor.UserManagement.User user)
        {
            List<int> ul = SingletoneUM.Instance.am.GetUsersYearsList(user, false);
            if (ul != null)
                return ul;
            else
            {
                throw new UnknownUserException("MsgGetUsersYearsList");
            }
        }

        public static VacationYearStatistics GetVacationYearStatisticsForUserWithID(UInt64 userID, int year, DateTime calcDate, bool doAsSpan = false, DateTime? startDate = null, DateTime? endDate = null)
        {
            // Both dates must be supplied. .Value throws InvalidOperationException when either is
            // null, even though the parameters default to null.
            return SingletoneUM.Instance.am.GetVacationYearStatisticsForUserWithID(userID, year, calcDate, doAsSpan, startDate.Value, endDate.Value);
        }

        public static VacationYearStatistics GetVacationYearStatisticsForUserWithID(UInt64 userID, int year, DateTime dateTime)
        {
            // Without a span, both dates are passed as default(DateTime). A null result becomes
            // UnknownUserException.
            VacationYearStatistics stat = SingletoneUM.Instance.am.GetVacationYearStatisticsForUserWithID(userID, year, dateTime, false, default(DateTime), default(DateTime));
            if (stat != null)
                return stat;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        public static VacationYearStatistics GetVacationYearStatisticsForUserWithIDAddMissing(UInt64 userID, int year, DateTime dateTime)
        {
            // A null result is reported as ApplicationException, with the year and a line break as
            // message arguments.
            VacationYearStatistics stat = SingletoneUM.Instance.am.GetVacationYearStatisticsForUserWithIDAddMissing(userID, year, dateTime);
            if (stat != null)
            {
                return stat;
            }
            else
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgVersuchtGesperrtJahrHinzuzufuegen", year.ToString(), Environment.NewLine);
            }
        }

        /// <summary>
        /// Checks if the user has a manual vacation expiry date, which needs to be 
        /// taken into account whenever the next vacation expiry date is calculated.
        /// </summary>
        /// <param name="user">User to check</param>
        /// <param name="year">The year to check</param>
        /// <returns></returns>
        public static bool IsManualVacationExpiryDate(EvroLor.UserManagement.User user, int year)
        {
            return SingletoneUM.Instance.am.IsManualVacationExpiryDate(user, year);
        }

        public static decimal GetCalculatedCarriedLeaveIntoYear(UInt64 userID, int year)
        {
            return SingletoneUM.Instance.am.GetCalculatedCarriedLeaveIntoYear(userID, year);
        }

        /// <summary>
        /// Retrieves a list of all user attributes of the user selected that are defined in the settings dialog
        /// </summary>
        /// <param name="user">the user to fetch the attributes</param>
        /// <param name="locked">if ture, it retrieves all locked attributes</param>
        /// <returns>a list of all user attributes of the given user according to the attributes defined in the settings dialog</returns>
        public static EvroLor.UserManagement.UserAttributeList GetUserAttributes(EvroLor.UserManagement.User user, bool locked)
        {
            return SingletoneUM.Instance.am.GetUserAttributes(user, locked);
        }

        /// <summary>
        /// Retrieves a list of all available attributes, ist used in settings dialog
        /// </summary>
        /// <param name="locked">if true, returns the permanent attrivutes list</param>
        /// <returns>a list of all available attributes</returns>
        public static EvroLor.UserManagement.UserAttributeList GetAttributeList(bool locked)
        {
            return SingletoneUM.Instance.am.GetAttributeList(locked);
        }

        /// <summary>
        /// Returns the UserMemo of a user
        /// </summary>
        /// <param name="user">the user whos UserMemo should be returned</param>
        /// <returns>string of Memo</returns>
        public static string GetUserMemo(EvroLor.UserManagement.User user)
        {
            return SingletoneUM.Instance.am.GetUserMemo(user);
        }

        public static bool SetAnnualLeave(EvroLor.UserManagement.User user, int year, decimal leave, bool manuallySet = false)
        {
            // false becomes UnknownUserException, so a normal return is always true.
            bool ret = SingletoneUM.Instance.am.SetAnnualLeave(user, year, leave, manuallySet);
            if (ret)
                return ret;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        public static void UpdateCarriedLeaveForUser(EvroLor.UserManagement.User user, int firstYear)
        {
            SingletoneUM.Instance.am.UpdateCarriedLeaveForUser(user, firstYear);
        }


        /// <summary>
        /// Sets the vacation expiry date for a specific user and year.
        /// </summary>
        /// <param name="user"></param>
        /// <param name="year"></param>
        /// <param name="vacationExpiryDate">If null, the value in the db is deleted and set to NULL.</param>
        /// <returns></returns>
        public static bool SetAnnualLeaveExpiration(EvroLor.UserManagement.User user, int year, DateTime? vacationExpiryDate)
        {
            // Unlike SetAnnualLeave, false is returned as is and does not become an exception.
            bool ret = SingletoneUM.Instance.am.SetAnnualLeaveExpiration(user, year, vacationExpiryDate);
            if (ret)
                return ret;
            else
                return false;
        }

        /// <summary>
        /// Retrieves a list of all deleted user
        /// </summary>
        /// <returns>a list of all deleted  user</returns>
        public static List<EvroLor.Utils.AbsenceUser> GetDeletedUserList()
        {
            List<AbsenceUser> deletedUsers = EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetDeletedUserList();
            if (deletedUsers != null)
                return deletedUsers;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
		
        }

        /// <summary>
        /// Inserts or updates a user in the database
        /// </summary>
        /// <param name="user">the user to update/insert</param>
        public static void SetUser(EvroLor.UserManagement.User user)
        {
            SingletoneUM.Instance.am.SetUser(user);
        }

        /// <summary>
        /// Deletes the alias of a user in an organisational unit
        /// </summary>
        /// <param name="user">the user</param>
        /// <param name="unit">the organisational unit</param>
        /// <returns>true on success, otherwise an UnknownUserException is thrown</returns>
        public static bool DeleteUserAlias(EvroLor.UserManagement.User user, EvroLor.UserManagement.OrganisationalUnit unit)
        {
            bool ret = SingletoneUM.Instance.am.DeleteUserAlias(user, unit);
            if (ret)
                return ret;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }


        /// <summary>
        /// Deletes an existing user
        /// </summary>
        /// <param name="user">the user to delete</param>
        /// <returns>true on success, otherwise an UnknownUserException is thrown</returns>
        public static bool DeleteUser(EvroLor.UserManagement.User user)
        {
            bool ret = SingletoneUM.Instance.am.DeleteUser(user);
            if (ret)
                return ret;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }


        public static bool  SetUserOrganisationalUnit(EvroLor.UserManagement.User user, EvroLor.UserManagement.OrganisationalUnit unit)
        {
            bool ret = SingletoneUM.Instance.am.SetUserOrganisationalUnit(user, unit);
            if (ret)
                return ret;
            else
            {
                throw new UnknownUserException("MsgLoginFailUser");
            }
        }

        public static EvroLor.AbsenceManagement.CustomFieldList GetUserDefinedFields(CalendarEntryType calType)
        {
            return SingletoneUM.Instance.am.GetUserDefinedFields(calType);
        }

        /// <summary>
        /// Gets the value of a user defined field within an entry
        /// </summary>
        /// <param name="calendarEntryUserFieldID"></param>
        /// <param name="calendarEntryId"></param>
        /// <returns>Returns string.empty, if not set</returns>
        public static string GetUserDefinedFieldValue(int calendarEntryUserFieldID, ulong calendarEntryId)
        {
            string value = string.Empty;

            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_SELECT_FELDBENUTZERDEFINIERT;
                sqlCommand.Parameters.Clear();
                sqlCommand.Parameters.Add("@CAL_ENTRY_ID", SqlDbType.BigInt).Value = calendarEntryId;
                sqlCommand.Parameters.Add("@USER_FIELD_ID", SqlDbType.Int).Value = calendarEntryUserFieldID;

                sqlConnection.Open();
                SqlDataReader sqlDataReader = sqlCommand.ExecuteReader();
                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        // With several rows the last non-NULL value wins; a NULL row leaves the
                        // previous value. Without rows the result stays empty.
                        object val = sqlDataReader["fieldValue"];
                        if (val != DBNull.Value)
                            value = (string)val;
                    }
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("GetUserDefinedFieldValue", exc);
            }
            finally
            {
                sqlConnection.Close();
            }
            return value;
        }

        public static bool SetCustomField(EvroLor.AbsenceManagement.CustomField field)
        {
            return SingletoneUM.Instance.am.SetCustomField(field);
        }

        public static bool DeleteCustomFields(EvroLor.AbsenceManagement.CustomField field)
        {
            return SingletoneUM.Instance.am.DeleteCustomFields(field);
        }

        /// <summary>
        /// returns the requested setting for a user
        /// </summary>
        /// <param name="userID"></param>
        /// <param name="setting"></param>
        /// <returns></returns>
        public static string GetUserSettings(ulong userID, UserSettingsEnum setting)
        {
            // The key is the enum member name, the same text that DeleteAllUserSettings uses as
            // its key.
            string s = setting.ToString();
            return SingletoneUM.Instance.am.GetUserSettings(userID, setting.ToString());
        }

        /// <summary>
        /// returns the requested setting for the current user
        /// </summary>
        /// <param name="setting"></param>
        /// <returns></returns>
        public static string GetUserSettings(UserSettingsEnum setting)
        {
            string s = setting.ToString();
            // A logged-in user is required; the ID comes from LoggedUser.
            ulong uid = SingletoneUM.Instance.am.LoggedUser.ID;
            return SingletoneUM.Instance.am.GetUserSettings(uid, setting.ToString());
        }

        /// <summary>
        /// returns the requested setting for a user, if userID is null the current users setting will be returned
        /// </summary>
        /// <param name="userSettingsKey"></param>
        /// <param name="userID"></param>
        /// <returns></returns>
        public static string GetUserSettings( string userSettingsKey, ulong? userID = null)
        {
            // A null userID selects the logged-in user.
            if (userID == null)
            {
                userID = SingletoneUM.Instance.am.LoggedUser.ID;
            }
            return SingletoneUM.Instance.am.GetUserSettings(userID.Value, userSettingsKey);
        }

        public static bool DeleteAllUserSettings(UserSettingsEnum setting)
        {
            // The setting is deleted for all users. The method returns true or throws; a setting
            // that nobody has deletes nothing and still returns true.
            bool success = true;
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_DELETE_ALL_USERSETTINGS;
                sqlCommand.Parameters.Add("@SETING", SqlDbType.NVarChar).Value = setting.ToString();

                sqlConnection.Open();
                sqlCommand.ExecuteNonQuery();
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDb-DeleteAllUserSettings", exc);
            }
            finally
            {
                sqlConnection.Close();
            }
            return success;
        }


        /// <summary>
        /// Returns a List of years in which there are entries
        /// </summary>
        /// <returns></returns>
        public static SortedSet<int> GetCalendarEntriesYearsList()
        {
            return SingletoneUM.Instance.am.GetCalendarEntriesYearsList();
        }

        /// <summary>
        /// Checks if a year is locked or not
        /// </summary>
        /// <param name="year">the year</param>
        /// <returns>true if it's locked otherwise false</returns>
        public static bool IsLockedYear(int year)
        {
            return SingletoneUM.Instance.am.IsLockedYear(year);
        }

        /// <summary>
        /// locks/unlocks a year
        /// </summary>
        /// <param name="year">the year</param>
        /// <param name="isLock">true, if to be locked, false if to be unlocked</param>
        /// <returns>true on success</returns>
        public static bool SetYearLock(int year, bool isLock)
        {
            return SingletoneUM.Instance.am.SetYearLock(year, isLock);
        }


        /// <summary>
        /// queries the server about the enabled modules
        /// </summary>
        /// <returns>a list of the modules</returns>
        public static List<string> EnabledModules()
        {
            return SingletoneUM.Instance.am.EnabledModules;
        }

        /// <summary>
        /// Will update all users regarding to the carried over leave
        /// </summary>
        /// <param name="startYear">The year at which the calc will start  (i.E.) no need to recalulcate everything, 
        /// as the carried over leave is irrelevant for this year (no decrease in leave anyway)</param>
        ///<param name="forceManualOverwrite">If true, even years with a manual over carried leave will be overwritten</param>
        public static void RecalculateAllCarriedLeaveAndCreateYears(int? startYear, bool forceManualOverwrite)
        {
            SingletoneUM.Instance.am.RecalculateAllCarriedLeaveAndCreateYears(startYear, forceManualOverwrite);
        }

        /// <summary>
        /// Will update all users regarding to the carried over leave
        /// </summary>
        /// <param name="startYear">The year at which the calc will start  (i.E.) no need to recalulcate everything, 
        /// as the carried over leave is irrelevant for this year (no decrease in leave anyway)</param>
        ///<param name="forceManualOverwrite">If true, even years with a manual over carried leave will be overwritten</param>
        public static void RecalculateAllCarriedLeave(int? startYear, bool forceManualOverwrite)
        {
            SingletoneUM.Instance.am.RecalculateAllCarriedLeave(startYear, forceManualOverwrite);
        }

        /// <summary>
        /// Gets the default vacation expiry date for a user, depending on his state.
        /// </summary>
        /// <param name="user">The user.</param>
        /// <returns></returns>
        public static DateTime GetDefaultVacationExpiryDate(EvroLor.UserManagement.User user)
        { 
            return SingletoneUM.Instance.am.GetDefaultVacationExpiryDate(user);
        }

        /// <summary>
        /// Stellt sicher, dass die Urlaubspositionen für ein Nutzer bis zu einem gewissen Jahr vorhanden sind.
        /// </summary>
        /// <param name="targetYear">Das Jahr bis zu welchem mindestens die Positionen angelegt sein muessen.</param>
        /// <param name="user">Der Benutzer.</param>
        public static void EnsureVacationYearForUser(EvroLor.Utils.AbsenceUser user, int targetYear)
        {
            SingletoneUM.Instance.am.EnsureVacationYearForUser(user, targetYear);
        }

        /// <summary>
        /// delete a skill by its id
        /// </summary>
        /// <param name="deletedSkill"></param>
        public static void DeleteSkill(Skill deletedSkill)
        {
            SingletoneUM.Instance.am.DeleteSkill(deletedSkill);
        }

        /// <summary>
        /// delete a skill category by its id
        /// </summary>
        /// <param name="deletedSkillCategory"></param>
        public static void DeleteSkillCategory(SkillCategory deletedSkillCategory)
        {
            SingletoneUM.Instance.am.DeleteSkillCategory(deletedSkillCategory);
        }

        /// <summary>
        /// sets a skill to the database
        /// </summary>
        /// <param name="setSkill"></param>
        /// <returns>the id of the set Skill</returns>
        public static int SetSkill(Skill setSkill)
        {
            return SingletoneUM.Instance.am.SetSkill(setSkill);
        }

        /// <summary>
        /// sets a skill category to the database
        /// </summary>
        /// <param name="setSkillCategory"></param>
        /// <returns>the id of the set SkillCategory</returns>
        public static int SetSkillCategory(SkillCategory setSkillCategory)
        {
            return SingletoneUM.Instance.am.SetSkillCategory(setSkillCategory);
        }

        /// <summary>
        /// Sets an permanent attribute to the database
        /// </summary>
        /// <param name="att">the attribute to set</param>
        public static void SetLockedAttribute(EvroLor.UserManagement.UserAttribute att)
        {
            SingletoneUM.Instance.am.SetLockedAttribute(att);
        }

        /// <summary>
        /// Sets an user defined attribute to the database
        /// </summary>
        /// <param name="att">the attribute to set</param>
        public static void SetCustomAttribute(EvroLor.UserManagement.UserAttribute att)
        {
            SingletoneUM.Instance.am.SetCustomAttribute(att);
        }

        /// <summary>
        /// Deletes a user defined attribute from the database
        /// </summary>
        /// <param name="att">the attribute to delete</param>
        public static void DeleteCustomAttribute(EvroLor.UserManagement.UserAttribute att)
        {
            SingletoneUM.Instance.am.DeleteCustomAttribute(att);
        }

        /// <summary>
        /// Inserts or updates a user in the database
        /// </summary>
        /// <param name="usr">the user to update/insert</param>
        /// <returns>the id of the updated/inserted user</returns>
        public static ulong SetUser(AbsenceUser usr, string password)
        {
            return SingletoneUM.Instance.am.SetUser(usr, password);
        }

        /// <summary>
        /// Sets the Exchange address of an user
        /// </summary>
        /// <param name="usr">the user</param>
        /// <param name="exAddr">the Exchange address</param>
        public static bool SetUserExchangeID(EvroLor.UserManagement.User usr, string exAddr)
        {
            return SingletoneUM.Instance.am.SetUserExchangeID(usr, exAddr);
        }

        /// <summary>
        /// Sets an user defined attribute to the database
        /// </summary>
        /// <param name="usr">the user to update/insert</param>
        /// <param name="attribute">the attribute to set</param>
        /// <returns>true on success</returns>
        public static bool SetUserAttribute(EvroLor.UserManagement.User usr, EvroLor.UserManagement.UserAttribute attribute)
        {
            return SingletoneUM.Instance.am.SetUserAttribute(usr, attribute);
        }

        /// <summary>
        ///  Sets an user defined attribute to the database
        /// </summary>
        /// <param name="usr">the user to update/insert</param>
        /// <param name="attributeName">the name of the attribute to set</param>
        /// <param name="value">the value of the attribute</param>
        /// <returns></returns>
        public static bool SetUserAttributeByName(EvroLor.UserManagement.User usr, string attributeName, String value)
        {
            return SingletoneUM.Instance.am.SetUserAttributeByName(usr, attributeName, value);
        }

        /// <summary>
        /// Sets a UserAuthorization
        /// </summary>
        /// <param name="usr">the user</param>
        /// <param name="auth">the userauthorizaation to set</param>
        /// <param name="allowed">true if user is allowed to</param>
        /// <returns></returns>
        public static bool SetUserAuthorisation(AbsenceUser usr, EvroLor.UserManagement.Authorisation auth, bool allowed)
        {
            return SingletoneUM.Instance.am.SetUserAuthorisation(usr, auth, allowed);
        }

        /// <summary>
        /// Assigns a holidaylist to an user, if the user already has a holidaylist it gets replaced
        /// </summary>
        /// <param name="usr">the user</param>
        /// <param name="dl">the datelist with the holidays</param>
        /// <returns>true on success</returns>
        public static bool SetUserHolidayList(AbsenceUser usr, Datelist dl)
        {
            return SingletoneUM.Instance.am.SetUserHolidayList(usr, dl);
        }

        /// <summary>
        /// Returns a Datelist with all official holidays, which the user has assigned to his holidaylist
        /// </summary>
        /// <param name="usr">the user to fetch the holidays from</param>
        /// <returns>a datelist with all official holidays</returns>
        public static Datelist GetRegionOfUser(AbsenceUser usr)
        {
            return SingletoneUM.Instance.am.GetRegionOfUser(usr);
        }


        /// <summary>
        /// Assigns a skill to the user in the database
        /// </summary>
        /// <param name="usr">the user</param>
        /// <param name="sk">the skill to assign to the user</param>
        /// <returns>true on success</returns>
        public static bool SetUserSkill(AbsenceUser usr, Skill sk)
        {
            return SingletoneUM.Instance.am.SetUserSkill(usr, sk);
        }

        /// <summary>
        /// Sets whether a user wants to be personal calendar syncronisated or not
        /// </summary>
        /// <param name="uid">the users id</param>
        /// <param name="active">true if synced, false otherwise</param>
        /// <returns>true on success</returns>
        public static bool SetUserPersonalCalendarSync(UInt64 uid, bool active)
        {
            return SingletoneUM.Instance.am.SetUserPersonalCalendarSync(uid, active);
        }

        /// <summary>
        /// Sets whether a user wants to be personal calendar syncronisated or not
        /// </summary>
        /// <param name="uid">the users id</param>
        /// <param name="active">true if synced, false otherwise</param>
        /// <returns>true on success</returns>
        public static bool SetExchangeSyncOwnInPublic(UInt64 uid, bool active)
        {
            return SingletoneUM.Instance.am.SetExchangeSyncOwnInPublic(uid, active);
        }

        /// <summary>
        /// Sets whether a user wants to see all entries of his members within his personal calendar syncronisation
        /// </summary>
        /// <param name="uid">the leaders id</param>
        /// <param name="active">true if synced, false otherwise</param>
        /// <returns>true on success</returns>
        public static bool SetUserMembersInPersonalCalendarSync(UInt64 uid, bool active)
        {
            return SingletoneUM.Instance.am.SetUserMembersInPersonalCalendarSync(uid, active);
        }

        /// <summary>
        /// Assigns a loginname to an user
        /// </summary>
        /// <param name="userID">the users id</param>
        /// <param name="loginName">the loginname to set to the user, if empty the login will be disabled</param>
        /// <returns>true on success</returns>
        public static bool SetUserLoginName(UInt64 userID, string loginName = "")
        {
            return SingletoneUM.Instance.am.SetUserLoginName(userID, loginName);
        }

        /// <summary>
        /// Returns a List of all licenzed users
        /// </summary>
        /// <returns></returns>
        public static List<EvroLor.UserManagement.User> GetUsersForLicenseStatistics()
        {
            return SingletoneUM.Instance.am.GetUsersForLicenseStatistics();
        }

        public static bool YearHasEntriesForUser(UInt64 userID, int year)
        {
            return SingletoneUM.Instance.am.YearHasEntriesForUser(userID, year);
        }

        /// <summary>
        /// Retrieves the overtime leave (Gleitzeit) of user in the previous year, aka the carried over overtime leave.
        /// </summary>
        /// <param name="user">The user.</param>
        /// <param name="year">The current year</param>
        /// <returns></returns>
        public static Int32 GetOverTimeLeaveOfPrevYearMinutes(AbsenceUser user, int year)
        {
            return SingletoneUM.Instance.am.GetOverTimeLeaveOfPrevYearMinutes(user, year);
        }

        /// <summary>
        /// Deletes a vacation year for the given user
        /// </summary>
        /// <param name="userId">The userid</param>
        /// <param name="year">The vacation year</param>
        /// <returns></returns>
        public static bool DeleteVacationYear(UInt64 userId, int year)
        {
            return SingletoneUM.Instance.am.DeleteVacationYear(userId, year);
        }

        /// <summary>
        /// Retrieves if the carried over leave has been manually modified in a given year for a specific user.
        /// </summary>
        /// <param name="jahr">The year</param>
        /// <param name="usrId">The user id</param>
        /// <returns></returns>
        public static bool IstUebertragswertDesVorjahresManuelModifiziert(UInt64 usrId, int jahr)
        {
            // Only the ID is set on this User, so IsCarriedLeaveModfied receives no other fields.
            EvroLor.UserManagement.User absUser = new EvroLor.UserManagement.User();
            absUser.ID = usrId;
            return SingletoneUM.Instance.am.IsCarriedLeaveModfied(absUser, jahr);
        }
        
        /// <summary>
        /// Speichert Daten der Jahresstatistik (Urlaubsberechnung) und aktualisiert evtl. das Resturlaub des Folgejahres
        /// </summary>
        /// <param name="stats">Die auf dem UI angepassten Werte.</param>
        /// <param name="recalculateCarriedLeave">if true the carried over leave will be updated</param>
        public static void SaveVacationYearStatistics(VacationYearStatistics stats, bool recalculateCarriedLeave)
        {
            SingletoneUM.Instance.am.SaveVacationYearStatistics(stats, recalculateCarriedLeave);
        }

        public static List<Common.TreeViewSettings> FillTreeViewSettingList(ulong loggedUserId, TreeViewControlTypEnum treeViewTyp)
        {
            // No rows gives an empty list. The casts require treeID as bigint, unitID as int, and
            // both flags to be non-NULL.
            List<Common.TreeViewSettings> treeList = new List<Common.TreeViewSettings>();
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_SELECT_USER_TREEVIEWSETTINGS;
                sqlCommand.Parameters.Clear();
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = loggedUserId;
                sqlCommand.Parameters.Add("@TREEVIEW_ENUM", SqlDbType.Int).Value = (int)treeViewTyp;

                sqlConnection.Open();
                SqlDataReader sqlDataReader = sqlCommand.ExecuteReader();

                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        Common.TreeViewSettings tv = new Common.TreeViewSettings();
                        tv.treeId = (ulong)(long)sqlDataReader["treeID"];
                        tv.UnitId = (int)sqlDataReader["unitID"];
                        tv.IsExpanded = (bool)sqlDataReader["IsExpanded"];
                        tv.IsChecked = (bool)sqlDataReader["IsChecked"];

                        treeList.Add(tv);
                    }
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerDbGetNichtZugeordneteTypen", exc);
            }
            finally
            {
                sqlConnection.Close();
            }

            return treeList;
        }


        public static bool SaveTreeViewSetting(List<Common.TreeViewSettings> listTree, TreeViewControlTypEnum treeViewTyp, UInt64 userId)
        {

            // This replaces the stored settings of this user and tree view: delete all, then
            // insert the list, in one transaction. An empty list leaves no settings stored. The
            // method returns true or throws.
            bool success = false;
            using (SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                sqlConnection.Open();
                SqlTransaction sqlTransaction = sqlConnection.BeginTransaction("X");
                try
                {
                    SqlCommand sqlCommand = new SqlCommand();
                    sqlCommand.Connection = sqlConnection;
                    sqlCommand.Transaction = sqlTransaction;
                    sqlCommand.CommandText = MitarbeiterDB.SQL_DELETE_USER_TREEVIEWSETTINGS;
                    sqlCommand.Parameters.Clear();
                    sqlCommand.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = userId;
                    sqlCommand.Parameters.Add("@TREE_ENUM", SqlDbType.Int).Value = (int)treeViewTyp;

                    // The delete must come before the inserts. Otherwise old and new rows for the
                    // same user and tree view would exist side by side.
                    sqlCommand.ExecuteNonQuery();

                    foreach (Common.TreeViewSettings tv in listTree)
                    {
                        sqlCommand.CommandText = MitarbeiterDB.SQL_INSERT_USER_TREEVIEWSETTINGS;
                        sqlCommand.Parameters.Clear();
                        sqlCommand.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = userId;
                        sqlCommand.Parameters.Add("@UNIT_ID", SqlDbType.Int).Value = tv.UnitId;
                        sqlCommand.Parameters.Add("@TREEVIEW_ENUM", SqlDbType.BigInt).Value = treeViewTyp;
                        sqlCommand.Parameters.Add("@ISEXPENDED", SqlDbType.Bit).Value = tv.IsExpanded;
                        sqlCommand.Parameters.Add("@ISCHECKED", SqlDbType.Bit).Value = tv.IsChecked;

                        sqlCommand.ExecuteNonQuery();
                    }
                    sqlTransaction.Commit();
                    success = true;
                }
                catch (Exception exc)
                {
                    // There is no explicit rollback here. The uncommitted transaction is rolled
                    // back when the connection closes in finally.
                    throw new SystemException("FehlerDbInsertTypenzuordnung", exc);
                }
                finally
                {
                    sqlConnection.Close();
                }
            }
            return success;
        }
        
        public static ObservableCollection<GruppenMitarbeiter> ErmittleGruppenDesMitarbeiters(Mitarbeiter ma)
        {
            ObservableCollection<GruppenMitarbeiter> gruppenMA = new ObservableCollection<GruppenMitarbeiter>();

            ObservableCollection<IGruppenKontext> gruppenKontexte = GruppeKontextDB.ErmittleGruppenkontexte(ma);
            foreach (var kontext in gruppenKontexte)
            {
                // Each context is cast to GruppenMitarbeiter. Any other IGruppenKontext
                // implementation throws InvalidCastException.
                gruppenMA.Add(((GruppenMitarbeiter)kontext));
            }

            return gruppenMA;
        }

		/// <summary>
		/// Liefert die Arbeitszeit eines Mitarbeiters, die für ein bestimmtes Datum gültig ist.
		/// Wenn der Mitarbeiter nicht einer Gruppe mit Schichtzuordnung für das Datum zugeordnet ist,
		/// bleibt die Arbeitszeit ohne Wert.
		/// </summary>
		/// <param name="tagesdatum"></param>
		/// <param name="mitarbeiter"></param>
		/// <param name="isSchichtenModulAktiv"></param>
		/// <returns></returns>
		public static WorktimeInfo GetWorktime(DateTime tagesdatum, Mitarbeiter mitarbeiter, bool isSchichtenModulAktiv)
		{
			// Result rules: Worktime stays null when the shift module is off, or when no group
			// context valid on the day yields a shift with a time profile. Once at least one shift
			// is selected, Worktime is 0 or more. Schichten lists every selected shift, including
			// those whose time pair adds no minutes.
			WorktimeInfo worktimeInfo = new Common.Core.WorktimeInfo();
			decimal? sollZeitInMinuten;

			sollZeitInMinuten = null;

			// Nur wenn das Schichtenmodul aktiv ist, werden die Schichten des Mitarbeiters untersucht.
			if (isSchichtenModulAktiv)
			{
				// Both maps are keyed by Schicht, so Dictionary.Add throws ArgumentException if
				// the same shift, by its equality, is reached through two group contexts on one
				// day. Each shift must therefore appear only once across the day's groups.
				Dictionary<Schicht, UhrzeitPaar> sollZeiten = new Dictionary<Schicht, UhrzeitPaar>(); // enthaelt alle Schichten und Uhrzeiten
                Dictionary<Schicht, decimal> pausenzeiten = new Dictionary<Schicht, decimal>();
				// Bekomme für die Gruppenzuordnungen Schichten, die gültig für das Datum
				List<Schicht> sollSchichten = new List<Schicht>(); // enthaelt gewaehlte Schichten abh. von der Ressource
                
				// Bekomme die Gruppenzuordnungen des Mitarbeiters
				ObservableCollection<GruppenMitarbeiter> gruppenMas = EvroLor.CommonDatabase.DBCache.Instance.GetGruppenMa(mitarbeiter); 


				foreach (GruppenMitarbeiter gruppekontext in gruppenMas)
				{
					// noetig, da die Zeitzone aus der Datenbank nicht mitgeliefert wird
					var dt = new DateTimeOffset(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, tagesdatum.Hour, tagesdatum.Minute, tagesdatum.Second, tagesdatum.Millisecond, gruppekontext.GueltigVon.Offset);

					// The validity window includes both ends and has no end when GueltigBis is
					// null. The non-short-circuit | does no harm here: a lifted >= on a null
					// GueltigBis yields false instead of throwing.
					if (gruppekontext.GueltigVon <= dt
						&& (gruppekontext.GueltigBis == null | gruppekontext.GueltigBis >= dt))
					{
						// These are the candidates for this group. At most one becomes the group's
						// target shift below, but every candidate with a profile is first recorded
						// in sollZeiten.
						ObservableCollection<Schicht> schichten = SchichtDB.ErmittleSchichtenDerGruppeGueltigAm(gruppekontext.GruppeId, tagesdatum); // e.g. Fruehdienst, Spaetdienst

						Schicht sollSchicht = null;
						UhrzeitPaar sollZeit = null;

						// Sind es mehr als eine Schicht, wird anhand der Prioritaeten und die Zeitprofilpriorität die gewünschte selektiert.
						foreach (Schicht schicht in schichten)
						{
							//Nur die Uhrzeiten des Profiles, die gültig für den Tag sind

                            var zeitprofil = schicht.GetZeitdefinition(tagesdatum);

                            // Pauses are collected per shift, and only shifts with Arbeitszeit
                            // contribute any.
                            List<UhrzeitPaar> arbeitspausen = new List<UhrzeitPaar>();
                            
                            // A shift without a time definition for the day is neither a candidate
                            // nor recorded.
                            if (zeitprofil != null)
							{
                                // Bei Schichten ohne Arbeitszeit wird das Zeitpaar auf Mitternacht des Tages gesetzt
                                if (!schicht.Arbeitszeit)
                                {
                                    // Without a Von value the profile is stored unchanged. With
                                    // one, Von and Bis both become midnight of Von's day, so the
                                    // pair spans no time. This writes into the object that
                                    // GetZeitdefinition returned.
                                    if (zeitprofil.Von.HasValue)
                                    {
                                        DateTime tag = zeitprofil.Von.Value;
                                        zeitprofil.Von = new DateTime(tag.Year, tag.Month, tag.Day, 0, 0, 0);
                                        zeitprofil.Bis = new DateTime(tag.Year, tag.Month, tag.Day, 0, 0, 0);
                                    }
                                }

								sollZeiten.Add(schicht, zeitprofil);

                                if (schicht.Arbeitszeit)
                                {
                                    // Pause and Pause2 each count only if IstGueltig, so one, both
                                    // or neither may apply.
                                    if (schicht.Pause.IstGueltig())
                                    {
                                        UhrzeitPaar pause = schicht.Pause;
                                        arbeitspausen.Add(pause);
                                    }
                                    if (schicht.Pause2.IstGueltig())
                                    {
                                        UhrzeitPaar pause2 = schicht.Pause2;
                                        arbeitspausen.Add(pause2);
                                    }
                                }

                                if (arbeitspausen.Count > 0)
                                {
                                    decimal dauerArbeitspausen = 0;
                                    foreach (UhrzeitPaar pausen in arbeitspausen)
                                    {
                                        dauerArbeitspausen += pausen.GetMinuten();
                                    }
                                    // Pauses are recorded only when their total is shorter than
                                    // the profile. Example: 06:00–14:00 is 480 minutes, and pauses
                                    // of 30 + 15 give 45, which is recorded, leaving 435 net. If
                                    // the pauses reach 480 or more, nothing is recorded and the
                                    // gross 480 counts.
                                    if (dauerArbeitspausen < zeitprofil.GetMinuten())
                                    {
                                        pausenzeiten.Add(schicht, dauerArbeitspausen);
                                    }
                                }
                                

								// Selection rule: the higher Prioritaet wins. On equal Prioritaet
								// the higher ZeitprofilPrio wins. On a full tie the shift met
								// first stays selected.
								if (sollSchicht == null)
								{
									sollSchicht = schicht;
								}
								else if (schicht.Prioritaet > sollSchicht.Prioritaet)
								{
									sollSchicht = schicht;
								}
								else if (schicht.Prioritaet == sollSchicht.Prioritaet && schicht.ZeitprofilPrio > sollSchicht.ZeitprofilPrio)
								{
									sollSchicht = schicht;
								}
							}
						}

						// A group in which no shift has a profile for the day adds nothing.
						if (sollSchicht != null)
						{
							sollSchichten.Add(sollSchicht);
						}
					}
				}

				// Kopiere für die indentifizierten Schichten die Uhrzeiten in 'sollZeitenAktiv'
				Dictionary<Schicht, UhrzeitPaar> sollZeitenAktiv = new Dictionary<Schicht, UhrzeitPaar>();
				// Only the profiles of the winning shifts are kept; losing candidates are dropped
				// here.
				foreach (Schicht schicht in sollZeiten.Keys)
				{
					foreach (Schicht sollSchicht in sollSchichten)
					{
						if (schicht.Equals(sollSchicht))
						{
							UhrzeitPaar paar = null;
							if (sollZeiten.TryGetValue(schicht, out paar))
							{
								sollZeitenAktiv.Add(schicht, paar);
							}
						}
					}
				}
				sollZeiten.Clear();

				foreach (Schicht schicht in sollZeitenAktiv.Keys)
				{
					worktimeInfo.Schichten.Add(schicht);

					UhrzeitPaar paar = null;
					if (sollZeitenAktiv.TryGetValue(schicht, out paar))
						{
						// This turns null into 0 as soon as one selected shift exists. A selected
						// shift with an invalid pair therefore yields 0, not null.
						if (sollZeitInMinuten == null)
						{
							sollZeitInMinuten = 0;
						}

                        if (paar.IstGueltig())
                        {
                            // Net minutes per shift are summed over all groups. Example:
                            // 06:00–14:00 with 30 minutes of pauses gives 450; another group's
                            // shift of 240 minutes without pauses brings the total to 690.
                            decimal gesamtzeitinMinuten = paar.GetMinuten();
                            decimal dauerPausenMinuten = 0;                            
                            // TryGetValue leaves dauerPausenMinuten at 0 when the shift had no
                            // recorded pauses.
                            if(pausenzeiten.TryGetValue(schicht, out dauerPausenMinuten))
                            {
                                gesamtzeitinMinuten -= dauerPausenMinuten;
                            }
                            sollZeitInMinuten = sollZeitInMinuten + gesamtzeitinMinuten;
                        }
					}
				}

				if (sollZeitInMinuten != null)
				{
					// Hours in the log use decimal.Round to zero places, which rounds half to
					// even. 690 minutes is 11.5 and shows 12; 510 minutes is 8.5 and shows 8.
					Log.Debug("Soll-Arbeitszeit [Schichtmodus] des Mitarbeiters '" + ((User)mitarbeiter).FullName + "' [" + mitarbeiter.ID + "] für " + tagesdatum.ToShortDateString() + ", beträgt " + decimal.Round(sollZeitInMinuten.Value / 60, 0) + " Std. (" + sollZeitInMinuten.Value + " Minuten)");
				}
			}
			
			// Setze die Arbeitszeit im Info-Objekt
			worktimeInfo.Worktime = sollZeitInMinuten;

			return worktimeInfo;
		}


		public static List<KeyValuePair<UhrzeitPaar, Schicht>> GetWorkHoursTime(DateTime tagesdatum, Mitarbeiter mitarbeiter, bool isSchichtenModulAktiv, bool recursiveCall = false)
		{
            // For one day, this returns the winning shift of every group context valid that day,
            // with its time pair placed on calendar dates. It also returns at most one
            // early-morning piece of a previous-day shift that runs past midnight. The result is
            // empty when the module is off. Keys are UhrzeitPaar objects, so Add throws if an
            // equal pair is already present.
            Dictionary<UhrzeitPaar, Schicht> workHoursTime = new Dictionary<UhrzeitPaar, Schicht>();
            if (isSchichtenModulAktiv)
			{
				ObservableCollection<GruppenMitarbeiter> gruppenMas = EvroLor.CommonDatabase.DBCache.Instance.GetGruppenMa(mitarbeiter);

				foreach (GruppenMitarbeiter gruppekontext in gruppenMas)
				{
					// This uses the same offset alignment and the same inclusive, open-ended
					// window as GetWorktime.
					var dt = new DateTimeOffset(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, tagesdatum.Hour, tagesdatum.Minute, tagesdatum.Second, tagesdatum.Millisecond, gruppekontext.GueltigVon.Offset);

					if (gruppekontext.GueltigVon <= dt && (gruppekontext.GueltigBis == null | gruppekontext.GueltigBis >= dt))
					{
						ObservableCollection<Schicht> schichten = SchichtDB.ErmittleSchichtenDerGruppeGueltigAm(gruppekontext.GruppeId, tagesdatum);

						Schicht schicht = null;
                        UhrzeitPaar zeit = null;

						foreach (Schicht schichtentry in schichten)
						{
                            UhrzeitPaar zeitdefinition = schichtentry.GetZeitdefinition(tagesdatum);
                            if (zeitdefinition != null)
                            {
                                // Von later than Bis marks a shift over midnight: Von is moved
                                // onto tagesdatum and Bis onto the next day. For example,
                                // 22:00–06:00 becomes 22:00 today to 06:00 tomorrow. Otherwise
                                // both land on tagesdatum. Von and Bis must both hold values: with
                                // one missing, the comparison is false and .Value below throws.
                                // The new dates are written into each candidate's pair, not only
                                // into the winner's.
                                if (zeitdefinition.Von > zeitdefinition.Bis)
                                {
                                    // AddDays carries over month and year ends.
                                    DateTime folgetag = tagesdatum.AddDays(1);
                                    zeitdefinition.Von = new DateTime(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, zeitdefinition.Von.Value.Hour, zeitdefinition.Von.Value.Minute, zeitdefinition.Von.Value.Second);
                                    zeitdefinition.Bis = new DateTime(folgetag.Year, folgetag.Month, folgetag.Day, zeitdefinition.Bis.Value.Hour, zeitdefinition.Bis.Value.Minute, zeitdefinition.Bis.Value.Second);
                                }
                                else
                                {
                                    zeitdefinition.Von = new DateTime(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, zeitdefinition.Von.Value.Hour, zeitdefinition.Von.Value.Minute, zeitdefinition.Von.Value.Second);
                                    zeitdefinition.Bis = new DateTime(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, zeitdefinition.Bis.Value.Hour, zeitdefinition.Bis.Value.Minute, zeitdefinition.Bis.Value.Second);
                                }

                                // Same selection rule as in GetWorktime, except that the winner's
                                // pair is kept with it.
                                if (schicht == null)
                                {
                                    schicht = schichtentry;
                                    zeit = zeitdefinition;
                                }
                                else if (schichtentry.Prioritaet > schicht.Prioritaet)
                                {
                                    schicht = schichtentry;
                                    zeit = zeitdefinition;
                                }
                                else if (schichtentry.Prioritaet == schicht.Prioritaet && schichtentry.ZeitprofilPrio > schicht.ZeitprofilPrio)
                                {
                                    schicht = schichtentry;
                                    zeit = zeitdefinition;
                                }
							}
						}

						// Wenn die Nachschicht (des Vortages) über Mitternacht geht, ermittle dazu in das pairs die 
						// korrekte Uhrzeiten
						if (!recursiveCall && schicht != null)
						{
							// recursiveCall: true stops the previous day from looking at its own
							// previous day, so the recursion is one level deep. The lookup runs
							// once for each group context that has a winning shift, and only then.
							List<KeyValuePair<UhrzeitPaar, Schicht>> workHoursTimeNachtschicht = GetWorkHoursTime(tagesdatum.AddDays(-1), mitarbeiter, isSchichtenModulAktiv, recursiveCall: true);
                            int anzahl = workHoursTimeNachtschicht.Count;
							foreach (KeyValuePair<UhrzeitPaar, Schicht> paar in workHoursTimeNachtschicht)
							{
								DateTime von = paar.Key.Von.Value;
								DateTime bis = paar.Key.Bis.Value;

								// The previous day's pairs already have Bis on the following date,
								// so a crossing is detected by time of day only. Example: 22:00 to
								// 06:00 gives hour 22 > 6. Seconds are ignored, and equal hour and
								// minute does not count as a crossing.
								if (von.Hour > bis.Hour || (von.Hour == bis.Hour && von.Minute > bis.Minute))
								{
									UhrzeitPaar pair = new UhrzeitPaar();
                                    // The carried piece runs from 00:00 to the previous shift's
                                    // end time, on the calendar day of tagesdatum.
                                    // For example, 22:00–06:00 yesterday gives
                                    // 00:00–06:00. The previous day's shift is kept as its value.
                                    pair.Von = new DateTime(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, 0, 0, 0);
                                    pair.Bis = new DateTime(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, bis.Hour, bis.Minute, bis.Second);
									workHoursTime.Add(pair, paar.Value);
									// Only the first crossing pair of the previous day is carried
									// over.
									break;
								}
							}
						}

						if (schicht != null)
						{
							workHoursTime.Add(zeit, schicht);
						}
					}
				}
			}

			// Entries are sorted by the hour of Von only; minutes are not compared. Entries
			// starting in the same hour, such as 08:15 and 08:45, are therefore not ordered by
			// minute.
			return workHoursTime.OrderBy(pair => pair.Key.Von.Value.Hour).ToList();
		}

        public static List<KeyValuePair<UhrzeitPaar, Schicht>> GetWorkWeeksTime(DateTime montagDatum, Mitarbeiter mitarbeiter, bool isSchichtenModulAktiv, bool recursiveCall = false)
        {
            // Week version of GetWorkHoursTime: one winning shift per valid group context for each
            // of seven days, sorted by the full Von value. The result is empty when the module is
            // off. The same duplicate-key rule applies to the UhrzeitPaar keys.
            Dictionary<UhrzeitPaar, Schicht> workWeeksTime = new Dictionary<UhrzeitPaar, Schicht>();
            if (isSchichtenModulAktiv)
            {
                ObservableCollection<GruppenMitarbeiter> gruppenMas = EvroLor.CommonDatabase.DBCache.Instance.GetGruppenMa(mitarbeiter);

                // The loop covers seven consecutive days starting at montagDatum and keeps its
                // time of day. The group window check uses that time.
                for (DateTime dt = montagDatum; dt < montagDatum.AddDays(7); dt = dt.AddDays(1))
                {
                    foreach (GruppenMitarbeiter gruppekontext in gruppenMas)
                    {
                        var dt2 = new DateTimeOffset(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second, dt.Millisecond, gruppekontext.GueltigVon.Offset);

                        // Same inclusive, open-ended validity window as the daily version,
                        // evaluated per day.
                        if (gruppekontext.GueltigVon <= dt2 && (gruppekontext.GueltigBis == null | gruppekontext.GueltigBis >= dt2))
                        {
                            ObservableCollection<Schicht> schichten = SchichtDB.ErmittleSchichtenDerGruppeGueltigAm(gruppekontext.GruppeId, dt);

                            Schicht schicht = null;
                            UhrzeitPaar zeit = null;

                            foreach (Schicht schichtentry in schichten)
                            {
                                UhrzeitPaar zeitdefinition = schichtentry.GetZeitdefinition(dt);
                                if (zeitdefinition != null)
                                {
                                    // Same midnight rule as the daily version, applied to each day
                                    // dt. A crossing shift's Bis lands on the following date.
                                    if (zeitdefinition.Von > zeitdefinition.Bis)
                                    {
                                        DateTime folgetag = dt.AddDays(1);
                                        zeitdefinition.Von = new DateTime(dt.Year, dt.Month, dt.Day, zeitdefinition.Von.Value.Hour, zeitdefinition.Von.Value.Minute, zeitdefinition.Von.Value.Second);
                                        zeitdefinition.Bis = new DateTime(folgetag.Year, folgetag.Month, folgetag.Day, zeitdefinition.Bis.Value.Hour, zeitdefinition.Bis.Value.Minute, zeitdefinition.Bis.Value.Second);
                                    }
                                    else
                                    {
                                        zeitdefinition.Von = new DateTime(dt.Year, dt.Month, dt.Day, zeitdefinition.Von.Value.Hour, zeitdefinition.Von.Value.Minute, zeitdefinition.Von.Value.Second);
                                        zeitdefinition.Bis = new DateTime(dt.Year, dt.Month, dt.Day, zeitdefinition.Bis.Value.Hour, zeitdefinition.Bis.Value.Minute, zeitdefinition.Bis.Value.Second);
                                    }

                                    // Same selection rule: Prioritaet first, then ZeitprofilPrio,
                                    // and the first one met on a full tie.
                                    if (schicht == null)
                                    {
                                        schicht = schichtentry;
                                        zeit = zeitdefinition;
                                    }
                                    else if (schichtentry.Prioritaet > schicht.Prioritaet)
                                    {
                                        schicht = schichtentry;
                                        zeit = zeitdefinition;
                                    }
                                    else if (schichtentry.Prioritaet == schicht.Prioritaet && schichtentry.ZeitprofilPrio > schicht.ZeitprofilPrio)
                                    {
                                        schicht = schichtentry;
                                        zeit = zeitdefinition;
                                    }
                                }
                            }

                            // Wenn die Nachschicht (des Vortages) über Mitternacht geht, ermittle dazu in das pairs die 
                            // korrekte Uhrzeiten
                            if (dt.Date == montagDatum.Date && !recursiveCall && schicht != null)
                            {
                                // Only the first day looks back. Later days need no carry-over,
                                // because a crossing shift's pair already runs into the next date.
                                // Unlike the daily version, the previous day's piece is taken only
                                // when its shift equals the shift selected today, and it is stored
                                // with today's shift. GetWorkHoursTime is called with
                                // recursiveCall so that it returns only the previous day's own
                                // pairs.
                                List<KeyValuePair<UhrzeitPaar, Schicht>> workWeeksTimeNachtschicht = GetWorkHoursTime(dt.AddDays(-1), mitarbeiter, isSchichtenModulAktiv, recursiveCall: true);
                                int anzahl = workWeeksTimeNachtschicht.Count;
                                foreach (KeyValuePair<UhrzeitPaar, Schicht> paar in workWeeksTimeNachtschicht)
                                {
                                    if (paar.Value.Equals(schicht))
                                    {
                                        DateTime von = paar.Key.Von.Value;
                                        DateTime bis = paar.Key.Bis.Value;

                                        if (von.Hour > bis.Hour || (von.Hour == bis.Hour && von.Minute > bis.Minute))
                                        {
                                            UhrzeitPaar pair = new UhrzeitPaar();
                                            pair.Von = new DateTime(dt.Year, dt.Month, dt.Day, 0, 0, 0);
                                            pair.Bis = new DateTime(dt.Year, dt.Month, dt.Day, bis.Hour, bis.Minute, bis.Second);
                                            workWeeksTime.Add(pair, schicht);
                                            break;
                                        }
                                    }
                                }
                            }

                            if (schicht != null)
                            {
                                workWeeksTime.Add(zeit, schicht);
                            }
                            

                        }
                    }
                }
            }

            // Entries are ordered by the complete Von DateTime, so both date and minutes take part
            // in the order.
            return workWeeksTime.OrderBy(pair => pair.Key.Von.Value).ToList();
        }

        #region Stellvertreter

        public static ulong? GetStellvertreterGruppeId(ulong userId)
        {
            // No row, or a NULL column, gives null. With several rows, the last one read wins.
            ulong? stellvertreterGruppeId = null;
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_SELECT_STELLVERTRETERGRUPPE_ID;
                sqlCommand.Parameters.Clear();
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;

                sqlConnection.Open();
                SqlDataReader sqlDataReader = sqlCommand.ExecuteReader();
                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        object obj = sqlDataReader["StellvertreterGruppe"];
                        if (obj == DBNull.Value)
                        {
                            stellvertreterGruppeId = null;
                        }
                        else
                        {
                            stellvertreterGruppeId = (ulong)((long)obj);
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                throw new SystemException("FehlerGetStellvertreterGruppeId", exc);
            }
            finally
            {
                sqlConnection.Close();
            }

            return stellvertreterGruppeId;
        }

        public static bool UpdateStellvertreterGruppeId(ulong userId, ulong? stellvertreterGruppeId)
        {
            bool success = false;
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_UPDATE_STELLVERTRETERGRUPPE_ID;
                sqlCommand.Parameters.Clear();
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;
                // null is written as SQL NULL, which clears the group.
                if (stellvertreterGruppeId != null)
                {
                    sqlCommand.Parameters.Add("@GRUPPE_ID", SqlDbType.BigInt).Value = stellvertreterGruppeId;
                }
                else
                {
                    sqlCommand.Parameters.Add("@GRUPPE_ID", SqlDbType.BigInt).Value = DBNull.Value;
                }
                AddTrackingDataUpdate(sqlCommand);

                sqlConnection.Open();
                sqlCommand.ExecuteNonQuery();
                // true is returned even when no user row matched, since the affected row count is
                // not checked.
                success = true;

                Log.Debug("UpdateStellvertreterGruppeId: " + stellvertreterGruppeId + ".");
            }
            catch (Exception exc)
            {
                Log.Error(exc.StackTrace);
                throw new SystemException("FehlerUpdateStellvertreterGruppeId", exc);
            }
            finally
            {
                sqlConnection.Close();
            }
            return success;
        }

        #endregion

        public static DateTime GetLeaveExpiration(EvroLor.UserManagement.User user, int year)
        {
            return SingletoneUM.Instance.am.GetLeaveExpiration(user, year);
        }

        public static AbsenceUser GetFirstAvailableLeaderForUserEntryMail(EvroLor.UserManagement.User user, CalendarEntry cal, bool excludeDeputy)
        {
            return SingletoneUM.Instance.am.GetFirstAvailableLeaderForUserEntryMail(user, cal, excludeDeputy);
        }

        public static AbsenceUser GetUserOrDefault(ulong userId, bool minimizeData = false)
        {
            // There is no null check here, unlike GetUser; whatever the user manager returns is
            // passed on.
            AbsenceUser user = SingletoneUM.Instance.am.GetUserOrDefault(userId, minimizeData);
            return user;
        }

        /// <summary>
        /// Ändert das Eintrittsdatum von einem Mitarbeiter.
        /// </summary>
        /// <param name="userId">Identifiziert den Mitarbeiter</param>
        /// <param name="EntryDate">Neue Eintrittsdatum</param>
		public static void SetUserEntryDate(ulong userId, System.DateTime EntryDate)
        {
            // Values outside the SQL datetime range, such as DateTime.MinValue, make the update
            // fail with an exception. An unknown userId updates nothing and raises no error.
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_UPDATE_USER_ENTRYDATE;
                sqlCommand.Parameters.Clear();
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;
                sqlCommand.Parameters.Add("@ENTRY_DATE", SqlDbType.DateTime).Value = EntryDate;
                AddTrackingDataUpdate(sqlCommand);

                sqlConnection.Open();
                sqlCommand.ExecuteNonQuery();

                Log.Debug("SetUserEntryDate (UserId: " + userId + "; EntryDate: " + EntryDate + ")");
            }
            catch (Exception exc)
            {
                Log.Error(exc.StackTrace);
                throw new SystemException("SetUserEntryDate", exc);
            }
            finally
            {
                sqlConnection.Close();
            }
        }

        /// <summary>
        /// Ändert das Austrittsdatum.
        /// </summary>
        /// <param name="userId">Identifiziert den Mitarbeiter</param>
        /// <param name="retirementDate">Neue Austrittsdatum</param>
        public static void SetUserRetirementDate(ulong userId, DateTime retirementDate)
        {
            // Same rules as for the entry date: values outside the SQL datetime range fail, and an
            // unknown userId updates nothing.
            SqlCommand sqlCommand = new SqlCommand();
            SqlConnection sqlConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCommand.Connection = sqlConnection;
                sqlCommand.CommandText = MitarbeiterDB.SQL_UPDATE_USER_RETIREMENT;
                sqlCommand.Parameters.Clear();
                sqlCommand.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;
                sqlCommand.Parameters.Add("@RETIREMENT_DATE", SqlDbType.DateTime).Value = retirementDate;
                AddTrackingDataUpdate(sqlCommand);

                sqlConnection.Open();
                sqlCommand.ExecuteNonQuery();

                Log.Debug("SetUserEetirementDate (UserId: " + userId + "; RetirementDate: " + retirementDate + ")");
            }
            catch (Exception exc)
            {
                Log.Error(exc.StackTrace);
                throw new SystemException("SetUserEntryDate", exc);
            }
            finally
            {
                sqlConnection.Close();
            }
        }

        /// <summary>
        /// Ermittelt den Mitarbeiter inkl. Urlaubsberechnungsdetails.
        /// </summary>
        /// <param name="userId"></param>
        /// <param name="startDate"></param>
        /// <param name="endDate"></param>
        /// <param name="fillCalculationHolidays"></param>
        /// <returns></returns>
        public static AbsenceUser GetUserWithFullCalculationDetailsEx(ulong userId, DateTime startDate, DateTime endDate, bool fillCalculationHolidays)
        {
            return EvroLor.CommonDatabase.SingletoneUM.Instance.am.GetUserWithFullCalculationDetailsEx(userId, startDate, endDate, fillCalculationHolidays);
        }

        public static CalendarEntryList GetOvertimeEntriesOfUser(AbsenceUser usr, DateTime startDate, DateTime endDate, bool getdep = true, bool getchanger = true)
        {
            // true is always passed as the last argument; getdep and getchanger default to true.
            return SingletoneUM.Instance.am.GetOvertimeEntriesOfUser(usr, startDate, endDate, getdep, getchanger, true);
        }

        #endregion

    }
}
