using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using EvroLor.DataManagement;
using EvroLor.ErrorManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    public delegate void UpdateDbProgressEventHandler(int actual, int total);

    public delegate void TerminateProcessEventHandler();

    /// <summary>
    /// The leave manager: users and their log-on, organisational units and rights, calendar
    /// entries and their workflow, leave accounts, overtime, settings and messages, all kept in
    /// the UrlaubsManager 4 database behind the connection string it is given. The partial files
    /// hold one area each.
    /// </summary>
    public partial class AbsenceManager
    {
        private readonly string _connectionString;
        private readonly ErrorManager _errorManager;

        /// <summary>
        /// Values read once from the database and kept until ClearCache, by key.
        /// </summary>
        internal readonly Dictionary<string, object> cache = new Dictionary<string, object>();

        /// <summary>
        /// The first manager created in the process; the program's own manager.
        /// </summary>
        public static AbsenceManager Instance { get; private set; }

        public AbsenceManager(DbEngine engine, string connectionString, ErrorManager errorManager)
        {
            _connectionString = connectionString;
            _errorManager = errorManager;
            if (engine == DbEngine.MySQL)
                Connection = new MySqlDatabaseConnection(connectionString);
            else
                Connection = new MsSqlDatabaseConnection(connectionString);
            Language = CultureInfo.CurrentUICulture.TwoLetterISOLanguageName;
            EnabledModules = new List<string>();
            LoggedUser = new AbsenceUser();
            AuthOrgUnits = new EvroLor.UserManagement.OrganisationalUnitList();
            if (Instance == null)
                Instance = this;
        }

        public DatabaseConnection Connection { get; private set; }

        /// <summary>
        /// Two-letter language of the texts the database hands back ("en" or "de").
        /// </summary>
        public string Language { get; set; }

        /// <summary>
        /// The licensed modules (PERSONAL, QUALIFICATION, ZEITERFASSUNG ...) the program switched on.
        /// </summary>
        public List<string> EnabledModules { get; private set; }

        public event UpdateDbProgressEventHandler UpdateDbProgress;

        /// <summary>
        /// Raised when the database can no longer be used by this program, which then ends.
        /// </summary>
        public event TerminateProcessEventHandler TerminateProcess;

        public void ClearCache()
        {
            cache.Clear();
        }

        internal bool German
        {
            get { return string.Equals(Language, "de", StringComparison.OrdinalIgnoreCase); }
        }

        #region SQL

        /// <summary>
        /// Runs a query whose values are bound in order to @p0, @p1 ...
        /// </summary>
        internal DataTable Query(string sql, params object[] args)
        {
            DataTable table = new DataTable();
            Run(sql, args, cmd =>
            {
                using (SqlDataReader reader = cmd.ExecuteReader())
                    table.Load(reader);
                return null;
            });
            return table;
        }

        /// <summary>
        /// The first column of the first row, or null.
        /// </summary>
        internal object Scalar(string sql, params object[] args)
        {
            object value = Run(sql, args, cmd => cmd.ExecuteScalar());
            return value == DBNull.Value ? null : value;
        }

        internal int Execute(string sql, params object[] args)
        {
            return (int)Run(sql, args, cmd => cmd.ExecuteNonQuery());
        }

        private object Run(string sql, object[] args, Func<SqlCommand, object> action)
        {
            try
            {
                using (SqlConnection connection = new SqlConnection(_connectionString))
                using (SqlCommand cmd = new SqlCommand(sql, connection))
                {
                    for (int i = 0; i < args.Length; i++)
                        cmd.Parameters.AddWithValue("@p" + i, DbValue(args[i]));
                    connection.Open();
                    return action(cmd);
                }
            }
            catch (Exception ex)
            {
                _errorManager.HandleError(ex);
                throw;
            }
        }

        private static object DbValue(object value)
        {
            if (value == null)
                return DBNull.Value;
            if (value is ulong)
                return (long)(ulong)value;
            if (value is uint)
                return (long)(uint)value;
            if (value is Enum)
                return Convert.ToInt32(value);
            return value;
        }

        internal static string Text(object value)
        {
            return value == null || value == DBNull.Value ? string.Empty : value.ToString();
        }

        internal static bool Flag(object value)
        {
            return value != null && value != DBNull.Value && Convert.ToInt32(value) != 0;
        }

        internal static DateTime Date(object value, DateTime whenNull)
        {
            return value == null || value == DBNull.Value ? whenNull : Convert.ToDateTime(value);
        }

        #endregion
    }
}
