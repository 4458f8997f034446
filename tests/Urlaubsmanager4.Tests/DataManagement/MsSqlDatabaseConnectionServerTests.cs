/*
 * Runs the connection wrapper against a real SQL Server. Each test gets a new database holding a
 * Region table with an identity key. ChangeCommand must return the inserted row's identity as a
 * string. Only one transaction may be open at a time, and rows written inside it must remain after
 * it is closed.
 */
using EvroLor.DataManagement;
using Urlaubsmanager4.Tests.SqlServer;
using Xunit;

namespace Urlaubsmanager4.Tests.DataManagement
{
    public class MsSqlDatabaseConnectionServerTests : IClassFixture<SqlServerFixture>
    {
        private readonly MsSqlDatabaseConnection _connection;

        public MsSqlDatabaseConnectionServerTests(SqlServerFixture server)
        {
            string database = server.CreateDatabase();
            server.Execute(database, "CREATE TABLE Region (ID int IDENTITY(1,1) PRIMARY KEY, Name nvarchar(50))");
            _connection = new MsSqlDatabaseConnection(server.ConnectionStringFor(database));
        }

        [Fact]
        public void ChangeCommandReturnsTheIdOfTheInsertedRow()
        {
            string first = _connection.ChangeCommand("INSERT INTO Region (Name) VALUES ('Bayern')");
            string second = _connection.ChangeCommand("INSERT INTO Region (Name) VALUES ('Hessen')");

            // Two inserts in a row get consecutive identity values, so the second ID is the first
            // plus one.
            Assert.Equal(int.Parse(first) + 1, int.Parse(second));
            Assert.Equal("Hessen", _connection.QueryCommand("SELECT Name FROM Region WHERE ID = " + second).Rows[0]["Name"]);
        }

        [Fact]
        public void OneTransactionAtATimeKeepsItsRowsUntilItIsClosed()
        {
            Assert.True(_connection.BeginTransaction());
            // A second begin while a transaction is open returns false.
            Assert.False(_connection.BeginTransaction());
            _connection.ThreadSafeQueryCommand("INSERT INTO Region (Name) VALUES ('Sachsen')");
            Assert.Equal(1, _connection.ThreadSafeQueryCommand("SELECT Name FROM Region WHERE Name = 'Sachsen'").Rows.Count);

            Assert.True(_connection.CloseTransaction());
            // Closing again returns false; the row is still found afterwards through the plain
            // QueryCommand, so closing keeps what the transaction wrote.
            Assert.False(_connection.CloseTransaction());
            Assert.Equal(1, _connection.QueryCommand("SELECT Name FROM Region WHERE Name = 'Sachsen'").Rows.Count);
        }
    }
}
