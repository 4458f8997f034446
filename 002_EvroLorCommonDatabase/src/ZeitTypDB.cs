/*
 * Reads time types from the TimeTableType table with ADO.NET. Each public method opens its own
 * SqlConnection from the shared connection string, runs one parameterised query, and closes the
 * connection in a finally block. Two lookups by ID map a row to an Artikel or a ZeitTyp and choose
 * a German or default name. Two list queries return the enabled, visible types assigned to a user,
 * either the logged-in user or a given ID. Any exception inside a query method, including one the
 * method throws itself, reaches the caller wrapped in a SystemException with the key
 * FehlerDbZeittypGet.
 */
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;
using EvroLor.CommonDatabase;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using ApplicationException = Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException;

namespace Evrolor.CommonDatabase
{
    public class ZeitTypDB : BaseDB
    {

        #region Deklarationen

        /// <summary>
        /// SELECT * returns every column, and the readers below pick columns by name.
        /// </summary>
        public const String SQL_SELECT_ZEITTYP = "SELECT * FROM TimeTableType WHERE timeTableTypeID = @TTT_ID ";
        /// <summary>
        /// Differs from the query above only by requiring isEnabled = 1, so a disabled type is not
        /// found at all.
        /// </summary>
        public const String SQL_SELECT_ARTIKEL = "SELECT * FROM TimeTableType WHERE timeTableTypeID = @TTT_ID AND isEnabled = 1";
        /// <summary>
        /// This is an implicit inner join. A type is returned only if it is enabled and visible and
        /// the given user has a non-deleted assignment row for it.
        /// </summary>
        public const String SQL_SELECT_ZEITTYP_4_USER =
            "SELECT * FROM TimeTableType, Time_User_Type WHERE " +
            "[TimeTableType].timeTableTypeID = [Time_User_Type].typeId " +
            "AND [TimeTableType].isEnabled = 1 " +
            "AND [TimeTableType].isVisible = 1 " +
            "AND [Time_User_Type].deleted = 0 " +
            "AND [Time_User_Type].userId = @USR_ID";

        #endregion

        #region Selectmethoden

        /// <summary>
        /// Ermittelt die Artikel mit der angegebenen ID
        /// </summary>
        /// <param name="artikelId">ID des Artikels</param>
        /// <param name="locale">Lokalität für Sprachausgabe</param>
        /// <returns>der Zeittyp mit der angegebenen ID</returns>
        public static Artikel ErmittleArtikel(int artikelId, string locale = null)
        {
            // Stays null when no row matches, so callers receive null rather than an exception for
            // an unknown or disabled ID.
            Artikel res = null;

            SqlCommand comm = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                comm.Connection = conn;
                comm.CommandText = SQL_SELECT_ARTIKEL;
                comm.Parameters.Add("@TTT_ID", SqlDbType.Int).Value = artikelId;

                conn.Open();

                SqlDataReader reader = comm.ExecuteReader();

                if (reader.HasRows == true)
                {
                    while (reader.Read())
                    {
                        res = new Artikel();

                        // These values are cast directly, so a DBNull in any of them throws
                        // InvalidCastException, which the catch below wraps. Only the German name
                        // goes through CheckNull.
                        bool isAbsence = (bool)reader["isAbsence"];
                        bool isOutOfOffice = (bool)reader["isOutOfOffice"];
                        string name = (string)reader["timeTableType"];
                        string nameDE = (string)CheckNull(reader["timeTableType_DE"], null);


                        res.ID = artikelId;
                        res.IsAbsence = isAbsence;
                        res.IsOutOfOffice = isOutOfOffice;

                        // Localized names
                        if ((nameDE != null) && (locale != null)
                            && (locale.Equals("DE", StringComparison.InvariantCultureIgnoreCase)))
                        {
                            res.Name = nameDE;
                        }
                        else
                        {
                            res.Name = name;
                        }

                        // The article number and wawiID are read only for imported rows; otherwise
                        // those properties keep their defaults.
                        if ((bool)reader["isWawiImported"] == true)
                        {
                            res.ArtikelNummer = (string)reader["artikelnummer"];
                            res.WawiID = (Int64)reader["wawiID"];
                        }

                        // Leaves the loop after the first row, so only one row is mapped even if
                        // the query returns several.
                        break;
                    }
                }
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbZeittypGet", e);
            }
            finally
            {
                conn.Close();
            }

            return res;
        }

        /// <summary>
        /// Ermittelt den Zeittyp mit der angegebenen ID
        /// </summary>
        /// <param name="zeittypId">ID des Zeittyps</param>
        /// <param name="locale">Lokalität für Sprachausgabe</param>
        /// <returns>der Zeittyp mit der angegebenen ID</returns>
        public static ZeitTyp ErmittleZeittypMitId(int zeittypId, string locale)
        {
            // Unlike ErmittleArtikel, this lookup does not filter on isEnabled and signals a
            // missing row with an exception instead of returning null.
            ZeitTyp res = null;

            SqlCommand comm = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                comm.Connection = conn;
                comm.CommandText = SQL_SELECT_ZEITTYP;
                comm.Parameters.Add("@TTT_ID", SqlDbType.Int).Value = zeittypId;

                conn.Open();

                SqlDataReader reader = comm.ExecuteReader();

                if (reader.HasRows == true)
                {
                    res = new ZeitTyp();

                    // Each row overwrites the same object, so if several rows came back, the
                    // values from the last row win.
                    while (reader.Read())
                    {
                        bool isAbsence = (bool)reader["isAbsence"];
                        bool isOutOfOffice = (bool)reader["isOutOfOffice"];
                        string name = (string)reader["timeTableType"];
                        string nameDE = (string)CheckNull(reader["timeTableType_DE"], null);

                        res.Id = zeittypId;
                        res.Abwesenheit = isAbsence;
                        res.Ausserhalb = isOutOfOffice;

                        // Localized names
                        if ((nameDE != null) && (locale != null)
                            && (locale.Equals("DE", StringComparison.InvariantCultureIgnoreCase)))
                        {
                            res.Bezeichnung = nameDE;
                        }
                        else if (nameDE != null) // backcompatibility. LevelZE didn't provide a way to localize the Task name.
                                                    // The nameDE served as custom name for all users.
                        {
                            res.Bezeichnung = nameDE;
                        }
                        else
                        {
                            res.Bezeichnung = name;
                        }

                        // The value is first unboxed as Int64, so the column must hold a non-null
                        // bigint. It is then converted to ulong.
                        res.WawiId = (ulong)((Int64)reader["wawiID"]);
                    }
                }
                else
                {
                    // This is thrown inside the try block, so the catch below turns it into a
                    // SystemException with this exception as its inner exception.
                    throw new ApplicationException("FehlerDbZeittypGet");
                }


            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbZeittypGet", e);
            }
            finally
            {
                conn.Close();
            }

            return res;
        }

        /// <summary>
        /// Ermittelt die für den eingeloggten Benutzer verfügbaren Zeittypen.
        /// </summary>
        /// <returns>Liste von Zeittypen</returns>
        public static IEnumerable<Evrolor.Zeiterfassung.Data.TimeTableType> GetTimeTypes4ActUser()
        {
            // The result is an empty list, never null, when the user has no matching types.
            List<Evrolor.Zeiterfassung.Data.TimeTableType> res = new List<Evrolor.Zeiterfassung.Data.TimeTableType>();

            SqlCommand comm = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                // The logged-in user is looked up inside the try block, so a failure there is also
                // wrapped as FehlerDbZeittypGet.
                UInt64 userId = LoginDB.ErmittleEingeloggtenMitarbeiter().ID;

                comm.Connection = conn;
                comm.CommandText = SQL_SELECT_ZEITTYP_4_USER;
                comm.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;

                conn.Open();

                SqlDataReader reader = comm.ExecuteReader();

                if (reader.HasRows == true)
                {
                    Evrolor.Zeiterfassung.Data.TimeTableType tt = null;
                    while (reader.Read())
                    {
                        // Name comes only from timeTableType, with no German-name selection. The
                        // colour columns use "as int?", so a DBNull becomes null instead of
                        // throwing.
                        tt = new Evrolor.Zeiterfassung.Data.TimeTableType()
                        {
                            ID = (int)reader["timeTableTypeID"],
                            Name = (string)reader["timeTableType"],
                            IsAbsence = (bool)reader["isAbsence"],
                            IsOutOfOffice = (bool)reader["isOutOfOffice"],
                            IsEnabled = (bool)reader["isEnabled"],
                            IsVisible = (bool)reader["isVisible"],
                            IsCustom = (bool)reader["isCustom"],

                            BackColor = reader["BackColor"] as int?,
                            ForeColor = reader["ForeColor"] as int?,
                        };

                        res.Add(tt);
                    }

                }


            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbZeittypGet", e);
            }
            finally
            {
                conn.Close();
            }


            return res;
        }

        /// <summary>
        /// Runs the same query and mapping as GetTimeTypes4ActUser, but for a given user ID, so it
        /// does not depend on who is logged in.
        /// </summary>
        public static IEnumerable<Evrolor.Zeiterfassung.Data.TimeTableType> GetTimeTypes4User(UInt64 userId)
        {
            List<Evrolor.Zeiterfassung.Data.TimeTableType> res = new List<Evrolor.Zeiterfassung.Data.TimeTableType>();

            SqlCommand comm = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                comm.Connection = conn;
                comm.CommandText = SQL_SELECT_ZEITTYP_4_USER;
                comm.Parameters.Add("@USR_ID", SqlDbType.BigInt).Value = userId;

                conn.Open();

                SqlDataReader reader = comm.ExecuteReader();

                if (reader.HasRows == true)
                {
                    Evrolor.Zeiterfassung.Data.TimeTableType tt = null;
                    while (reader.Read())
                    {
                        tt = new Evrolor.Zeiterfassung.Data.TimeTableType()
                        {
                            ID = (int)reader["timeTableTypeID"],
                            Name = (string)reader["timeTableType"],
                            IsAbsence = (bool)reader["isAbsence"],
                            IsOutOfOffice = (bool)reader["isOutOfOffice"],
                            IsEnabled = (bool)reader["isEnabled"],
                            IsVisible = (bool)reader["isVisible"],
                            IsCustom = (bool)reader["isCustom"],

                            BackColor = reader["BackColor"] as int?,
                            ForeColor = reader["ForeColor"] as int?,
                        };

                        // Rows are added in the order the reader returns them. The query has no
                        // ORDER BY, so that order is not fixed.
                        res.Add(tt);
                    }

                }


            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbZeittypGet", e);
            }
            finally
            {
                conn.Close();
            }


            return res;
        }

        #endregion
    }
}
