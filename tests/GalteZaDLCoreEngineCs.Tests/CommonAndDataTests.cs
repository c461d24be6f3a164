/*
 * Checks the engine's shared helpers without a server: size formatting, file checksums, Balsamiq
 * mockup data text built from a DataTable, and SqlLibCs's connection-string settings and status
 * against an address where nothing listens.
 */
using System;
using System.Data;
using System.IO;
using GalteZa.DLCoreEngineCs.Common;
using GalteZa.DLCoreEngineCs.Data;
using Xunit;

namespace GalteZaDLCoreEngineCs.Tests
{
    public class CommonAndDataTests
    {
        [Fact]
        public void GetBestSizeUnit_StepsBy1024()
        {
            // The input counts kilobytes: 1536 / 1024 = 1.5 gives 1.5mb, 2097152 = 2 × 1024² gives
            // 2gb and 1073741824 = 1024³ gives 1tb.
            Assert.Equal("512kb", DLCommonFunctionsCs.GetBestSizeUnit(512));
            Assert.Equal("1.5mb", DLCommonFunctionsCs.GetBestSizeUnit(1536));
            Assert.Equal("2gb", DLCommonFunctionsCs.GetBestSizeUnit(2097152));
            Assert.Equal("1tb", DLCommonFunctionsCs.GetBestSizeUnit(1073741824));
        }

        [Fact]
        public void FileChecksums_AreUpperCaseHex()
        {
            var f = Path.GetTempFileName();
            File.WriteAllText(f, "abc");
            // These are the standard MD5 and SHA-256 digests of the three bytes "abc", written in
            // upper-case hex.
            Assert.Equal("900150983CD24FB0D6963F7D28E17F72", DLCommonFunctionsCs.GetFileMd5Checksum(f));
            Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD", DLCommonFunctionsCs.GetFileSha256Checksum(f));
        }

        [Fact]
        public void BalsamiqPreview_DropsEmptyColumnsAndRendersCheckboxes()
        {
            var t = new DataTable();
            t.Columns.Add("Name", typeof(string));
            t.Columns.Add("Active", typeof(bool));
            t.Columns.Add("Note", typeof(string));
            t.Rows.Add("Bob", true, null);
            t.Rows.Add("Al", false, null);
            var g = new DLDataPreviewGenerator { DataTableSampleSet = t };
            // Note holds only nulls and is dropped; each header gets " ^v", true becomes [x] and
            // false [].
            Assert.Equal("Name ^v,Active ^v\nBob,[x]\nAl,[]\n", g.CreateBalsamiqSampleDataSet());
            // A table with no rows loses every column.
            t.Rows.Clear();
            Assert.Equal("\n", g.CreateBalsamiqSampleDataSet());
        }

        [Fact]
        public void SqlSettings_ParseAndRewriteTheConnectionString()
        {
            var s = new SqlLibCs("Server=db;Connection Timeout=15").Settings;
            Assert.Equal(15, s.ConnectionTimeout);
            Assert.Equal("db", s.ConnectionStringValueGet("Server"));
            // An existing key is rewritten in place and a new one is appended after a ';'.
            s.ConnectionStringValueSet("Server", "db2");
            s.ConnectionStringValueSet("Database", "master");
            Assert.Equal("Server=db2;Connection Timeout=15;Database=master", s.ConnectionString);
            s.ConnectionTimeout = 5;
            // Setting the timeout rewrites that pair with spaces round '='.
            Assert.Equal("Server=db2;Connection Timeout = 5;Database=master", s.ConnectionString);
            s.ConnectionString = "Server=db;";
            s.ConnectionStringValueSet("Database", "master");
            // A trailing ';' is not doubled when a pair is appended.
            Assert.Equal("Server=db;Database=master", s.ConnectionString);
        }

        [Fact]
        public void ConnectionStatus_IsOfflineWhereNoServerListens()
        {
            var sql = new SqlLibCs("Server=127.0.0.1,1;User ID=sa;Password=x;Connection Timeout=5");
            // Nothing listens on port 1 of loopback, so the status is offline and the version
            // stays Unknown.
            Assert.Equal(SqlLibCs.ConnectionStatus.OfflineOrTimeout, sql.GetConnectionStatus());
            Assert.Equal("Unknown", sql.SqlServerVersion);
        }
    }
}
