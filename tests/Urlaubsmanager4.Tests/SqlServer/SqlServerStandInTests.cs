using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Xunit;

namespace Urlaubsmanager4.Tests.SqlServer
{
    /// <summary>The SQL Server stand-in as the programs reach it: through System.Data.SqlClient.</summary>
    public class SqlServerStandInTests : IClassFixture<SqlServerFixture>
    {
        readonly SqlServerFixture _server;
        readonly string _db;

        public SqlServerStandInTests(SqlServerFixture server)
        {
            _server = server;
            _db = server.CreateDatabase();
            server.Execute(_db, @"CREATE TABLE [dbo].[Entry] (
                [entryID] [bigint] IDENTITY(1,1) NOT NULL,
                [userID] [int] NOT NULL,
                [approved] [bit] NOT NULL CONSTRAINT [DF_Entry_approved] DEFAULT ((0)),
                [dayDate] [datetime] NULL,
                [days] [decimal](18, 2) NULL,
                [comment] [nvarchar](100) NULL,
                [token] [uniqueidentifier] NULL,
                CONSTRAINT [PK_Entry] PRIMARY KEY CLUSTERED ([entryID] ASC))");
        }

        SqlConnection Open()
        {
            var cn = new SqlConnection(_server.ConnectionStringFor(_db));
            cn.Open();
            return cn;
        }

        [Fact]
        public void BatchReturnsRowsWithTheDeclaredTypes()
        {
            using (var cn = Open())
            {
                var cmd = new SqlCommand(@"INSERT INTO Entry (userID, approved, dayDate, days, comment, token)
                    VALUES (7, 1, '2024-03-01T08:30:00', 1.5, N'Urlaub', 'a1b2c3d4-0000-0000-0000-000000000001')
                    INSERT INTO Entry (userID, dayDate) VALUES (8, NULL)
                    SELECT TOP 2 entryID, userID, approved, dayDate, days, comment, token, ISNULL(comment, 'none') + '!' AS note,
                        DATEADD(day, 1, '20240229 08:30') AS nextDay
                    FROM [dbo].[Entry] ORDER BY entryID", cn);
                using (var r = cmd.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.Equal(new[] { typeof(long), typeof(int), typeof(bool), typeof(DateTime), typeof(decimal), typeof(string), typeof(Guid), typeof(string), typeof(DateTime) },
                        Enumerable.Range(0, r.FieldCount).Select(r.GetFieldType).ToArray());
                    Assert.Equal(7, r.GetInt32(1));
                    Assert.True(r.GetBoolean(2));
                    Assert.Equal(new DateTime(2024, 3, 1, 8, 30, 0), r.GetDateTime(3));
                    Assert.Equal(1.5m, r.GetDecimal(4));
                    Assert.Equal(new Guid("a1b2c3d4-0000-0000-0000-000000000001"), r.GetGuid(6));
                    Assert.Equal("Urlaub!", r.GetString(7));
                    Assert.Equal(r.GetDateTime(3), r.GetDateTime(8));
                    Assert.True(r.Read());
                    Assert.False(r.GetBoolean(2));
                    Assert.True(r.IsDBNull(3));
                    Assert.Equal("none!", r.GetString(7));
                    Assert.False(r.Read());
                }
            }
        }

        [Fact]
        public void ParameterisedInsertAndSelectRoundTrip()
        {
            using (var cn = Open())
            {
                var day = new DateTime(2024, 12, 24, 13, 0, 0);
                var ins = new SqlCommand("INSERT INTO Entry (userID, approved, dayDate, days, comment) VALUES (@user, @approved, @day, @days, @comment); SELECT SCOPE_IDENTITY() AS last_id", cn);
                ins.Parameters.Add("@user", SqlDbType.Int).Value = 42;
                ins.Parameters.Add("@approved", SqlDbType.Bit).Value = true;
                ins.Parameters.Add("@day", SqlDbType.DateTime).Value = day;
                ins.Parameters.Add("@days", SqlDbType.Decimal).Value = 0.5m;
                ins.Parameters.Add("@comment", SqlDbType.NVarChar, 100).Value = "Heiligabend";
                long id = Convert.ToInt64(ins.ExecuteScalar());

                var sel = new SqlCommand("SELECT userID, approved, dayDate, days, comment FROM Entry WHERE entryID = @id AND dayDate >= @from", cn);
                sel.Parameters.Add("@id", SqlDbType.BigInt).Value = id;
                sel.Parameters.Add("@from", SqlDbType.DateTime).Value = day.Date;
                using (var r = sel.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.Equal(42, r["userID"]);
                    Assert.Equal(true, r["approved"]);
                    Assert.Equal(day, r["dayDate"]);
                    Assert.Equal(0.5m, r["days"]);
                    Assert.Equal("Heiligabend", r["comment"]);
                }
            }
        }

        [Fact]
        public void StoredProcedureSetsItsOutputParameterAndReturnStatus()
        {
            _server.Execute(_db, @"CREATE PROCEDURE [dbo].[CountEntries] @userID int, @count int OUTPUT AS
                BEGIN
                    SET NOCOUNT ON
                    DECLARE @n int
                    SELECT @n = COUNT(*) FROM Entry WHERE userID = @userID
                    IF @n = 0
                        SET @count = -1
                    ELSE
                        SET @count = @n
                    RETURN 5
                END");
            _server.Execute(_db, "INSERT INTO Entry (userID) VALUES (3); INSERT INTO Entry (userID) VALUES (3)");
            using (var cn = Open())
            {
                var cmd = new SqlCommand("CountEntries", cn) { CommandType = CommandType.StoredProcedure };
                cmd.Parameters.Add("@userID", SqlDbType.Int).Value = 3;
                cmd.Parameters.Add("@count", SqlDbType.Int).Direction = ParameterDirection.Output;
                cmd.Parameters.Add("@return", SqlDbType.Int).Direction = ParameterDirection.ReturnValue;
                cmd.ExecuteNonQuery();
                Assert.Equal(2, cmd.Parameters["@count"].Value);
                Assert.Equal(5, cmd.Parameters["@return"].Value);

                cmd.Parameters["@userID"].Value = 99;
                cmd.ExecuteNonQuery();
                Assert.Equal(-1, cmd.Parameters["@count"].Value);
            }
        }

        [Fact]
        public void MissingProcedureGivesError2812()
        {
            using (var cn = Open())
            {
                var ex = Assert.Throws<SqlException>(() => new SqlCommand("EXEC GetGlobalParameter 'MAX_CLIENT_VERSION'", cn).ExecuteNonQuery());
                Assert.Equal(2812, ex.Number);
            }
        }

        [Fact]
        public void FailuresCarrySqlServerErrorNumbers()
        {
            using (var cn = Open())
            {
                new SqlCommand("CREATE TABLE Code (code nvarchar(10) NOT NULL PRIMARY KEY); INSERT INTO Code VALUES ('abc')", cn).ExecuteNonQuery();
                Assert.Equal(2627, Assert.Throws<SqlException>(() => new SqlCommand("INSERT INTO Code VALUES ('ABC')", cn).ExecuteNonQuery()).Number);
                Assert.Equal(208, Assert.Throws<SqlException>(() => new SqlCommand("SELECT * FROM NoSuchTable", cn).ExecuteNonQuery()).Number);
            }
            Assert.Equal(4060, Assert.Throws<SqlException>(() => new SqlConnection(_server.ConnectionStringFor("NoSuchDatabase") + ";ConnectRetryCount=0").Open()).Number);
            Assert.Equal(18456, Assert.Throws<SqlException>(() => new SqlConnection(_server.ConnectionString.Replace("StandIn#1", "wrong")).Open()).Number);
        }

        [Fact]
        public void RolledBackTransactionLeavesNoRows()
        {
            using (var cn = Open())
            {
                using (var tx = cn.BeginTransaction())
                {
                    new SqlCommand("INSERT INTO Entry (userID) VALUES (1)", cn, tx).ExecuteNonQuery();
                    Assert.Equal(1, new SqlCommand("SELECT COUNT(*) FROM Entry", cn, tx).ExecuteScalar());
                    tx.Rollback();
                }
                new SqlCommand("BEGIN TRANSACTION; INSERT INTO Entry (userID) VALUES (2); ROLLBACK TRANSACTION", cn).ExecuteNonQuery();
                Assert.Equal(0, new SqlCommand("SELECT COUNT(*) FROM Entry", cn).ExecuteScalar());
            }
        }

        [Fact]
        public void CreatedDatabaseIsListedBySpDatabases()
        {
            string name = _server.CreateDatabase();
            using (var cn = new SqlConnection(_server.ConnectionString))
            {
                cn.Open();
                var names = new System.Collections.Generic.List<string>();
                using (var r = new SqlCommand("sp_databases", cn) { CommandType = CommandType.StoredProcedure }.ExecuteReader())
                    while (r.Read()) names.Add((string)r["Database_Name"]);
                Assert.Contains(name, names);
                var ex = Assert.Throws<SqlException>(() => new SqlCommand("CREATE DATABASE [" + name + "]", cn).ExecuteNonQuery());
                Assert.Equal(1801, ex.Number);
            }
        }
    }
}
