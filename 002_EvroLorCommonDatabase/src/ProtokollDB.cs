/*
 * Reads log entries from the TimeLog table for a LogFilter. It builds the query from a fixed text
 * search plus optional conditions for category and date range, runs it once, and maps each row to
 * a Protokoll.
 */
using System;

using EvroLor.Utils;
using Evrolor.Common;
using Evrolor.Common.Filter;
using System.Collections.ObjectModel;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Evrolor.Common.Resources;
using System.Data.SqlClient;
using Evrolor.Zeiterfassung.Data;
using Evrolor.CommonDatabase;

namespace EvroLor.CommonDatabase
{
    public class ProtokollDB : BaseDB
    {
        /// <summary>
        /// The search text is wrapped in % on both sides in SQL, so the filter text matches
        /// anywhere in content.
        /// </summary>
        private const string SQL_SELECT_LOGS = "SELECT * FROM TimeLog WHERE content LIKE '%' + @TEXT + '%' ";

        public static ObservableCollection<Protokoll> GetProtokolle(LogFilter filter)
        {
            ObservableCollection<Protokoll> logList = new ObservableCollection<Protokoll>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                cmd.Connection = conn;

                string cmdText = SQL_SELECT_LOGS;

                // A null text is replaced by "" on the caller's filter object. In SQL Server, '%'
                // + NULL yields NULL and would match no row, while '%%' matches every non-null
                // content.
                if (filter.Text == null)
                    filter.Text = "";

                cmd.Parameters.Add("@TEXT", System.Data.SqlDbType.NVarChar).Value = filter.Text;

                // Category -1 is a sentinel meaning INFO or WARN. Any other value selects exactly
                // that category, and its integer value is written into the SQL text.
                if (filter.Kategorie == (LogKategorie)(-1))
                {
                    cmdText += " AND (kategorieID = " + (int)LogKategorie.INFO + " OR kategorieID = " + (int)LogKategorie.WARN + ")";
                }
                else
                {
                    cmdText += " AND kategorieID = " + (int)filter.Kategorie;
                }

                // Von and Bis are each optional and both inclusive; with neither set, the time of
                // creation is not restricted.
                if (filter.Von != null)
                {
                    cmdText += " AND erstelltAm >= @VON";
                    cmd.Parameters.Add("@VON", System.Data.SqlDbType.DateTime).Value = filter.Von.Value;

                }
                if (filter.Bis != null)
                {
                    cmdText += " AND erstelltAm <= @BIS";
                    cmd.Parameters.Add("@BIS", System.Data.SqlDbType.DateTime).Value = filter.Bis.Value;
                }

                // The command text is set only after all optional conditions are appended, because
                // the parameters added above must match it.
                cmd.CommandText = cmdText;

                conn.Open();

                SqlDataReader rd = cmd.ExecuteReader();

                if (rd.HasRows)
                {
                    Protokoll log = null;
                    while (rd.Read())
                    {
                        log = new Protokoll();

                        log.Text = (string)rd["content"];
                        // Enum and id columns are cast through their stored SQL types (int, or
                        // bigint as long) before the conversion to the target type.
                        log.Kategorie = (LogKategorie)(int)rd["kategorieID"];
                        log.KontextTyp = (LogKontextTyp)(long)rd["kontextTypID"];
                        log.KontextId = (ulong)(long)rd["kontextID"];
                        log.Benutzer = (ulong)(long)rd["erstelltUserID"];
                        log.Datum = (DateTime)rd["erstelltAm"];

                        logList.Add(log);
                    }
                }
            }
            catch (Exception e)
            {
                // Any failure is rethrown as a SystemException with this resource key and the
                // original as inner exception.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGetOrganisationName", e);
            }
            finally
            {
                conn.Close();
            }

            return logList;
        }
    }
}
