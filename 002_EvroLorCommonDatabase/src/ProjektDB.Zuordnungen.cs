using System;
using System.Data;
using System.Data.SqlClient;
using log4net;
using System.Reflection;
using System.Collections.Generic;
using EvroLor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Data = Evrolor.Zeiterfassung.Data;

namespace Evrolor.CommonDatabase
{
    public partial class ProjektDB : BaseDB
    {
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public const string SQL_SELECT_ALLE_PROJEKTE = "SELECT * FROM TimeTableProject WHERE timeTableProjectID > 0";

        public const string SQL_SELECT_PROJEKT = "SELECT * FROM TimeTableProject " +
                                                 "WHERE timeTableProjectID = @ID";

        public const string SQL_SELECT_KUNDEN_ZUGEORDNETE_PROJEKTE = "SELECT projektId FROM Time_Kunde_Projekt " +
                                                                     "WHERE Time_Kunde_Projekt.projektId > 0 " +
                                                                     "AND Time_Kunde_Projekt.kundeId = @KD_ID " +
                                                                     "AND Time_Kunde_Projekt.deleted = 0";

        public const string SQL_SELECT_KUNDEN_NICHT_ZUGEORDNETE_PROJEKTE = "SELECT TimeTableProject.timeTableProjectID FROM TimeTableProject " +
                                                                           "WHERE TimeTableProject.timeTableProjectID > 0 AND TimeTableProject.isEnabled = 1 " +
                                                                           "EXCEPT SELECT Time_Kunde_Projekt.projektId FROM Time_Kunde_Projekt " +
                                                                           "WHERE Time_Kunde_Projekt.kundeId = @KD_ID " +
                                                                           "AND Time_Kunde_Projekt.deleted = 0";

        public const string SQL_PROJEKT_KUNDE_ZUORDNEN = "INSERT INTO Time_Kunde_Projekt (kundeId, projektId, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
                                                         "VALUES (@KD_ID, @PRJ_ID, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        public const string SQL_PROJEKT_KUNDE_ZUORDNUNG_ENTFERNEN = "UPDATE Time_Kunde_Projekt " +
                                                                    "SET deleted = 1, " +
                                                                    "geaendertUserID = @GEAENDERT_USER_ID, " +
                                                                    "geaendertAm = @GEAENDERT_DATUM WHERE kundeId = @KD_ID " +
                                                                    "AND projektId = @PRJ_ID";

        public const string SQL_SELECT_PROJEKT_ZUGEORDNETE_MITARBEITER = "SELECT * FROM Time_Projekt_User " +
                                                                         "WHERE projektId = @PRJ_ID AND deleted = 0";

        public const string SQL_SELECT_PROJEKT_NICHT_ZUGEORDNETE_MITARBEITER = "SELECT [User].userID FROM [User] WHERE [User].userID > 0 " +
                                                                               "EXCEPT SELECT Time_Projekt_User.userId FROM Time_Projekt_User " +
                                                                               "WHERE Time_Projekt_User.projektId = @PRJ_ID AND Time_Projekt_User.deleted = 0";

        public const string SQL_MITARBEITER_PROJEKT_ZUORDNEN = "INSERT INTO Time_Projekt_User (projektId, userId, erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
                                                               "VALUES (@PRJ_ID, @USR_ID, @ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)";

        public const string SQL_MITARBEITER_PROJEKT_ZUORDNUNG_ENTFERNEN = "UPDATE Time_Projekt_User " +
                                                                          "SET deleted = 1, " +
                                                                          "geaendertUserID = @GEAENDERT_USER_ID, " +
                                                                          "geaendertAm = @GEAENDERT_DATUM " +
                                                                          "WHERE projektId = @PRJ_ID " +
                                                                          "AND userId = @USR_ID";

        public const string SQL_SELECT_PROJEKTE_DES_MITARBEITERS =
            "SELECT * FROM [TimeTableProject], [Time_Projekt_User] " +
            "WHERE [TimeTableProject].isEnabled = 1 " +
            "AND [TimeTableProject].isVisible = 1 " +
            "AND [Time_Projekt_User].deleted = 0 " +
            "AND [TimeTableProject].timeTableProjectID = [Time_Projekt_User].projektId " +
            "AND [Time_Projekt_User].userId = @USR_ID";

        public const string SQL_SELECT_PROJEKTE_DES_MITARBEITERS_MIT_KUNDEN =
            "SELECT * FROM [TimeTableProject], [Time_Projekt_User], [Time_Kunde_Projekt], [TimeKunde] " +
            "WHERE [TimeTableProject].isEnabled = 1 " +
                "AND [TimeTableProject].isVisible = 1 " +
                "AND [Time_Projekt_User].deleted = 0 " +
                "AND [TimeTableProject].timeTableProjectID = [Time_Projekt_User].projektId " +
                "AND [TimeTableProject].timeTableProjectID = [Time_Kunde_Projekt].projektId " +
                "AND [Time_Kunde_Projekt].deleted = 0 " +
                "AND [TimeKunde].id = [Time_Kunde_Projekt].kundeId " +
                "AND [TimeKunde].aktiv = 1 " +
                "AND [Time_Projekt_User].userId = @USR_ID " +
                "AND [Time_Kunde_Projekt].kundeId = @KD_ID";

        /// <summary>Liefert Liste von aktiven Projekten, die dem ausgewählten Kunden zugeordnet sind</summary>
        /// <param name="kunde">der Kunde, dessen Projekte gesucht werden sollen</param>
        /// <returns>Liste mit ausgewählten Projekten</returns>
        /// <exception cref="FehlerDbGetZugeordneteProjekte">Systemfehler</exception>
        public static List<Projekt> ErmittleZugeordneteProjekte(Kunde kunde)
        {
            var projekte = new List<Projekt>();

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = conn;
                sqlCmd.CommandText = SQL_SELECT_KUNDEN_ZUGEORDNETE_PROJEKTE;
                sqlCmd.Parameters.Add("@KD_ID", SqlDbType.BigInt).Value = kunde.ID;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        var projekt = GetProjekt((int)reader["projektId"]);
                        if (projekt.Aktiv)
                        {
                            projekte.Add(projekt);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetZugeordneteProjekte", e);
            }
            finally
            {
                conn.Close();
            }

            return projekte;
        }

        /// <summary>Liefert Liste von aktiven Projekten, die dem Login-User zugeordnet sind</summary>
        /// <param name="kunde">optionaler Kunde, auf dessen Projekte eingeschränkt wird</param>
        /// <returns>Liste mit zugeordneten Projekten</returns>
        /// <exception cref="FehlerDbGetZugeordneteMitarbeiter">Systemfehler</exception>
        public static IEnumerable<TimeTableProject> GetTimeProjects4ActUser(Kunde kunde)
        {
            var projekte = new List<TimeTableProject>();

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                var userId = LoginDB.ErmittleEingeloggtenMitarbeiter().ID;

                sqlCmd.Connection = conn;
                if (kunde != null)
                {
                    sqlCmd.CommandText = SQL_SELECT_PROJEKTE_DES_MITARBEITERS_MIT_KUNDEN;
                    sqlCmd.Parameters.Add("@KD_ID", SqlDbType.BigInt).Value = kunde.ID;
                }
                else
                {
                    sqlCmd.CommandText = SQL_SELECT_PROJEKTE_DES_MITARBEITERS;
                }
                sqlCmd.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    TimeTableProject projekt = null;
                    while (reader.Read())
                    {
                        projekt = new TimeTableProject
                                      {
                                          ID = (int)reader["timeTableProjectID"],
                                          Name = (string)reader["timeTableProject"],
                                          IsAbsence = reader["isAbsence"] as bool?,
                                          IsOutOfOffice = reader["isOutOfOffice"] as bool?,
                                          IsEnabled = (bool)reader["isEnabled"],
                                          IsVisible = (bool)reader["isVisible"],
                                          IsCustom = reader["isCustom"] as bool?,
                                          BackColor = reader["BackColor"] as int?,
                                          ForeColor = reader["ForeColor"] as int?
                                      };

                        projekte.Add(projekt);
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetZugeordneteMitarbeiter", e);
            }
            finally
            {
                conn.Close();
            }
            return projekte;
        }

        public static IEnumerable<TimeTableProject> GetTimeProjects4User(Kunde kunde, UInt64 userId)
        {
            var projekte = new List<TimeTableProject>();

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = conn;
                if (kunde != null)
                {
                    sqlCmd.CommandText = SQL_SELECT_PROJEKTE_DES_MITARBEITERS_MIT_KUNDEN;
                    sqlCmd.Parameters.Add("@KD_ID", SqlDbType.BigInt).Value = kunde.ID;
                }
                else
                {
                    sqlCmd.CommandText = SQL_SELECT_PROJEKTE_DES_MITARBEITERS;
                }
                sqlCmd.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    TimeTableProject projekt = null;
                    while (reader.Read())
                    {
                        projekt = new TimeTableProject
                        {
                            ID = (int)reader["timeTableProjectID"],
                            Name = (string)reader["timeTableProject"],
                            IsAbsence = reader["isAbsence"] as bool?,
                            IsOutOfOffice = reader["isOutOfOffice"] as bool?,
                            IsEnabled = (bool)reader["isEnabled"],
                            IsVisible = (bool)reader["isVisible"],
                            IsCustom = reader["isCustom"] as bool?,
                            BackColor = reader["BackColor"] as int?,
                            ForeColor = reader["ForeColor"] as int?
                        };

                        projekte.Add(projekt);
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetZugeordneteMitarbeiter", e);
            }
            finally
            {
                conn.Close();
            }
            return projekte;
        }

        public static bool MitarbeiterProjektNichtZuordnen(Projekt projekt, List<Mitarbeiter> mitarbeiterNichtZuordnen)
        {
            var result = false;
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();
                var sqlCmd = new SqlCommand();
                var tran = conn.BeginTransaction("X");
                sqlCmd.Connection = conn;
                sqlCmd.Transaction = tran;

                try
                {
                    foreach (var ma in mitarbeiterNichtZuordnen)
                    {
                        sqlCmd.CommandText = SQL_MITARBEITER_PROJEKT_ZUORDNUNG_ENTFERNEN;
                        sqlCmd.Parameters.Clear();
                        sqlCmd.Parameters.Add("@PRJ_ID", SqlDbType.Int).Value = projekt.Id;
                        sqlCmd.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = ma.ID;
                        AddTrackingDataUpdate(sqlCmd, null);
                        sqlCmd.ExecuteNonQuery();
                        Log.Debug("Mitarbeiterzuordnung '" + ma.ID + "' am Projekt '" + projekt.Id + "' gelöscht.");
                    }
                    tran.Commit();
                    result = true;
                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);
                    try
                    {
                        Log.Error("Rollback der Löschung aller Mitarbeiterzuordnungen am Projekt '" +
                                  projekt.Id + "' ...");
                        tran.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("Rollback Exception Type: {0}", ex.GetType());
                        Console.WriteLine("  Message: {0}", ex.Message);
                    }
                    throw new Data.Exceptions.SystemException("FehlerDbInsertProjektzuordnungMitarbeiter", e);
                }
                finally
                {
                    conn.Close();
                }
            }
            return result;
        }

        public static bool MitarbeiterProjektZuordnen(Projekt projekt, List<Mitarbeiter> mitarbeiterZuordnen)
        {
            var result = false;
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();
                var sqlCmd = new SqlCommand();
                var tran = conn.BeginTransaction("X");
                sqlCmd.Connection = conn;
                sqlCmd.Transaction = tran;

                try
                {
                    foreach (var ma in mitarbeiterZuordnen)
                    {
                        sqlCmd.CommandText = SQL_MITARBEITER_PROJEKT_ZUORDNEN;
                        sqlCmd.Parameters.Clear();
                        sqlCmd.Parameters.Add("@PRJ_ID", SqlDbType.Int).Value = projekt.Id;
                        sqlCmd.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = ma.ID;
                        AddTrackingDataInsert(sqlCmd, null);
                        sqlCmd.ExecuteNonQuery();
                        Log.Debug("Mitarbeiterzuordnung '" + ma.ID + "' am Projekt '" + projekt.Id + "' erstellt.");
                    }
                    tran.Commit();
                    result = true;
                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);
                    try
                    {
                        Log.Error("Rollback aller Mitarbeiterzuordnungen am Projekt '" +
                                  projekt.Id + "' ...");
                        tran.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("Rollback Exception Type: {0}", ex.GetType());
                        Console.WriteLine("  Message: {0}", ex.Message);
                    }
                    throw new Data.Exceptions.SystemException("FehlerDbInsertProjektzuordnungMitarbeiter", e);
                }
                finally
                {
                    conn.Close();
                }
            }
            return result;
        }

        /// <summary>Liefert Liste von Mitarbeitern, die dem Projekt zugeordnet sind</summary>
        /// <param name="projekt">das Projekt</param>
        /// <returns>Liste mit zugeordneten Mitarbeitern</returns>
        /// <exception cref="FehlerDbGetZugeordneteMitarbeiter">Systemfehler</exception>
        public static List<Mitarbeiter> ErmittleZugeordneteMitarbeiter(Projekt projekt)
        {
            var mitarbeiter = new List<Mitarbeiter>();

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = conn;
                sqlCmd.CommandText = SQL_SELECT_PROJEKT_ZUGEORDNETE_MITARBEITER;
                sqlCmd.Parameters.Add("@PRJ_ID", SqlDbType.BigInt).Value = projekt.Id;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        var ma = MitarbeiterDB.GetMitarbeiter((ulong)((Int64)reader["userID"]));
                        if (ma != null)
                        {
                            mitarbeiter.Add(ma);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetZugeordneteMitarbeiter", e);
            }
            finally
            {
                conn.Close();
            }

            return mitarbeiter;
        }

        /// <summary>Liefert Liste von Mitarbeitern, die nicht zugeordnet sind</summary>
        /// <param name="projekt">das Projekt</param>
        /// <returns>Liste mit nicht zugeordneten Mitarbeitern</returns>
        /// <exception cref="FehlerDbGetNichtZugeordneteMitarbeiter">Systemfehler</exception>
        public static List<Mitarbeiter> ErmittleNichtZugeordneteMitarbeiter(Projekt projekt)
        {
            var mitarbeiter = new List<Mitarbeiter>();

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = conn;
                sqlCmd.CommandText = SQL_SELECT_PROJEKT_NICHT_ZUGEORDNETE_MITARBEITER;
                sqlCmd.Parameters.Add("@PRJ_ID", SqlDbType.BigInt).Value = projekt.Id;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        var ma = MitarbeiterDB.GetMitarbeiter((ulong)((Int64)reader["userID"]));
                        if (ma != null)
                        {
                            mitarbeiter.Add(ma);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetNichtZugeordneteMitarbeiter", e);
            }
            finally
            {
                conn.Close();
            }

            return mitarbeiter;
        }

        public static bool ProjekteKundenZuordnen(Kunde kunde, List<Projekt> projekteZuordnen)
        {
            var result = false;
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();
                var tran = conn.BeginTransaction("X");
                try
                {
                    var sqlCmd = new SqlCommand();
                    sqlCmd.Connection = conn;
                    sqlCmd.Transaction = tran;

                    foreach (var projekt in projekteZuordnen)
                    {
                        sqlCmd.CommandText = SQL_PROJEKT_KUNDE_ZUORDNEN;
                        sqlCmd.Parameters.Clear();
                        sqlCmd.Parameters.Add("@KD_ID", SqlDbType.Int).Value = kunde.ID;
                        sqlCmd.Parameters.Add("@PRJ_ID", SqlDbType.Int).Value = projekt.Id;
                        AddTrackingDataInsert(sqlCmd, null);
                        sqlCmd.ExecuteNonQuery();
                        Log.Debug("Projektzuordnung '" + projekt.Id + "' am Kunden '" + kunde.ID + "' erstellt.");
                    }
                    tran.Commit();
                    result = true;
                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);
                    try
                    {
                        Log.Error("Rollback aller Projektzuordnungen am Kunden '" +
                                  kunde.ID + "' ...");
                        tran.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("Rollback Exception Type: {0}", ex.GetType());
                        Console.WriteLine("  Message: {0}", ex.Message);
                    }
                    throw new Data.Exceptions.SystemException("FehlerDbInsertKundenzuordnung", e);
                }
                finally
                {
                    conn.Close();
                }
            }
            return result;
        }

        public static bool ProjektKundenNichtZuordnen(Kunde kunde, List<Projekt> projekteNichtZuordnen)
        {
            var result = false;
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();
                var tran = conn.BeginTransaction("X");
                try
                {
                    var sqlCmd = new SqlCommand();
                    sqlCmd.Connection = conn;
                    sqlCmd.Transaction = tran;

                    foreach (var projekt in projekteNichtZuordnen)
                    {
                        sqlCmd.CommandText = SQL_PROJEKT_KUNDE_ZUORDNUNG_ENTFERNEN;
                        sqlCmd.Parameters.Clear();
                        sqlCmd.Parameters.Add("@KD_ID", SqlDbType.Int).Value = kunde.ID;
                        sqlCmd.Parameters.Add("@PRJ_ID", SqlDbType.Int).Value = projekt.Id;
                        AddTrackingDataUpdate(sqlCmd, null);
                        sqlCmd.ExecuteNonQuery();
                        Log.Debug("Projektzuordnung '" + projekt.Id + "' am Kunden '" + kunde.ID + "' gelöscht.");
                    }
                    tran.Commit();
                    result = true;
                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);
                    try
                    {
                        Log.Error("Rollback aller Löschungen der Projektzuordnungen am Kunden '" +
                                  kunde.ID + "' ...");
                        tran.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("Rollback Exception Type: {0}", ex.GetType());
                        Console.WriteLine("  Message: {0}", ex.Message);
                    }
                    throw new Data.Exceptions.SystemException("FehlerDbInsertKundenzuordnung", e);
                }
                finally
                {
                    conn.Close();
                }
            }
            return result;
        }

        /// <summary>Liefert Liste von Projekten, die nicht dem ausgewählten Kunden zugeordnet wurden</summary>
        /// <param name="kunde">der Kunde, dessen nicht zugeordnete Projekte gesucht werden sollen</param>
        /// <returns>Liste mit ausgewählten Projekten</returns>
        /// <exception cref="FehlerDbGetNichtZugeordneteProjekte">Systemfehler</exception>
        public static List<Projekt> ErmittleNichtZugeordneteProjekte(Kunde kunde)
        {
            var projekte = new List<Projekt>();

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = conn;
                sqlCmd.CommandText = SQL_SELECT_KUNDEN_NICHT_ZUGEORDNETE_PROJEKTE;
                sqlCmd.Parameters.Add("@KD_ID", SqlDbType.BigInt).Value = kunde.ID;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        var projekt = GetProjekt((int)reader["timeTableProjectID"]);
                        if (projekt.Aktiv)
                        {
                            projekte.Add(projekt);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetZugeordneteProjekte", e);
            }
            finally
            {
                conn.Close();
            }

            return projekte;
        }

        /// <summary>Liest den Datensatz für ein Projekt gemäß der übergebenen ID</summary>
        /// <param name="pId">ID des gesuchten Projektes</param>
        /// <returns>Projektdatensatz wenn vorhanden, null sonst</returns>
        /// <exception cref="FehlerDbGetProjekt">Systemfehler</exception>
        public static Projekt GetProjekt(int pId)
        {
            Projekt result = null;

            var sqlCmd = new SqlCommand();
            var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = conn;
                sqlCmd.CommandText = SQL_SELECT_PROJEKT;
                sqlCmd.Parameters.Add("@ID", SqlDbType.Int).Value = pId;

                conn.Open();
                var reader = sqlCmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        result = new Projekt
                                     {
                                         Id = pId,
                                         Aktiv = (bool)reader["isEnabled"]
                                     };
                        if (pId == 0)
                        {
                            result.Bezeichnung = "";
                            break;
                        }
                        result.Bezeichnung = (string)reader["timeTableProject"];
                        break;
                    }
                }
            }
            catch (Exception e)
            {
                throw new Data.Exceptions.SystemException("FehlerDbGetProjekt", e);
            }
            finally
            {
                conn.Close();
            }

            return result;
        }
    }
}
