using System;
using System.Data;
using System.Data.SqlClient;
using Evrolor.Common;
using Evrolor.Zeiterfassung.Data;
using EvroLor.CommonDatabase;

namespace EvroLor.Utils
{
    /// <summary>
    /// Work time of employees: their time profiles and their historical working weeks
    /// (UserWorkDay rows with a validFrom date), read through the given connection.
    /// </summary>
    public static class ArbeitszeitUtil
    {
        /// <summary>
        /// The employee with his absence manager user (AbsUser); null for an unknown ID.
        /// </summary>
        public static Mitarbeiter GetMitarbeiter(ulong mitarbeiterId, string connectionString)
        {
            AbsenceUser user = SingletoneUM.Instance.am.GetUser(mitarbeiterId, false, false, false, false);
            if (user == null || user.ID != mitarbeiterId)
                return null;
            return new Mitarbeiter(user);
        }

        /// <summary>
        /// The time profile with that ID, deleted or not; null when there is none.
        /// </summary>
        public static Zeitprofil ErmittleZeitprofil(ulong zeitprofilId, string connectionString)
        {
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                SqlCommand cmd = new SqlCommand("SELECT * FROM Zeitprofil WHERE id = @ID", conn);
                cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = zeitprofilId;
                conn.Open();
                using (SqlDataReader reader = cmd.ExecuteReader())
                {
                    if (!reader.Read())
                        return null;
                    Zeitprofil zeitprofil = new Zeitprofil { ZeitprofilId = zeitprofilId, KtxId = zeitprofilId };
                    ZeitprofilDB.ErmittleZeitprofilAusReader(reader, ref zeitprofil);
                    return zeitprofil;
                }
            }
        }

        /// <summary>
        /// True when the employee works by historical working weeks (his user setting
        /// UM_ERW_ZEITDEF_AKTIV is "1").
        /// </summary>
        public static bool HistArbeitszeitIstAktiviert(ulong mitarbeiterId, string connectionString)
        {
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                SqlCommand cmd = new SqlCommand("SELECT value FROM UserSetting WHERE userID = @ID AND setting = 'UM_ERW_ZEITDEF_AKTIV'", conn);
                cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = mitarbeiterId;
                conn.Open();
                return Convert.ToString(cmd.ExecuteScalar()) == "1";
            }
        }

        /// <summary>
        /// The employee's work time on the weekday of tag from the working week valid on that day;
        /// no work time (0 hours) when none is valid yet.
        /// </summary>
        public static ArbeitszeitDefinition ErmittleArbeitszeitDefinition(ulong mitarbeiterId, DateTime tag, string connectionString)
        {
            int weekDayId = ((int)tag.DayOfWeek + 6) % 7 + 1;
            ArbeitszeitDefinition definition = new ArbeitszeitDefinition
            {
                userID = mitarbeiterId,
                WeekDay = (WorkWeekDay)((int)tag.DayOfWeek + 1),
                HistArbeitszeitDef = true
            };
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                SqlCommand cmd = new SqlCommand("SELECT workTime, validFrom FROM UserWorkDay WHERE userID = @ID AND weekDayID = @DAY AND validFrom = " +
                    "(SELECT MAX(validFrom) FROM UserWorkDay WHERE userID = @ID AND validFrom <= @TAG)", conn);
                cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = mitarbeiterId;
                cmd.Parameters.Add("@DAY", SqlDbType.TinyInt).Value = weekDayId;
                cmd.Parameters.Add("@TAG", SqlDbType.DateTime).Value = tag.Date;
                conn.Open();
                using (SqlDataReader reader = cmd.ExecuteReader())
                {
                    if (reader.Read())
                    {
                        definition.WorkTime = Convert.ToDouble(reader["workTime"]) / 60;
                        definition.ValidFrom = (DateTime)reader["validFrom"];
                    }
                }
            }
            return definition;
        }
    }
}
