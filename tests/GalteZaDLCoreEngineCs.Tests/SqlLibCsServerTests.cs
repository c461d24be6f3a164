using System.Linq;
using GalteZa.DLCoreEngineCs.Data;
using Xunit;

namespace GalteZaDLCoreEngineCs.Tests
{
    public class SqlLibCsServerTests : IClassFixture<StandIn>
    {
        readonly StandIn _server;
        public SqlLibCsServerTests(StandIn server) { _server = server; }

        [Fact]
        public void ConnectionStatus_IsOnlineWithTheServersVersion_OrLoginFailed()
        {
            var sql = new SqlLibCs(_server.ConnectionString());
            Assert.Equal(SqlLibCs.ConnectionStatus.Online, sql.GetConnectionStatus());
            Assert.Equal("16.00.1000", sql.SqlServerVersion);
            // A wrong password must give LoginFailed rather than offline, since the server does
            // answer.
            var wrong = new SqlLibCs(_server.ConnectionString("not-the-password"));
            Assert.Equal(SqlLibCs.ConnectionStatus.LoginFailed, wrong.GetConnectionStatus());
        }

        [Fact]
        public void ExecuteCommand_RunsTheCommandAndReportsFailures()
        {
            var sql = new SqlLibCs(_server.ConnectionString());
            Assert.True(sql.ExecuteCommand("CREATE DATABASE CommandsDb"));
            Assert.Single(sql.OpenDataTable("SELECT name FROM sys.databases WHERE name = 'CommandsDb'").Rows);
            Assert.False(sql.ExecuteCommand("INSERT INTO Missing VALUES (1)"));
            // A failed login also makes ExecuteCommand return false rather than throw.
            Assert.False(new SqlLibCs(_server.ConnectionString("not-the-password")).ExecuteCommand("SELECT 1"));
        }

        [Fact]
        public void OpenDataTable_ReadsRowsWithTheirTypes()
        {
            var t = new SqlLibCs(_server.ConnectionString()).OpenDataTable("SELECT name, database_id, create_date FROM sys.databases ORDER BY database_id");
            Assert.Equal(new[] { "master", "tempdb", "model", "msdb" }, t.Rows.Cast<System.Data.DataRow>().Select(r => (string)r["name"]));
            Assert.Equal(typeof(int), t.Columns["database_id"].DataType);
            Assert.Equal(typeof(System.DateTime), t.Columns["create_date"].DataType);
        }

        [Fact]
        public void GetServerMemoryLimits_ReadsMinAndMaxServerMemory()
        {
            var t = new SqlLibCs(_server.ConnectionString()).GetServerMemoryLimits();
            Assert.Equal(new[] { "min server memory (MB)", "max server memory (MB)" }, t.Rows.Cast<System.Data.DataRow>().Select(r => (string)r["name"]));
            Assert.True((long)t.Rows[1]["value_in_use_mb"] > 0);
        }
    }
}
