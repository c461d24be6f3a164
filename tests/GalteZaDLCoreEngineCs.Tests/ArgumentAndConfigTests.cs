/*
 * Checks how command-line switches, XML config files and marker-delimited text config files become
 * settings. DLArgumentHandler gathers "/name=value" strings from arguments and XML and maps them
 * onto an object's properties, logging through its project wrapper what it cannot convert.
 */
using System;
using System.IO;
using System.Linq;
using GalteZa;
using GalteZa.Common;
using GalteZa.DLCoreEngineCs.Common;
using Xunit;

namespace GalteZaDLCoreEngineCs.Tests
{
    public class ArgumentAndConfigTests
    {
        public class Settings
        {
            public string Server { get; set; }
            public int Count { get; set; }
            public string CountName { get; set; }
            public bool Verbose { get; set; }
        }

        static string TempFile(string text)
        {
            var f = Path.GetTempFileName();
            File.WriteAllText(f, text);
            return f;
        }

        [Fact]
        public void ConfigHandler_ReadsEveryEntryAndRefusesDuplicateKeys()
        {
            // Each "<#name#>" marker starts an entry that runs up to the next marker, so the first
            // value keeps its trailing newline and the last has none.
            var c = new ConfigHandler(TempFile("<#first#>SELECT 1\n<#second#>SELECT 2")).ConfigDictionary;
            Assert.Equal("SELECT 1\n", c["first"]);
            Assert.Equal("SELECT 2", c["second"]);
            Assert.Throws<ArgumentException>(() => new ConfigHandler(TempFile("<#a#>1<#a#>2")));
            Assert.Empty(new ConfigHandler(TempFile("")).ConfigDictionary);
        }

        [Fact]
        public void Switches_FindTheConfigFileAndBecomeKeyValuePairs()
        {
            var h = new DLArgumentHandler(new[] { "/server=db1", "/configfile=/tmp/x=1.xml", "/verbose" });
            // Only the first '=' splits a switch, so a path containing '=' survives intact.
            Assert.Equal("/tmp/x=1.xml", h.GetXmlConfigFileFromArgs());
            var kv = h.ToKeyValueList();
            Assert.Equal("server", kv[0].Key);
            Assert.Equal("db1", kv[0].Value);
            // A switch without '=' still becomes a pair, here the third.
            Assert.Equal("verbose", kv[2].Key);
        }

        [Fact]
        public void XmlConfigFile_AddsNestedElementsWithTheirParentPrefix()
        {
            var h = new DLArgumentHandler(new[] { "/verbose=true" });
            h.AddArgsFromXmlFile(TempFile("<config><Server>db2<Port>1433</Port></Server><Count>3</Count></config>"));
            // The root element is dropped and a child's name is prefixed by its parent's,
            // lower-cased: Server/Port becomes /serverport=1433. XML entries come after the
            // existing arguments.
            Assert.Equal(new[] { "/verbose=true", "/server=db2", "/serverport=1433", "/count=3" }, h.ToList());
            h.AddArgsFromXmlFile(TempFile("<config/>"));
            // An empty root adds nothing.
            Assert.Equal(4, h.ToList().Count);
        }

        [Fact]
        public void TrySetArgumentsInClass_SetsPropertiesByPrefixAndReportsBadValues()
        {
            var log = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".log");
            var h = new DLArgumentHandler(new[] { "/serv=db3", "/verbose=True", "/count=many" })
            {
                PW = new DLProjectWrapper(new DLLogger { LogType = DLLogger.Log_To.File_Log, logFilename = log })
            };
            // /serv sets Server, matched by name prefix.
            var s = (Settings)h.TrySetArgumentsInClass(new Settings());
            Assert.Equal("db3", s.Server);
            Assert.True(s.Verbose);
            // "many" is no int: the error is logged and the next property whose name fits takes it.
            Assert.Equal(0, s.Count);
            Assert.Equal("many", s.CountName);
            Assert.NotEmpty(File.ReadAllLines(log));
        }
    }
}
