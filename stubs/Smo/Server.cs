// Stand-in for SQL Server Management Objects (Microsoft.SqlServer.Management.Smo): a server, its
// databases and their backup, done with T-SQL (sp_databases, DATABASEPROPERTYEX, DROP DATABASE,
// BACKUP DATABASE ... TO DISK) through the connection that the caller hands in.
using System;
using System.Data;
using Microsoft.SqlServer.Management.Common;

namespace Microsoft.SqlServer.Management.Smo
{
    public enum RecoveryModel { Simple, BulkLogged, Full }

    public class Server
    {
        /// <summary>
        /// In SMO this constructor targets the local default instance. Here it leaves
        /// ConnectionContext and Databases null.
        /// </summary>
        public Server()
        {
        }

        public Server(ServerConnection serverConnection)
        {
            ConnectionContext = serverConnection;
            Databases = new DatabaseCollection(this);
        }

        public ServerConnection ConnectionContext { get; }

        public DatabaseCollection Databases { get; }
    }

    public class DatabaseCollection
    {
        private readonly Server server;

        internal DatabaseCollection(Server server)
        {
            this.server = server;
        }

        /// <summary>The database of that name on the server, or null where there is none.</summary>
        public Database this[string name]
        {
            get
            {
                var command = server.ConnectionContext.CreateCommand("sp_databases");
                command.CommandType = CommandType.StoredProcedure;
                using (var reader = command.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        var found = reader.GetString(0);
                        if (string.Equals(found, name, StringComparison.OrdinalIgnoreCase))
                            return new Database(server, found);
                    }
                }
                return null;
            }
        }
    }

    public class Database
    {
        /// <summary>
        /// Parent and Name have no setters here, so this object keeps neither, whereas SMO lets
        /// both be set after construction.
        /// </summary>
        public Database()
        {
        }

        public Database(Server server, string name)
        {
            Parent = server;
            Name = name;
        }

        public Server Parent { get; }

        public string Name { get; }

        public DatabaseOptions DatabaseOptions
        {
            get { return new DatabaseOptions(this); }
        }

        public void Drop()
        {
            Parent.ConnectionContext.CreateCommand("DROP DATABASE " + QuoteName(Name)).ExecuteNonQuery();
        }

        internal static string QuoteName(string name)
        {
            return "[" + name.Replace("]", "]]") + "]";
        }
    }

    public class DatabaseOptions
    {
        private readonly Database database;

        internal DatabaseOptions(Database database)
        {
            this.database = database;
        }

        public RecoveryModel RecoveryModel
        {
            get
            {
                var value = (string)database.Parent.ConnectionContext.CreateCommand(
                    "SELECT CONVERT(nvarchar(60), DATABASEPROPERTYEX(@name, 'Recovery'))", "@name", database.Name).ExecuteScalar();
                return value == "BULK_LOGGED" ? RecoveryModel.BulkLogged
                    : (RecoveryModel)Enum.Parse(typeof(RecoveryModel), value, true);
            }
        }
    }
}
