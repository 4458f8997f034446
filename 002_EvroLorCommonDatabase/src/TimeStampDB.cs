/*
 * Reads and writes time-stamp rows of the TimeTable table and their audit rows in TimeTableActions
 * through ADO.NET. Each method opens its own connection from the connection string in
 * SingletoneDBConnection. Reads map joined columns, aliased with type_ and project_ prefixes, into
 * entity objects, and GetTimeStampsInDayRange passes each mapped type through LocalizeTypeName.
 * InsertTimeStamps writes a batch in one transaction and records the new IDs per calendar day in
 * the caller's ImportSyncInfo, restoring a snapshot of that map if anything fails. Error handling
 * differs by method: some wrap failures in the project's SystemException, others trace a
 * SqlException and return an empty result or null.
 */
using Evrolor.Zeiterfassung.Data;
using Evrolor.CommonDatabase;
using Evrolor.Common;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using Evrolor.Zeiterfassung.Data.Import;
using System.Linq;
using Evrolor.Zeiterfassung.Data.Exceptions;
using log4net;
using System.Reflection;
using System.Diagnostics;
using System.Globalization;

namespace EvroLor.CommonDatabase
{
    /// <summary>
    /// Every method here is static and opens and closes its own connection, so callers need no
    /// set-up or call order; the only shared members are the logger and the two SQL strings at the
    /// end of the class.
    /// </summary>
    public class TimeStampDB : BaseDB
    {
        /// <summary>
        /// Loads one time stamp with its project. If no row matches, the default-constructed object
        /// created first is returned instead of null. Any failure, including a cast of a NULL
        /// column to a non-nullable type, is wrapped in SystemException with the key
        /// "FehlerDbMobGet".
        /// </summary>
        public static ZeiterfassungZeitstempel GetZeitstempel(long id)
        {
            ZeiterfassungZeitstempel z = new ZeiterfassungZeitstempel();
            SqlCommand sqlCmd = new SqlCommand();
            SqlConnection sqlCon = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                sqlCmd.Connection = sqlCon;
                sqlCmd.CommandText = SQL_SELECT_ZEITSTEMPEL;
                // The query filters on timestampID, so at most one row is expected; if several
                // rows matched, the loop keeps only the last one.
                sqlCmd.Parameters.Add("@TIMESTAMP_ID", System.Data.SqlDbType.Int).Value = id;

                sqlCon.Open();
                var dr = sqlCmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // Id is taken from the argument, not from the row. userID is unboxed as
                        // long and then converted to ulong. Project flags and colours read with
                        // "as" turn NULL into null, while the plain casts throw on NULL, which the
                        // catch below wraps.
                        z = new ZeiterfassungZeitstempel
                        {
                            Id = id,
                            UserId = (ulong)(long)dr["userID"],
                            TimeTableTypeId = (int)dr["timeTableTypeID"],
                            TimeStamp = (DateTimeOffset)dr["timeStamp"],
                            Projekt = new TimeTableProject
                            {
                                ID = (int)dr["project_timeTableProjectID"],
                                Name = (string)dr["project_timeTableProject"],
                                IsAbsence = dr["project_isAbsence"] as bool?,
                                IsOutOfOffice = dr["project_isOutOfOffice"] as bool?,
                                IsEnabled = (bool)dr["project_isEnabled"],
                                IsVisible = (bool)dr["project_isVisible"],
                                IsCustom = dr["project_isCustom"] as bool?,
                                BackColor = dr["project_backColor"] as int?,
                                ForeColor = dr["project_foreColor"] as int?
                            },
                            IstStart = (bool)dr["isStart"],
                            Kommentar = (string)CheckNull(dr["comment"], ""),
							AutoWorktime = (bool)dr["autoWorktime"]
                        };
                    }
                }
            }
            catch (Exception ex)
            {
                // The inner exception is kept so the original database or cast error stays
                // available to the caller.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbMobGet", ex);
            }
            finally
            {
                // Closing in finally releases the connection both after a successful read and when
                // the wrapped exception propagates.
                sqlCon.Close();
            }
            return z;
        }

        /// <summary>
        /// Returns the user's non-deleted entries, ordered by timestamp, whose time lies between
        /// the bounds that the DateTimeUtil helpers compute from the two dates; BETWEEN includes
        /// both ends. A SqlException while reading is only traced, and the rows collected so far
        /// are returned, so an error can look like a short or empty result. Failures in Open and
        /// cast errors are not caught.
        /// </summary>
        public static IEnumerable<TimeTableEntry> GetTimeStampsInDayRange(User user, DateTimeOffset startDate, DateTimeOffset endDate)
        {
            var result = new List<TimeTableEntry>();
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();

                // Type and project columns get the type_ and project_ prefixes because both joined
                // tables have columns with the same names, such as isAbsence. The INNER JOINs drop
                // entries whose type or project row is missing.
                var cmd = new SqlCommand("SELECT \r\n[TimeTable].timestampID, [TimeTable].userID, [TimeTable].timeTableTypeID, [TimeTable].timeStamp, [TimeTable].isStart, [TimeTable].isValid, [TimeTable].isDeleted, [TimeTable].isPending, [TimeTable].comment, [TimeTable].[kundeId], [TimeTable].[autoWorktime],\r\nttt.[timeTableTypeID] AS type_timeTableTypeID, ttt.[isAbsence] AS type_isAbsence, ttt.[isOutOfOffice] AS type_isOutOfOffice, ttt.[isEnabled] AS type_isEnabled, ttt.[isVisible] AS type_isVisible, ttt.[isCustom] AS type_isCustom, ttt.[timeTableType] AS type_timeTableType, ttt.[timeTableType_DE] AS type_timeTableType_DE, ttt.[syncExchange] AS type_syncExchange, ttt.[sendMail] AS type_sendMail, ttt.[foreColor] AS type_foreColor, ttt.[backColor] AS type_backColor,\r\nttp.[timeTableProjectID] AS project_timeTableProjectID, ttp.[isAbsence] AS project_isAbsence, ttp.[isOutOfOffice] AS project_isOutOfOffice, ttp.[isEnabled] AS project_isEnabled, ttp.[isVisible] AS project_isVisible, ttp.[isCustom] AS project_isCustom, ttp.[timeTableProject] AS project_timeTableProject, ttp.[timeTableProject_DE] AS project_timeTableProject_DE, ttp.[syncExchange] AS project_syncExchange, ttp.[sendMail] AS project_sendMail, ttp.[foreColor] AS project_foreColor, ttp.[backColor] AS project_backColor\r\n FROM [TimeTable] \r\nINNER JOIN [TimeTableType] AS ttt ON [TimeTable].[timeTableTypeID] = ttt.[timeTableTypeID] \r\nINNER JOIN [TimeTableProject] AS ttp ON [TimeTable].[projectID] = ttp.[timeTableProjectID]\r\nWHERE ([TimeTable].[isDeleted] = 0) AND userID = @userID AND timeStamp BETWEEN @startTime AND @endTime ORDER BY timeStamp", conn);
                cmd.Parameters.Add(new SqlParameter("@userID", System.Data.SqlDbType.BigInt) { Value = user.ID });
                // Scale 7 keeps the full 100-nanosecond tick precision of DateTimeOffset in both
                // bounds.
                cmd.Parameters.Add(new SqlParameter("@startTime", System.Data.SqlDbType.DateTimeOffset, 7) { Value = DateTimeUtil.GetStartOfDateWithOffset(startDate) });
                cmd.Parameters.Add(new SqlParameter("@endTime", System.Data.SqlDbType.DateTimeOffset, 7) { Value = DateTimeUtil.GetEndOfDateWithOffset(endDate) });

                try
                {
                    var dr = cmd.ExecuteReader();
                    while (dr.Read())
                    {
                        // Type flags are cast to non-nullable bool, while project flags use "as
                        // bool?". A NULL in a type flag column therefore throws
                        // InvalidCastException, which the SqlException handler does not catch.
                        // Comment uses ToString, so a NULL comment becomes an empty string.
                        var tte = new TimeTableEntry()
                        {
                            ID = (long)dr["timestampID"],
                            UserID = (long)dr["userID"],
                            Type = new TimeTableType()
                            {
                                ID = (int)dr["type_timeTableTypeID"],
                                Name = (string)dr["type_timeTableType"],
                                IsAbsence = (bool)dr["type_isAbsence"],
                                IsOutOfOffice = (bool)dr["type_isOutOfOffice"],
                                IsEnabled = (bool)dr["type_isEnabled"],
                                IsVisible = (bool)dr["type_isVisible"],
                                IsCustom = (bool)dr["type_isCustom"],
                                BackColor = dr["type_backColor"] as int?,
                                ForeColor = dr["type_foreColor"] as int?
                            },
                            Project = new TimeTableProject
                            {
                                ID = (int)dr["project_timeTableProjectID"],
                                Name = (string)dr["project_timeTableProject"],
                                IsAbsence = dr["project_isAbsence"] as bool?,
                                IsOutOfOffice = dr["project_isOutOfOffice"] as bool?,
                                IsEnabled = (bool)dr["project_isEnabled"],
                                IsVisible = (bool)dr["project_isVisible"],
                                IsCustom = dr["project_isCustom"] as bool?,
                                BackColor = dr["project_backColor"] as int?,
                                ForeColor = dr["project_foreColor"] as int?
                            },
                            DBTimeStamp = (DateTimeOffset)dr["timeStamp"],
                            IsStart = (bool)dr["isStart"],
                            IsValid = (bool)dr["isValid"],
                            IsDeleted = (bool)dr["isDeleted"],
                            IsPending = (bool)dr["isPending"],
                            Comment = dr["comment"].ToString(),
                            KundeID = (long)dr["kundeID"],
                            AutoWorktime = (bool)dr["autoWorktime"]
                        };

                        // Runs after the Type object is built, because it overwrites Type.Name
                        // with the localized column when the culture check in LocalizeTypeName
                        // passes.
                        LocalizeTypeName(dr, tte.Type, "type_timeTableType_DE");
                        
                        result.Add(tte);
                    }//while read
                }
                catch (SqlException ex)
                {
                    // Only the message is traced; the list returned below still holds the rows
                    // read before the failure.
                    System.Diagnostics.Trace.WriteLine(ex.Message);
                }
            }
            return result;
        }

        /// <summary>
        /// Inserts all requests in one transaction and appends each new ID to
        /// importSyncInfo.zeitstempel under the midnight of the stamp's date. It either commits and
        /// returns true or throws after rolling back and restoring the map; an empty list commits
        /// nothing and returns true.
        /// </summary>
        public static bool InsertTimeStamps(List<TimeTableEntryRequest> zeitstempel, ref ImportSyncInfo importSyncInfo)
        {
            bool retVal = false;
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();

                // Wir benutzen einen Transaktion.
                var tran = conn.BeginTransaction("X");

                // The snapshot gets a new dictionary and new lists, so IDs appended to the live
                // lists during the loop do not leak into it. For example, if a day maps to [5] and
                // the loop adds 9, the live list becomes [5, 9] while the copy stays [5]. A null
                // map gives a null snapshot.
                var zeitstempelCopy = importSyncInfo.zeitstempel == null
                    ? null
                    : importSyncInfo.zeitstempel.ToDictionary(e => e.Key, e => e.Value == null ? null : new List<long>(e.Value));

                try
                {
                    // One command is bound to the transaction and reused for every row. Its
                    // parameters are cleared per row so that each execution binds only that row's
                    // values.
                    var cmd = new SqlCommand();
                    cmd.Connection = conn;
                    cmd.Transaction = tran;

                    foreach (TimeTableEntryRequest z in zeitstempel)
                    {
                        // Zeitstempel in DB schreiben!
                        cmd.CommandText = SQL_INSERT_ZEITSTEMPEL;
                        cmd.Parameters.Clear();
                        cmd.Parameters.Add("@timestampRefId", System.Data.SqlDbType.BigInt).Value = z.TimestampRefId;
                        cmd.Parameters.Add("@userID", System.Data.SqlDbType.BigInt).Value = z.UserID;
                        cmd.Parameters.Add("@typeID", System.Data.SqlDbType.Int).Value = z.TypeID;
                        cmd.Parameters.Add("@time", System.Data.SqlDbType.DateTimeOffset, 7).Value = z.DBTimeStamp;
                        cmd.Parameters.Add("@isStart", System.Data.SqlDbType.Bit).Value = z.IsStart;
                        cmd.Parameters.Add("@comment", System.Data.SqlDbType.NVarChar, 1024).Value = z.Comment;
                        cmd.Parameters.Add("@projectID", System.Data.SqlDbType.Int).Value = z.ProjectID;
                        cmd.Parameters.Add("@isPending", System.Data.SqlDbType.Bit).Value = z.IsPending;
                        //TT-435
                        cmd.Parameters.Add("@kundeId", System.Data.SqlDbType.BigInt).Value = z.KundeID;

                        // The INSERT has an OUTPUT INSERTED.[timestampID] clause, so it returns
                        // the generated ID as a single row, which is read through a data reader.
                        var readRecordSet = cmd.ExecuteReader();
                        long id = 0;
                        if (readRecordSet.Read())
                        {
                            id = (long)readRecordSet["timestampID"];
                            Log.Debug("Import-Zeitstempel erstellt: " + id);
                            // Strips the time but keeps the offset. A stamp at 14:30 with offset
                            // +01:00 gives the key 00:00 of the same day at +01:00. DateTimeOffset
                            // equality compares UTC instants, so 00:00 at +01:00 and 23:00 of the
                            // previous day at +00:00 count as the same key.
                            DateTimeOffset zeitKey = new DateTimeOffset(z.DBTimeStamp.Year, z.DBTimeStamp.Month, z.DBTimeStamp.Day, 0, 0, 0, z.DBTimeStamp.Offset);
                            // Known day: the ID is appended to that day's existing list. New day:
                            // a one-element list is added under the key.
                            if (importSyncInfo.zeitstempel.ContainsKey(zeitKey))
                            {
                                //TT-599
                                foreach (var z1 in importSyncInfo.zeitstempel.Keys) 
                                {
                                    // Dictionary keys are unique, so exactly one key matches and
                                    // the ID is appended once.
                                    if (z1.Equals(zeitKey))
                                    {
                                        List<long> l = null;
                                        // Soll doch der Key existieren sein ... weil wird den eben im if-Statement überprüft haben.
                                        if (importSyncInfo.zeitstempel.TryGetValue(zeitKey, out l))
                                        {
                                            l.Add(id);
                                        }
                                    }
                                }
                            }
                            else
                            {
                                List<long> l = new List<Int64>();
                                l.Add(id);
                                importSyncInfo.zeitstempel.Add(zeitKey, l);
                            }
                        }
                        // The reader must be closed before the next ExecuteReader on this
                        // connection, because a connection allows only one open reader unless
                        // multiple active result sets are enabled.
                        readRecordSet.Close();
                    }//end foreach

                    // Da wir den Code ohne Fehler ausgeführt haben, committen wir jetzt die DB-Transaktion.
                    tran.Commit();
                    // Set only after Commit succeeds; the catch always throws, so false is never
                    // returned normally.
                    retVal = true;
                }
                catch (Exception ex)
                {
                    // Rollback der Transaktion.
                    Log.Error(ex.StackTrace);
                    // The rollback has its own guard so that a failed rollback, for example on a
                    // broken connection, does not replace the original exception, which is still
                    // wrapped below.
                    try
                    {
                        Log.Error("Rollback aller neuen Zeitstempel ...");
                        tran.Rollback();
                        // Restoring the snapshot removes the IDs of the rolled-back rows, so the
                        // caller's map again matches the database.
                        importSyncInfo.zeitstempel = zeitstempelCopy;
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex2)
                    {
                        // Dies verhindert hoffentlich eine Unhandled Exception, da wir einen zweiten Fehler haben, falls
                        // der Rollback fehlschlägt.
                        Console.WriteLine("Rollback Exception Type: {0}", ex2.GetType());
                        Console.WriteLine("  Message: {0}", ex2.Message);
                    }
                    // The original exception is wrapped whether or not the rollback succeeded.
                    throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbInsertTypenzuordnung", ex);
                }
                finally
                {
                    conn.Close();
                }
            }
            return retVal;
        }

        /// <summary>
        /// Swaps the name only when the current UI culture's LCID is 1031 and the type is not
        /// custom. The "?? ttt.Name" keeps the existing name when the localized column is NULL.
        /// </summary>
        private static void LocalizeTypeName(SqlDataReader dr, TimeTableType ttt, string localizedColumn)
        {
            var cultureId = CultureInfo.CurrentUICulture.LCID;
            if (cultureId == 1031 && ttt.IsCustom.Equals(false))
            {
                ttt.Name = dr[localizedColumn] as string ?? ttt.Name;
            }
        }

        /// <summary>
        /// Returns all action rows of one time stamp. Each row is joined with its TimeTable row so
        /// that it carries the owner's user ID as TargetUserID. On a SqlException the message is
        /// traced and an empty sequence is returned, so rows read before the error are discarded.
        /// </summary>
        public static IEnumerable<TimeTableAction> GetActionHistoryOfTimeStamp(long timeStampID)
        {
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();

                // The SELECT * result is read by column name, so every column mapped below must
                // exist in TimeTableActions.
                var cmd = new SqlCommand("SELECT [TimeTableActions].*, [TimeTable].[UserID] AS targetUserID FROM [TimeTableActions] INNER JOIN [TimeTable] ON [TimeTable].[timestampID] = [TimeTableActions].[timestampID] WHERE [TimeTableActions].[timestampID] = @timestampID", conn);
                cmd.Parameters.Add("@timestampID", System.Data.SqlDbType.BigInt).Value = timeStampID;

                try
                {
                    var dr = cmd.ExecuteReader();
                    var i = new List<TimeTableAction>();
                    while (dr.Read())
                    {
                        // actionType and actionState are unboxed straight into the enums, which
                        // works only if the column's CLR type matches the enum's underlying type.
                        // actionDecidedUserID is cast as non-nullable, while the decision time and
                        // the old and new values use "as" and become null for NULL.
                        var tta = new TimeTableAction()
                        {
                            ID = (long)dr["timeTableActionID"],
                            ActionInitiatedUserID = (long)dr["actionUserID"],
                            ActionInitiatedTimeStamp = (DateTimeOffset)dr["actionDateTime"],
                            ActionType = (TimeTableActionTypes)dr["actionType"],
                            ActionState = (TimeTableActionStates)dr["actionState"],
                            ActionDecidedUserID = (long)dr["actionDecidedUserID"],
                            ActionDecidedDateTime = dr["actionDecidedDateTime"] as DateTimeOffset?,
                            TimeTableEntryID = (long)dr["timestampID"],
                            TargetUserID = (long)dr["targetUserID"],
                            OldEntryValue = dr["timestampOldValue"] as DateTimeOffset?,
                            NewEntryValue = dr["timestampNewValue"] as DateTimeOffset?,
                            SourceApplicationInfo = (string)dr["sourceApplication"],
                            SourceIPData = (long)dr["sourceIP"],
                            Comment = dr["comment"].ToString()
                        };
                        i.Add(tta);
                    }

                    return i;
                }
                catch (SqlException ex)
                {
                    System.Diagnostics.Trace.WriteLine(ex.Message);
                    return Enumerable.Empty<TimeTableAction>();
                }
            }
        }

        /// <summary>
        /// Inserts a single stamp without a timestampRefId and with isValid fixed at 1. Returns the
        /// generated ID, or null when no row comes back or a SqlException occurs during execution.
        /// </summary>
        public static Nullable<long> InsertPanelTimeStamp(TimeTableEntryRequest timestamp)
        {
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();

                SqlCommand sqlCmd = new SqlCommand("INSERT INTO TimeTable (userID, timeTableTypeID, timeStamp, isStart, comment, projectID, isValid, isPending, [kundeId])" + Environment.NewLine +
                        "OUTPUT INSERTED.[timestampID]" + Environment.NewLine +
                        "VALUES ( @userID, @typeID, @time, @isStart, @comment, @projectID, 1, @isPending, @kundeId)", conn);

                sqlCmd.Parameters.Add(new SqlParameter("userID", System.Data.SqlDbType.BigInt) { Value = timestamp.UserID });
				sqlCmd.Parameters.Add(new SqlParameter("typeID", System.Data.SqlDbType.Int) { Value = timestamp.TypeID });
                sqlCmd.Parameters.Add(new SqlParameter("time", System.Data.SqlDbType.DateTimeOffset, 7) { Value = timestamp.DBTimeStamp });
                sqlCmd.Parameters.Add(new SqlParameter("isStart", System.Data.SqlDbType.Bit) { Value = timestamp.IsStart });
                // A null comment is stored as an empty string rather than NULL.
                sqlCmd.Parameters.Add(new SqlParameter("comment", System.Data.SqlDbType.NVarChar, 1024) { Value = timestamp.Comment ?? string.Empty });
				sqlCmd.Parameters.Add(new SqlParameter("projectID", System.Data.SqlDbType.Int) { Value = timestamp.ProjectID });
                sqlCmd.Parameters.Add(new SqlParameter("isPending", System.Data.SqlDbType.Bit) { Value = timestamp.IsPending });
                //TT-435
                sqlCmd.Parameters.Add(new SqlParameter("kundeID", System.Data.SqlDbType.BigInt) { Value = timestamp.KundeID });

                // Prepare needs explicit sizes for variable-length parameters, which the NVarChar
                // size provides. Because Prepare runs outside the try, its errors propagate
                // instead of producing null.
                sqlCmd.Prepare();

                try
                {
                    var sqlDataReader = sqlCmd.ExecuteReader();
                    if (sqlDataReader.Read())
                    {
                        return (long)sqlDataReader["timestampID"];
                    }
                    else return null;
                }
                catch (SqlException ex)
                {
                    Trace.WriteLine(ex.Message);
                    return null;
                }
            }
        }

        /// <summary>
        /// Writes one audit row for a time stamp and returns its generated timeTableActionID, or
        /// null on a SqlException during execution or when no row comes back.
        /// </summary>
        public static Nullable<long> InsertTimeTableAction(TimeTableAction timeTableAction)
        {
            using (var conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                conn.Open();

                SqlCommand sqlCmd = new SqlCommand("INSERT INTO [TimeTableActions] ([actionUserID],[actionDateTime],[actionType],[actionState],[actionDecidedUserID],[actionDecidedDateTime],[timestampID],[timestampOldValue],[timestampNewValue],[sourceApplication],[sourceIP],[comment])" + Environment.NewLine +
                    "OUTPUT INSERTED.[timeTableActionID]" + Environment.NewLine +
                    "VALUES ( @userID, @time, @type, @state, @decideUserID, @decideTime, @timestampID, @oldValue, @newValue, @sourceApplication, @sourceIP, @comment)", conn);

                sqlCmd.Parameters.Add(new SqlParameter("userID", System.Data.SqlDbType.BigInt) { Value = timeTableAction.ActionInitiatedUserID });
                sqlCmd.Parameters.Add(new SqlParameter("time", System.Data.SqlDbType.DateTimeOffset, 7) { Value = timeTableAction.ActionInitiatedTimeStamp });
                // Type and state are stored as Int, matching the enum unboxing used when
                // GetActionHistoryOfTimeStamp reads them back.
                sqlCmd.Parameters.Add(new SqlParameter("type", System.Data.SqlDbType.Int) { Value = timeTableAction.ActionType });
                sqlCmd.Parameters.Add(new SqlParameter("state", System.Data.SqlDbType.Int) { Value = timeTableAction.ActionState });
                sqlCmd.Parameters.Add(new SqlParameter("decideUserID", System.Data.SqlDbType.BigInt) { Value = timeTableAction.ActionDecidedUserID });
                sqlCmd.Parameters.Add(new SqlParameter("decideTime", System.Data.SqlDbType.DateTimeOffset, 7) { Value = SqlUtil.ConvertToDbNull(timeTableAction.ActionDecidedDateTime) });
                sqlCmd.Parameters.Add(new SqlParameter("timestampID", System.Data.SqlDbType.BigInt) { Value = timeTableAction.TimeTableEntryID });
                sqlCmd.Parameters.Add(new SqlParameter("oldValue", System.Data.SqlDbType.DateTimeOffset, 7) { Value = SqlUtil.ConvertToDbNull(timeTableAction.OldEntryValue) });
                sqlCmd.Parameters.Add(new SqlParameter("newValue", System.Data.SqlDbType.DateTimeOffset, 7) { Value = SqlUtil.ConvertToDbNull(timeTableAction.NewEntryValue) });
                sqlCmd.Parameters.Add(new SqlParameter("sourceApplication", System.Data.SqlDbType.NVarChar, 256) { Value = timeTableAction.SourceApplicationInfo ?? string.Empty });
                // The source IP is stored as a bigint taken from SourceIPAddress.Address, and it
                // is read back into SourceIPData as a long.
                sqlCmd.Parameters.Add(new SqlParameter("sourceIP", System.Data.SqlDbType.BigInt) { Value = timeTableAction.SourceIPAddress.Address });

                sqlCmd.Parameters.Add(new SqlParameter("comment", System.Data.SqlDbType.NVarChar, 1024) { Value = timeTableAction.Comment ?? string.Empty });

                sqlCmd.Prepare();

                try
                {
                    var sqlDataReader = sqlCmd.ExecuteReader();
                    if (sqlDataReader.Read())
                    {
                        return (long)sqlDataReader["timeTableActionID"];
                    }
                    else return null;
                }
                catch (SqlException ex)
                {
                    Trace.WriteLine(ex.Message);
                    return null;
                }
            }
        }

        #region ----- private stuff ------

        /// <summary>
        /// The logger category is resolved by reflection to the declaring type, so entries are
        /// filed under this class.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Joins only the project table, so GetZeitstempel gets the type as a bare ID and no type
        /// details.
        /// </summary>
        private static string SQL_SELECT_ZEITSTEMPEL =
            @"SELECT timestampRefId, timestampID, timeTableTypeID, timeStamp, isStart, manuallySetBy, manuallySetDate, comment, autoWorktime, projectID, userID, ttp.[timeTableProjectID] AS project_timeTableProjectID, ttp.[isAbsence] AS project_isAbsence, ttp.[isOutOfOffice] AS project_isOutOfOffice, ttp.[isEnabled] AS project_isEnabled, ttp.[isVisible] AS project_isVisible, ttp.[isCustom] AS project_isCustom, ttp.[timeTableProject] AS project_timeTableProject, ttp.[timeTableProject_DE] AS project_timeTableProject_DE, ttp.[syncExchange] AS project_syncExchange, ttp.[sendMail] AS project_sendMail, ttp.[foreColor] AS project_foreColor, ttp.[backColor] AS project_backColor FROM TimeTable INNER JOIN[TimeTableProject] AS ttp ON[TimeTable].[projectID] = ttp.[timeTableProjectID] WHERE timestampID = @TIMESTAMP_ID";

        /// <summary>
        /// Same column set as the panel insert plus timestampRefId. isValid is fixed at 1, and
        /// OUTPUT returns the new timestampID that InsertTimeStamps reads.
        /// </summary>
        private static string SQL_INSERT_ZEITSTEMPEL =
            @"INSERT INTO TimeTable (timestampRefId, userID, timeTableTypeID, timeStamp, isStart, comment, projectID, isValid, isPending, [kundeId])" + Environment.NewLine +
                            "OUTPUT INSERTED.[timestampID]" + Environment.NewLine +
                            "VALUES ( @timestampRefId, @userID, @typeID, @time, @isStart, @comment, @projectID, 1, @isPending, @kundeId)";

        #endregion
    }
}
