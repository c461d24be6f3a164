/*
 * Reads a UTF-8 text file made of blocks marked `<#key#>`, and stores each key in ConfigDictionary
 * with the text that follows it up to the next `<#`. The constructor loads the file at once, so
 * the dictionary is filled when construction returns.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace GalteZa.DLCoreEngineCs.Common
{
    public class ConfigHandler
    {
        public Dictionary<string, string> ConfigDictionary { get; } = new Dictionary<string, string>();

        public ConfigHandler(string configFile)
        {
            ConfigFile = configFile;
            LoadConfigFile();
        }

        public string ConfigFile { get; set; }

        private void LoadConfigFile()
        {
            var bf = File.ReadAllText(ConfigFile, Encoding.UTF8);
            var s = bf.IndexOf("<#", StringComparison.Ordinal);
            var e = s >= 0 ? bf.IndexOf("#>", s, StringComparison.Ordinal) : -1;

            // For `<#A#>x<#B#>y`, A maps to "x" and B maps to "y". Any newlines around the text
            // are kept, and a repeated key makes Dictionary.Add throw.
            while (s >= 0 && e > s)
            {
                var key = bf.Substring(s + "<#".Length, e - s - "#>".Length);
                s = bf.IndexOf("<#", e, StringComparison.Ordinal);
                var text = s > 0
                    ? bf.Substring(e + "#>".Length, s - e - "<#".Length)
                    : bf.Substring(e + "<#".Length, bf.Length - e - "<#".Length);
                if (s > 0)
                    e = bf.IndexOf("#>", s, StringComparison.Ordinal);
                ConfigDictionary.Add(key, text);
            }
        }
    }
}
