/*
 * Runs SQL text against MySQL and hands results back as DataTables. QueryCommand opens a new
 * connection for each call, while BeginTransaction opens a dedicated connection with a
 * read-uncommitted transaction that ThreadSafeQueryCommand uses until CloseTransaction commits it
 * or a failing query rolls it back. Both endings go through EndTransaction. The two transaction
 * fields are shared state, so calls must run in the order Begin, queries, Close.
 */
namespace EvroLor.DataManagement
{
    using MySql.Data.MySqlClient;
    using System.Data;

    /// <summary>
    /// Wraps one MySQL database behind DatabaseConnection, as MsSqlDatabaseConnection does for SQL
    /// Server: queries outside a transaction run on a fresh connection, at most one transaction
    /// runs on its own connection.
    /// </summary>
    public class MySqlDatabaseConnection : DatabaseConnection
    {
        /// <summary>
        /// Built from the same string but never opened or used by the queries here; it is only
        /// handed out through Connection.
        /// </summary>
        private readonly MySqlConnection con;
        private readonly string _connectionString;
        private MySqlConnection _transactionConnection;
        private MySqlTransaction _transaction;

        public MySqlDatabaseConnection(string connectionString)
        {
            con = new MySqlConnection(connectionString);
            _connectionString = connectionString;
        }

        public override DataTable QueryCommand(string cmd)
        {
            DataTable dt = new DataTable();
            using (MySqlConnection connection = new MySqlConnection(_connectionString))
            {
                try
                {
                    new MySqlDataAdapter(new MySqlCommand(cmd, connection)).Fill(dt);
                }
                catch (System.Exception e)
                {
                    // Failures are logged with the command text and then rethrown, so the caller
                    // still sees the exception.
                    RescueLogger.Error(string.Format("Error executing query '{0}'. Exception: '{1}'", cmd, e));
                    throw;
                }
            }
            return dt;
        }

        public override DataTable ThreadSafeQueryCommand(string cmd, bool skipTrans = false)
        {
            // With no open transaction, or with skipTrans set, the query runs on its own
            // connection outside the transaction.
            if (_transaction == null || skipTrans)
            {
                return QueryCommand(cmd);
            }

            DataTable dt = new DataTable();
            try
            {
                new MySqlDataAdapter(new MySqlCommand(cmd, _transactionConnection, _transaction)).Fill(dt);
            }
            catch
            {
                // A failing query rolls back and ends the whole transaction before rethrowing, so
                // later queries run outside it and CloseTransaction returns false.
                _transaction.Rollback();
                EndTransaction();
                throw;
            }
            return dt;
        }

        public override bool BeginTransaction()
        {
            if (_transaction != null)
            {
                // A second Begin while one runs returns false, and the caller's queries join the
                // running transaction.
                return false;
            }

            _transactionConnection = new MySqlConnection(_connectionString);
            _transactionConnection.Open();
            _transaction = _transactionConnection.BeginTransaction(IsolationLevel.ReadUncommitted);
            return true;
        }

        public override bool CloseTransaction()
        {
            if (_transaction == null)
            {
                return false;
            }

            try
            {
                _transaction.Commit();
                return true;
            }
            catch (MySqlException)
            {
                // A failed commit is rolled back, and finally ends the transaction in both cases.
                _transaction.Rollback();
                return false;
            }
            finally
            {
                EndTransaction();
            }
        }

        private void EndTransaction()
        {
            // Cleared before Dispose, so the fields show no transaction even if Dispose throws.
            _transaction = null;
            _transactionConnection.Dispose();
        }

        public override string ChangeCommand(string cmd)
        {
            // "INSERT ..." becomes "INSERT ...; SELECT LAST_INSERT_ID() AS last_id;" and runs
            // through QueryCommand, outside any open transaction. It returns "0" when no row comes
            // back.
            DataTable dt = QueryCommand(cmd + "; SELECT LAST_INSERT_ID() AS last_id;");
            return dt.Rows.Count > 0 ? dt.Rows[0]["last_id"].ToString() : "0";
        }

        public override string ConnectionString
        {
            get { return _connectionString; }
        }

        public override DbEngine Engine
        {
            get { return DbEngine.MySQL; }
        }

        public MySqlConnection Connection
        {
            get { return con; }
        }
    }
}
