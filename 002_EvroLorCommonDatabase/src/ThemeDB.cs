/*
 * Stores and reads theme colour values in the Themes table, one row per theme id, key and value.
 * Every method builds its own command and connection from the shared SingletoneDBConnection
 * connection string, opens the connection just before executing, and closes it in a finally block.
 * Any failure is rethrown as the project's SystemException carrying a short error code, with the
 * original exception kept as the inner exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Evrolor.Zeiterfassung.Data.Exceptions;
using log4net;
using SystemException = Evrolor.Zeiterfassung.Data.Exceptions.SystemException;

namespace EvroLor.CommonDatabase
{
    public class ThemeDB : Evrolor.CommonDatabase.BaseDB
    {
        public const string SQL_COUNT_RECORDS = "SELECT COUNT(*) FROM Themes";
        public const string SQL_DELETE_ALL = "DELETE FROM Themes";
        public const string SQL_SELECT_ALL_THEMES = "SELECT * FROM Themes";

        /// <summary>
        /// Both statements use named parameters, so theme id, key and value travel as typed
        /// SqlParameters rather than being pasted into the SQL text.
        /// </summary>
        public const string SQL_SELECT_THEMECOLOR = "SELECT value FROM [dbo].[Themes] WHERE [themeId] = @THEME_ID AND [key] = @KEY";
        public const string SQL_INSERT_THEMECOLOR = "INSERT INTO [dbo].[Themes] ([themeId] ,[key] ,[value]) VALUES  (@THEME_ID, @KEY, @VALUE)";

        private static readonly ILog Log = LogManager.GetLogger
            (System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public static void ClearAll()
        {
            SqlCommand sqlCmd = new SqlCommand();
            SqlConnection sqlConn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = sqlConn;
                sqlCmd.CommandText = SQL_DELETE_ALL;

                sqlConn.Open();
                sqlCmd.ExecuteNonQuery();

            }
            catch(Exception ex)
            {
               
                // The code string names the failing operation for callers, while the underlying
                // SqlException stays reachable through InnerException.
                throw new SystemException("FehlerDb-ClearAll", ex);
            }
            finally
            {
                // Close runs on both success and failure, and calling Close on a connection that
                // never opened does not throw.
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Each call inserts one new row. The method returns true whenever the insert completes and
        /// signals errors by throwing, never by returning false.
        /// </summary>
        public static bool SetThemeColor(int themeId, string key, string value)
        {
            bool result = true;
            SqlCommand sqlCmd = new SqlCommand();
            SqlConnection sqlConn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = sqlConn;
                sqlCmd.CommandText = SQL_INSERT_THEMECOLOR;

                sqlCmd.Parameters.Add("@THEME_ID", SqlDbType.Int).Value = themeId;
                sqlCmd.Parameters.Add("@KEY", SqlDbType.NVarChar).Value = key;
                sqlCmd.Parameters.Add("@VALUE", SqlDbType.NVarChar).Value = value;

                sqlConn.Open();

                sqlCmd.ExecuteNonQuery();
            }
            catch(Exception ex)
            {
               
                throw new SystemException("FehlerDb-SetThemeColor", ex);
            }
            finally
            {
                sqlConn.Close();
            }

            return result;
        }

        public static string GetThemeColor(int themeId, string key)
        {
            // Stays empty when no row matches, so callers cannot tell a missing key from an empty
            // stored value.
            string result = string.Empty;
            SqlCommand sqlCmd = new SqlCommand();
            SqlConnection sqlConn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = sqlConn;
                sqlCmd.CommandText = SQL_SELECT_THEMECOLOR;

                sqlCmd.Parameters.Add("@THEME_ID", SqlDbType.Int).Value = themeId;
                sqlCmd.Parameters.Add("@KEY", SqlDbType.NVarChar).Value = key;

                sqlConn.Open();

                SqlDataReader rdr = sqlCmd.ExecuteReader();
                if (rdr.HasRows == true)
                {
                    // Only the first matching row is read, because break leaves the loop after it.
                    // A NULL value column makes the string cast fail, and that surfaces as the
                    // wrapped SystemException.
                    while (rdr.Read())
                    {
                        result = (string)rdr["value"];
                        break;
                    }
                }
            }
            catch(Exception ex)
            {
               
                throw new SystemException("FehlerDb_ThemeDB_GetThemeColor", ex);
            }
            finally
            {
                sqlConn.Close();
            }

            return result;
        }

        /// <summary>
        /// Counts every row in Themes across all theme ids.
        /// </summary>
        public static int NummberOfRecords()
        {
            int result = 0;
            SqlCommand sqlCmd = new SqlCommand();
            SqlConnection sqlConn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                sqlCmd.Connection = sqlConn;
                sqlCmd.CommandText = SQL_COUNT_RECORDS;

                sqlConn.Open();

               
                    // COUNT(*) yields an SQL int, which ADO.NET returns boxed as Int32, so the
                    // direct cast holds.
                    result = (int)sqlCmd.ExecuteScalar();
                
                
            }
            catch (Exception ex)
            {
               
                // Only this method logs before wrapping, and it logs the stack trace rather than
                // the message.
                Log.Error(ex.StackTrace);
                throw new SystemException("FehlerThemesTabeleIsEmpty", ex);
            }
            finally
            {
                sqlConn.Close();
            }

            return result;
        }
    }
}
