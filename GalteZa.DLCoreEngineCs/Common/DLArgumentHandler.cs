/*
 * Stores command-line style arguments such as "/name=value", adds more from XML files, and turns
 * them into key/value pairs or sets them on an object's properties by reflection.
 * AddArgsFromXmlFile calls ReadNestedXmlConfigFile to flatten a nested XML file into the same
 * string form, then appends the results to Args. GetXmlConfigFileFromArgs finds that file's path
 * in Args. ArgumentSwitch and ArgumentEq are used both to build strings from XML and to split
 * them, so changing them changes both. Errors are logged through PW only when PW is set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Xml;
using System.Xml.Linq;
using GalteZa.Common;

namespace GalteZa.DLCoreEngineCs.Common
{
    public class DLArgumentHandler
    {
        public string[] Args;
        public string ArgumentEq { get; set; } = "=";

        public string ArgumentSwitch { get; set; } = "/";

        public bool XmlIncludeParentElementNamePrefix { get; set; } = true;
        /// <summary>
        /// XML depth whose element name becomes the prefix (the root is depth 0); text inside
        /// deeper elements is named prefix plus the element's own name.
        /// </summary>
        public int XmlIncludeParentElementNamePrefixLevel { get; set; } = 1;

        public bool LowerCaseArgs { get; set; } = true;
        public DLProjectWrapper PW;

        public DLArgumentHandler(string[] args)
        {
            Args = args;
        }

        private string[] ReadJsonConfigFile(string configFile)
        {
            string[] argsOut = null;

            return argsOut;
        }

        /// <summary>
        /// Turns each direct child of the root into switch+name+eq+value, using the child's whole
        /// text, so &lt;cfg&gt;&lt;Port&gt;80&lt;/Port&gt;&lt;/cfg&gt; gives "/port=80". It returns
        /// null if the root has no children or loading fails.
        /// </summary>
        private string[] ReadConfigFile(string configFile)
        {
            string[] argsOut = null;

            try
            {
                var elements =
                    from el in XElement.Load(configFile).Elements()
                    select el;

                var i = 0;
                foreach (var el in elements)
                {
                    i++;
                    Array.Resize(ref argsOut, i);

                    // This renames the element only in the in-memory tree, so the name used on the
                    // next line is lowercase.
                    if (LowerCaseArgs)
                        el.Name = el.Name.ToString().ToLower();

                    argsOut[i - 1] = ArgumentSwitch + el.Name + ArgumentEq + el.Value;
                }
            }
            catch (Exception ex)
            {
                ReportError(ex);
            }

            return argsOut;
        }

        /// <summary>
        /// Walks the file as a stream and emits one argument per text node. With prefix level 1,
        /// &lt;root&gt;&lt;Db&gt;&lt;Server&gt;x&lt;/Server&gt;&lt;/Db&gt;&lt;Mode&gt;y&lt;/Mode&gt;&lt;/root&gt;
        /// gives "/dbserver=x" and then "/mode=y". Read or parse errors are not caught and reach
        /// the caller.
        /// </summary>
        private string[] ReadNestedXmlConfigFile(string configFile)
        {
            string[] argsOut = new string[0];

            var parentElementName = "";

            var parentElementNameFinal = "";

            string finalArgValue;


            var i = 0;

            using (var xmlReader = XmlReader.Create(configFile))
            {
                while (xmlReader.Read())
                {
                    // Whitespace between tags is reported as its own node when the reader uses
                    // default settings; skipping it keeps indentation from becoming arguments.
                    if (xmlReader.NodeType == XmlNodeType.Whitespace)
                        continue;

                    if (xmlReader.NodeType == XmlNodeType.Element)
                    {
                        if (xmlReader.Depth == XmlIncludeParentElementNamePrefixLevel)
                            parentElementName = xmlReader.Name;

                        if (xmlReader.Depth > XmlIncludeParentElementNamePrefixLevel)
                            parentElementNameFinal = parentElementName + xmlReader.Name;
                    }


                    // Any closing tag clears the combined name, so later text falls back to the
                    // last depth-level name alone.
                    if (xmlReader.NodeType == XmlNodeType.EndElement) parentElementNameFinal = "";

                    if (xmlReader.NodeType == XmlNodeType.Text)
                    {
                        i++;
                        Array.Resize(ref argsOut, i);

                        if (parentElementNameFinal != "")
                        {
                            if (LowerCaseArgs)
                                finalArgValue = ArgumentSwitch + parentElementNameFinal.ToLower() + ArgumentEq +
                                                xmlReader.Value;

                            else
                                finalArgValue = ArgumentSwitch + parentElementNameFinal + ArgumentEq + xmlReader.Value;

                            argsOut[i - 1] = finalArgValue;
                        }

                        else
                        {
                            if (LowerCaseArgs)
                                finalArgValue = ArgumentSwitch + parentElementName.ToLower() + ArgumentEq +
                                                xmlReader.Value;

                            else
                                finalArgValue = ArgumentSwitch + parentElementName + ArgumentEq + xmlReader.Value;
                            argsOut[i - 1] = finalArgValue;
                        }
                    }
                }
            }

            return argsOut;
        }


        /// <summary>
        /// File arguments go after the existing ones. TrySetArgumentsInClass works in order, so for
        /// the same property a file value overwrites a command-line value.
        /// </summary>
        public void AddArgsFromXmlFile(string xmlFile)
        {
            var argsFromFile = ReadNestedXmlConfigFile(xmlFile);
            var argsLen = Args.Length;
            // A file with no text nodes yields an empty array and adds nothing.
            Array.Resize(ref Args, Args.Length + argsFromFile.Length);
            argsFromFile.CopyTo(Args, argsLen);
        }


        /// <summary>
        /// The name is the text before the first ArgumentEq and is compared with "/configfile"
        /// ignoring case. The last matching argument wins: "/ConfigFile=a.xml" gives "a.xml".
        /// Returns null when nothing matches.
        /// </summary>
        public string GetXmlConfigFileFromArgs()
        {
            string configFileName = null;
            foreach (var arg in Args)
            {
                try
                {
                    var argName = arg;
                    if (arg.IndexOf(ArgumentEq) > 0) argName = arg.Substring(0, arg.IndexOf(ArgumentEq));
                    if (argName.ToLower() == ArgumentSwitch + "configfile")
                        configFileName = arg.Replace(argName + ArgumentEq, "");
                }
                catch (Exception ex)
                {
                    ReportError(ex);
                }
            }

            return configFileName;
        }

        /// <summary>
        /// The key drops only the first character, which fits a one-character switch: "/port=80"
        /// gives ("port", "80"). With no ArgumentEq, the value is the whole argument, so "/verbose"
        /// gives ("verbose", "/verbose").
        /// </summary>
        public List<KeyValuePair<string, object>> ToKeyValueList()
        {
            var arguments = new List<KeyValuePair<string, object>>();
            foreach (var a in Args)
            {
                var pos = a.IndexOf(ArgumentEq, StringComparison.Ordinal);
                if (pos <= 0) pos = a.Length;
                var key = a.Substring(1, pos - 1);
                object value = a.Replace(a.Substring(0, pos) + ArgumentEq, "");

                arguments.Add(new KeyValuePair<string, object>(key, value));
            }

            return arguments;
        }

        public List<string> ToList()
        {
            return Args.ToList();
        }


        /// <summary>
        /// Each argument sets the first property whose lowercase name starts with the key minus its
        /// switch, so "/port=80" matches Port or PortNumber and Convert.ChangeType turns "80" into
        /// an int. If conversion fails, the error is reported and the next matching property is
        /// tried. Returns the same instance.
        /// </summary>
        public object TrySetArgumentsInClass(object targetClass)
        {
            foreach (var a in Args)
            {
                var pos = a.IndexOf(ArgumentEq, StringComparison.Ordinal);
                if (pos <= 0) pos = a.Length;
                var key = a.Substring(0, pos);
                object value = a.Replace(key + ArgumentEq, "");

                foreach (var p in targetClass.GetType().GetProperties())
                    if (p.Name.ToLower().StartsWith(key.Remove(0, 1).ToLower()))
                    {
                        try
                        {
                            p.SetValue(targetClass, Convert.ChangeType(value, p.PropertyType), null);
                        }
                        catch (Exception ex)
                        {
                            ReportError(ex);
                            continue;
                        }

                        break;
                    }
            }

            return targetClass;
        }
        void ReportError(Exception ex)
        {
            PW?.myLogger.ReportError(ex, "", false);
        }

    }
}
