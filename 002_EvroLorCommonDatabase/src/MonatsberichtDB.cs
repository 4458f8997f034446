/*
 * Loads one employee's time stamps for a calendar day. It also loads the stamps that run past
 * midnight, so a working period started that day can be closed.
 * getZeitstempelFuerMitarbeiterUndTag queries the day's non-deleted stamps joined with their
 * project. If any of them is a start stamp, it appends what
 * getUeberhangZeitstempelFuerMitarbeiterUndTag reads after the day's end. Both methods open their
 * own connection from SingletoneDBConnection and close it in finally. Both map rows the same way
 * and wrap any failure in a SystemException that carries a resource key.
 */
using System;
using System.Collections.Generic;

using System.Data.SqlClient;

using Evrolor.Zeiterfassung.Data;
using Evrolor.Common;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Evrolor.Common.Core;
using EvroLor.UserManagement;
using EvroLor.Utils;
using Evrolor.Common.Resources;
using Evrolor.CommonDatabase;

namespace EvroLor.CommonDatabase
{
    public class MonatsberichtDB : BaseDB
    {
        /// <summary>
        /// BETWEEN includes both ends, so stamps exactly at the start or end of the day are
        /// returned; ORDER BY timeStamp keeps the list in time order.
        /// </summary>
        private static string SQL_SELECT_ZEITSTEMPEL_DES_USERS_IM_ZEITRAUM = "SELECT timestampID, timeTableTypeID, timeStamp, isStart, isDeleted, manuallySetBy, manuallySetDate, comment, autoWorktime, projectID, ttp.[timeTableProjectID] AS project_timeTableProjectID, ttp.[isAbsence] AS project_isAbsence, ttp.[isOutOfOffice] AS project_isOutOfOffice, ttp.[isEnabled] AS project_isEnabled, ttp.[isVisible] AS project_isVisible, ttp.[isCustom] AS project_isCustom, ttp.[timeTableProject] AS project_timeTableProject, ttp.[timeTableProject_DE] AS project_timeTableProject_DE, ttp.[syncExchange] AS project_syncExchange, ttp.[sendMail] AS project_sendMail, ttp.[foreColor] AS project_foreColor, ttp.[backColor] AS project_backColor FROM TimeTable INNER JOIN[TimeTableProject] AS ttp ON[TimeTable].[projectID] = ttp.[timeTableProjectID] WHERE userID = @USER_ID AND isDeleted = 0 AND (timestamp BETWEEN @VON AND @BIS) ORDER BY timeStamp";

        /// <summary>
        /// Returns the day's stamps in time order, followed by any overhang stamps. Returns an
        /// empty list if the employee has no stamps that day.
        /// </summary>
        public static List<ZeiterfassungZeitstempel> getZeitstempelFuerMitarbeiterUndTag(ulong mitarbeiterId, DateTime tag)
        {
            List<ZeiterfassungZeitstempel> zsteList = new List<ZeiterfassungZeitstempel>();

            // TimeOffset ermitteln, da wir auch morgen an einem anderen Tag
            // in einem anderen Offset stehen können
            TimeSpan von = DateTimeUtil.GetOffsetLocalTimezone(DateTimeUtil.GetStartOfDay(tag));
            // Each bound gets its own offset. On a daylight-saving change day, the start can be at
            // +01:00 and the end at +02:00, and one offset for both would shift one bound by an
            // hour.
            TimeSpan bis = DateTimeUtil.GetOffsetLocalTimezone(DateTimeUtil.GetEndOfDay(tag));

            DateTimeOffset tagVon = new DateTimeOffset(DateTimeUtil.GetStartOfDay(tag), von);
            DateTimeOffset tagBis = new DateTimeOffset(DateTimeUtil.GetEndOfDay(tag), bis);

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                cmd.Connection = conn;
                cmd.CommandText = SQL_SELECT_ZEITSTEMPEL_DES_USERS_IM_ZEITRAUM;

                // The ulong id is sent as BigInt.
                cmd.Parameters.Add("@USER_ID", System.Data.SqlDbType.BigInt).Value = mitarbeiterId;
                cmd.Parameters.Add("@VON", System.Data.SqlDbType.DateTimeOffset).Value = tagVon;
                cmd.Parameters.Add("@BIS", System.Data.SqlDbType.DateTimeOffset).Value = tagBis;

                conn.Open();

                SqlDataReader rd = cmd.ExecuteReader();

                // Without rows the loop is skipped, and the list stays empty.
                if (rd.HasRows)
                {
                    ZeiterfassungZeitstempel zste = null;
                    while (rd.Read())
                    {
                        zste = new ZeiterfassungZeitstempel();
                        // These direct casts throw on a NULL column or an unexpected SQL type; the
                        // catch below turns that into a SystemException.
                        zste.Id = (long)rd["timestampID"];
                        zste.UserId = mitarbeiterId;
                        zste.TimeTableTypeId = (int)rd["timeTableTypeID"];
                        zste.TimeStamp = (DateTimeOffset)rd["timeStamp"];
                        zste.Projekt = new TimeTableProject()
                        {
                            ID = (int)rd["project_timeTableProjectID"],
                            Name = (string)rd["project_timeTableProject"],
                            IsAbsence = rd["project_isAbsence"] as bool?,
                            IsOutOfOffice = rd["project_isOutOfOffice"] as bool?,
                            IsEnabled = (bool)rd["project_isEnabled"],
                            IsVisible = (bool)rd["project_isVisible"],
                            IsCustom = rd["project_isCustom"] as bool?,
                            BackColor = rd["project_backColor"] as int?,
                            ForeColor = rd["project_foreColor"] as int?
                        };
                        zste.IstStart = (bool)rd["isStart"];
                        // CheckNull is given "" as the fallback for the comment column.
                        zste.Kommentar = (string)CheckNull(rd["comment"], "");
                        zste.AutoWorktime = (bool)rd["autoWorktime"];
                        zsteList.Add(zste);
                    }
                }
            }
            catch (Exception e)
            {
                // Any exception, including cast errors from the mapping, is rethrown as a
                // SystemException with the key "FehlerDbMobGet" and the original as inner
                // exception.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbMobGet", e);
            }
            finally
            {
                conn.Close();
            }

            // Set as soon as any stamp of the day is a start stamp, wherever it sits in the list.
            bool hatEinsStampEintrag = false;
            foreach (var i in zsteList)
            {
                if (i.IstStart == true)
                {
                    hatEinsStampEintrag = true;
                    break;
                }
            }

            if (hatEinsStampEintrag)
            {
                // Overhang is looked up only after the connection above is closed. It uses tagBis,
                // so it reads only stamps strictly later than the end of the day.
                foreach (var n in getUeberhangZeitstempelFuerMitarbeiterUndTag(mitarbeiterId, tagBis))
                {
                    zsteList.Add(n);
                }
            }

            return zsteList;
        }


        private static string SQL_SELECT_UEBERHANG_ZEITSTEMPEL_DES_USERS_IM_ZEITRAUM = "SELECT timestampID, timeTableTypeID, timeStamp, isStart, isDeleted, manuallySetBy, manuallySetDate, comment, autoWorktime, projectID, ttp.[timeTableProjectID] AS project_timeTableProjectID, ttp.[isAbsence] AS project_isAbsence, ttp.[isOutOfOffice] AS project_isOutOfOffice, ttp.[isEnabled] AS project_isEnabled, ttp.[isVisible] AS project_isVisible, ttp.[isCustom] AS project_isCustom, ttp.[timeTableProject] AS project_timeTableProject, ttp.[timeTableProject_DE] AS project_timeTableProject_DE, ttp.[syncExchange] AS project_syncExchange, ttp.[sendMail] AS project_sendMail, ttp.[foreColor] AS project_foreColor, ttp.[backColor] AS project_backColor FROM TimeTable INNER JOIN [TimeTableProject] AS ttp ON [TimeTable].[projectID] = ttp.[timeTableProjectID]  WHERE userID = @USER_ID AND isDeleted = 0 AND (timestamp > @BIS) ORDER BY timeStamp";
        /// <summary>
        /// Returns the stamps after endeDesTages up to, but not including, the next regular start
        /// stamp. The caller uses them to close a period begun on the day before.
        /// </summary>
        public static List<ZeiterfassungZeitstempel> getUeberhangZeitstempelFuerMitarbeiterUndTag(ulong mitarbeiterId, DateTimeOffset endeDesTages)
        {
            List<ZeiterfassungZeitstempel> zsteList = new List<ZeiterfassungZeitstempel>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                cmd.Connection = conn;
                cmd.CommandText = SQL_SELECT_UEBERHANG_ZEITSTEMPEL_DES_USERS_IM_ZEITRAUM;

                cmd.Parameters.Add("@USER_ID", System.Data.SqlDbType.Int).Value = mitarbeiterId;
                cmd.Parameters.Add("@BIS", System.Data.SqlDbType.DateTimeOffset).Value = endeDesTages;

                conn.Open();

                SqlDataReader rd = cmd.ExecuteReader();

                if (rd.HasRows)
                {
                    ZeiterfassungZeitstempel zste = null;
                    bool read = true;
                    // rd.Read() runs before the flag is tested, so the loop ends on the pass after
                    // the flag is cleared.
                    while (rd.Read() && read)
                    {
                        zste = new ZeiterfassungZeitstempel();
                        zste.Id = (long)rd["timestampID"];
                        zste.UserId = mitarbeiterId;
                        zste.TimeTableTypeId = (int)rd["timeTableTypeID"];
                        zste.TimeStamp = (DateTimeOffset)rd["timeStamp"];
                        zste.Projekt = new TimeTableProject()
                        {
                            ID = (int)rd["project_timeTableProjectID"],
                            Name = (string)rd["project_timeTableProject"],
                            IsAbsence = rd["project_isAbsence"] as bool?,
                            IsOutOfOffice = rd["project_isOutOfOffice"] as bool?,
                            IsEnabled = (bool)rd["project_isEnabled"],
                            IsVisible = (bool)rd["project_isVisible"],
                            IsCustom = rd["project_isCustom"] as bool?,
                            BackColor = rd["project_backColor"] as int?,
                            ForeColor = rd["project_foreColor"] as int?
                        };
                        zste.IstStart = (bool)rd["isStart"];
                        zste.Kommentar = (string)CheckNull(rd["comment"], "");
                        zste.AutoWorktime = (bool)rd["autoWorktime"];

                        // prüfen, ob der Überhang-Endstempel aus der Schicht ist oder ganz regulär, sonst ohne Endstempel
                        if (zste.TimeTableTypeId != 0 || (zste.TimeTableTypeId == 0 && zste.IstStart != true))
                        {
                            zsteList.Add(zste);
                        }
                        else
                        {
                            // The first regular start stamp begins a new period, so neither it nor
                            // anything later belongs to the overhang.
                            read = false;
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // Failures here carry the key "FehlerDbMobGetUeberhang", which tells them apart
                // from the day query.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbMobGetUeberhang", e);
            }
            finally
            {
                conn.Close();
            }
            return zsteList;
        }
    }
}
