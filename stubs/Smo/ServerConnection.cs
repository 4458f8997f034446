// Stand-in for SQL Server Management Objects (Microsoft.SqlServer.Management.Common): the
// connection that the SMO objects work through, here the System.Data.SqlClient connection that the
// caller hands in, opened when a command needs it.
using System.Data;
using System.Data.SqlClient;

namespace Microsoft.SqlServer.Management.Common
{
    public class ServerConnection
    {
        private readonly SqlConnection connection;

        public ServerConnection(SqlConnection sqlConnection)
        {
            connection = sqlConnection;
        }

        internal SqlCommand CreateCommand(string commandText, params object[] nameValuePairs)
        {
            if (connection.State != ConnectionState.Open)
                connection.Open();
            var command = new SqlCommand(commandText, connection);
            for (int i = 0; i < nameValuePairs.Length; i += 2)
                command.Parameters.AddWithValue((string)nameValuePairs[i], nameValuePairs[i + 1]);
            return command;
        }

        public bool IsOpen
        {
            get { return connection.State == ConnectionState.Open; }
        }

        public void Disconnect()
        {
            connection.Close();
        }
    }
}
