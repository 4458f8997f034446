/*
 * Checks the connection strings built by the two constructors, with no server needed. Server and
 * database alone ask for integrated security, while a user and password switch to a SQL login. The
 * strings are parsed back with SqlConnectionStringBuilder, so the checks hold whatever key order
 * or spelling the wrapper uses.
 */
using System.Data.SqlClient;
using EvroLor.DataManagement;
using Xunit;

namespace Urlaubsmanager4.Tests.DataManagement
{
    public class MsSqlDatabaseConnectionTests
    {
        [Fact]
        public void ServerAndDatabaseGiveATrustedConnection()
        {
            var connection = new MsSqlDatabaseConnection(@"127.0.0.1,14380", "UM4");
            var built = new SqlConnectionStringBuilder(connection.ConnectionString);

            Assert.Equal("127.0.0.1,14380", built.DataSource);
            Assert.Equal("UM4", built.InitialCatalog);
            Assert.True(built.IntegratedSecurity);
            Assert.Equal(DbEngine.MSSQL, connection.Engine);
        }

        [Fact]
        public void UserAndPasswordGiveAStandardSecurityConnection()
        {
            var connection = new MsSqlDatabaseConnection(@"127.0.0.1,14380", "UM4", "sa", "geheim");
            var built = new SqlConnectionStringBuilder(connection.ConnectionString);

            Assert.Equal("UM4", built.InitialCatalog);
            Assert.Equal("sa", built.UserID);
            Assert.Equal("geheim", built.Password);
            Assert.False(built.IntegratedSecurity);
        }
    }
}
