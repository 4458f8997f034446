/*
 * Runs SQL Server queries into DataTables by one of three routes: the shared connection in con, a
 * fresh connection for each call, or one long-lived connection that carries a read-uncommitted
 * transaction. BeginTransaction opens that transaction connection and sets _transactionRunning.
 * While it is set, ThreadSafeQueryCommand sends commands through the transaction unless skipTrans
 * is passed, and CloseTransaction commits it and disposes the connection. The three constructors
 * differ only in how the connection string is built: as raw text, or by filling resource templates
 * with server, database and optional credentials. ChangeCommand appends a resource-held query to a
 * command and reads back a last_id column.
 */
namespace EvroLor.DataManagement
{
    using log4net;
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Reflection;
    using EvroLor.DataManagement.Properties;

    public class MsSqlDatabaseConnection : DatabaseConnection
    {
        /// <summary>
        /// Used only on the transaction path; the per-call path logs through RescueLogger, and
        /// QueryCommand does not log.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// The shared connection used by QueryCommand and ChangeCommand and exposed by Connection;
        /// it is opened and closed around each query and never joins the transaction.
        /// </summary>
        private SqlConnection con;
        private string _connectionString;
        private SqlConnection _transactionConnection;
        /// <summary>
        /// Decides how ThreadSafeQueryCommand routes a command. Only BeginTransaction sets it;
        /// CloseTransaction clears it, and so does a failed command inside the transaction.
        /// </summary>
        private bool _transactionRunning;
        private SqlTransaction _transaction;

        public MsSqlDatabaseConnection(string connectionString)
        {
            // The flag still holds its default of false here, so this always prints "Transaction
            // not running".
            Console.WriteLine(PrintStatus() + " MsSqlDatabaseConnection +1");
            con = new SqlConnection(connectionString);
            _connectionString = connectionString;
            _transactionRunning = false;
            Console.WriteLine(PrintStatus() + " MsSqlDatabaseConnection -1");
        }

        private string PrintStatus()
        {
            if (!_transactionRunning)
            {
                return "Transaction not running";
            }
            return "Transaction running";
        }

        public MsSqlDatabaseConnection(string server, string database)
        {
            Console.WriteLine(PrintStatus() + " MsSqlDatabaseConnection +2");
            // The template gets server as {0} and database as {1}; the finished string is read
            // back from the connection so later fresh connections use the same text.
            this.con = new SqlConnection(string.Format(Resources.MSSQL_TrustedConnection, server, database));
            _connectionString = this.con.ConnectionString;
            _transactionRunning = false;
            Console.WriteLine(PrintStatus() + " MsSqlDatabaseConnection -2");
        }

        public MsSqlDatabaseConnection(string server, string database, string username, string password)
        {
            Console.WriteLine(PrintStatus() + " MsSqlDatabaseConnection +3");
            // The four values fill {0} to {3} in the order server, database, username, password.
            this.con = new SqlConnection(string.Format(Resources.MSSQL_StandardSecurityConnection, new object[] { server, database, username, password }));
            _connectionString = this.con.ConnectionString;
            _transactionRunning = false;
            Console.WriteLine(PrintStatus() + " MsSqlDatabaseConnection -3");
        }

        /// <summary>
        /// Example: after BeginTransaction, ThreadSafeQueryCommand("SELECT ...") runs inside the
        /// transaction and can see its uncommitted rows, while ThreadSafeQueryCommand("SELECT ...",
        /// true) opens a separate connection and runs outside it; with no transaction running,
        /// skipTrans has no effect.
        /// </summary>
        public override DataTable ThreadSafeQueryCommand(string cmd, bool skipTrans = false)
        {
            DataTable ret = new DataTable();

            // We are not in a transaction, so we can create a new connection and run the query
            // without making sure it cannot run concurrently (not locking new connection) 
            if (!_transactionRunning)
            {
                ExecuteCommandOutsideOfTransaction(cmd, ref ret);
            }
            else
            {
                // If we ask to skip the transaction we again create a usual connection 
                // and execute the query bypassing the transaction. Without any transaction/connection
                // protection it is again possible that the query run concurrently. 
                if (skipTrans)
                {
                    ExecuteCommandOutsideOfTransaction(cmd, ref ret);
                }
                // In this last case we are inside a transaction and we want to run the query
                // running the transaction. 
                else
                {
                    ret = ExecuteCommandWithinTransaction(cmd);
                }
            }

            return ret;
        }

        /// <summary>
        /// Fills the caller's table through ret on a connection that belongs to this call alone, so
        /// it shares no state with con or the transaction; on failure the error is logged with the
        /// command text, the connection is closed, and the exception is rethrown.
        /// </summary>
        private void ExecuteCommandOutsideOfTransaction(string cmd, ref DataTable ret)
        {
            SqlConnection connection = new SqlConnection(_connectionString);

            try
            {
                SqlCommand command = new SqlCommand(cmd, connection);
                command.Prepare();
                SqlDataAdapter ad = new SqlDataAdapter(command);

                if (connection.State != ConnectionState.Open)
                {
                    connection.Open();
                }

                ad.Fill(ret);
                connection.Close();
                connection.Dispose();
            }
            catch (Exception e)
            {
                RescueLogger.Error(string.Format("Error executing query '{0}'. Exception: '{1}'", cmd, e.ToString()));
                connection.Close();
                throw e;
            }
        }

        /// <summary>
        /// Runs on the shared con even while a transaction is running, so it cannot see uncommitted
        /// changes, and it closes con after every fill.
        /// </summary>
        public override DataTable QueryCommand(string cmd)
        {

            SqlCommand command = new SqlCommand(cmd, con);
            DataTable dt = new DataTable();
            SqlDataAdapter ad = new SqlDataAdapter(command);

            try
            {
                if (con.State != ConnectionState.Open)
                {
                    con.Open();
                }

                ad.Fill(dt);
                con.Close();
            }
            catch (Exception e)
            {
                con.Close();
                throw e;
            }
            return dt;
        }

        /// <summary>
        /// Returns false and changes nothing if a transaction is already running. Otherwise it
        /// opens a dedicated connection and starts a ReadUncommitted transaction, which allows
        /// dirty reads; each true result must be followed by CloseTransaction to release that
        /// connection.
        /// </summary>
        public override bool BeginTransaction()
        {
            bool result = false;

            if (_transactionRunning)
            {
                result = false;
            }
            else
            {
                _transactionConnection = new SqlConnection(_connectionString);

                if (_transactionConnection.State != ConnectionState.Open)
                {
                    _transactionConnection.Open();
                }

                _transaction = _transactionConnection.BeginTransaction(System.Data.IsolationLevel.ReadUncommitted);
                _transactionRunning = true;
                result = true;
            }

            return result;
        }

        /// <summary>
        /// Returns null if no transaction is running. If a command fails, the flag is cleared and
        /// the transaction is rolled back and its connection disposed, so later calls run outside
        /// any transaction and CloseTransaction returns false.
        /// </summary>
        private DataTable ExecuteCommandWithinTransaction(string command)
        {
            Log.Debug("SQL Executing command (" + command + ")");
            DataTable result = null;

            if (_transactionRunning)
            {
                SqlCommand myCommand = new SqlCommand(command, _transactionConnection);
                myCommand.Transaction = _transaction;
                try
                {
                    if (_transactionConnection.State != ConnectionState.Open)
                    {
                        _transactionConnection.Open();
                    }

                    result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter(myCommand);
                    adapter.Fill(result);
                }
                catch (Exception err)
                {
                    Log.Error(PrintStatus() + " ExecuteCommandWithinTransaction ERROR: " + err.Message);
                    _transactionRunning = false;
                    _transaction.Rollback();
                    _transactionConnection.Close();
                    _transactionConnection.Dispose();
                    throw err;
                }
            }

            return result;
        }

        /// <summary>
        /// Returns true only after a successful commit. If the commit throws, it rolls back and
        /// returns false; in every case the finally block clears the flag and disposes the
        /// connection, so a new BeginTransaction is then possible.
        /// </summary>
        public override bool CloseTransaction()
        {
            bool result = false;
            if (_transactionRunning)
            {
                try
                {
                    if (_transactionConnection.State != ConnectionState.Open)
                    {
                        _transactionConnection.Open();
                    }

                    _transaction.Commit();
                    result = true;
                }
                catch (Exception)
                {
                    // Rollback is attempted only while the connection is still open.
                    if (_transactionConnection.State == ConnectionState.Open)
                    {
                        _transaction.Rollback();
                    }
                    result = false;
                }
                finally
                {
                    _transactionRunning = false;
                    _transactionConnection.Close();
                    _transactionConnection.Dispose();
                }
            }

            return result;
        }

        /// <summary>
        /// Returns "0" when the combined query yields no row. Because it goes through QueryCommand,
        /// the command runs on con outside any transaction; for example, "INSERT ..." becomes
        /// "INSERT ... " followed by the resource query, and the first row's last_id is returned as
        /// text.
        /// </summary>
        public override string ChangeCommand(string cmd)
        {
            string ret = "0";
            string newCmd = cmd + " " + Resources.MSSQL_last_id_Command;

            try
            {
                System.Data.IDataReader drc = new DataTableReader(QueryCommand(newCmd));
                if (drc.Read())
                {
                    ret = drc["last_id"].ToString();
                }
            }
            catch (Exception e)
            {
                con.Close();
                throw e;
            }

            return ret;
        }

        public override string ConnectionString
        {
            get { return _connectionString; }
        }

        public override DbEngine Engine
        {
            get { return DbEngine.MSSQL; }
        }

        /// <summary>
        /// Exposes the same shared con that QueryCommand opens and closes, not the transaction
        /// connection.
        /// </summary>
        public SqlConnection Connection
        {
            get { return con; }
        }
    }
}
