/*
 * Static helpers for machine, user and file tasks on Windows: a network adapter address, domain
 * and user names, size formatting, file existence, write and hash checks, and admin checks and
 * elevation. The methods are independent and share no state.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net.NetworkInformation;
using System.Security.Cryptography;
using System.Security.Principal;

namespace GalteZa.DLCoreEngineCs.Common
{
    public static class DLCommonFunctionsCs
    {
        /// <summary>
        /// The break keeps only the first adapter, whatever its type, so the list holds at most one
        /// hex string without separators and is empty if no adapter exists.
        /// </summary>
        public static List<string> GetMacAddress()
        {
            var macAddress = new List<string>();
            var nics = NetworkInterface.GetAllNetworkInterfaces();

            foreach (var adapter in nics)
            {
                macAddress.Add(adapter.GetPhysicalAddress().ToString());
                break;
            }

            return macAddress;
        }

        /// <summary>
        /// An empty user domain or an exception falls back to the machine's IP domain name.
        /// </summary>
        public static string GetDomainName()
        {
            var domainName = "";
            try
            {
                domainName = Environment.UserDomainName;
                if (domainName == "") throw new Exception("Trying different method");
            }
            catch
            {
                domainName = IPGlobalProperties.GetIPGlobalProperties().DomainName;
            }

            return domainName;
        }

        /// <summary>
        /// The thresholds are powers of 1024: 500 gives "500kb", 1536 gives "1.5mb", and 1048576
        /// gives "1gb". Anything at or above 1024³ kb is shown in tb. The decimal separator follows
        /// the current culture.
        /// </summary>
        public static string GetBestSizeUnit(double sizeInKb, int roundDigits = 2)
        {
            var sizeString = "";

            if (sizeInKb < 1024)
                sizeString += $"{Math.Round(sizeInKb, roundDigits)}kb";

            else if (sizeInKb >= 1024 & sizeInKb < 1048576)
                sizeString += $"{Math.Round(sizeInKb / 1024, roundDigits)}mb";
            else if (sizeInKb >= 1048576 & sizeInKb < 1073741824)
                sizeString += $"{Math.Round(sizeInKb / 1024 / 1024, roundDigits)}gb";
            else
                sizeString += $"{Math.Round(sizeInKb / 1024 / 1024 / 1024, roundDigits)}tb";

            return sizeString;
        }

        public static string GetAppDataFolder()
        {
            return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
        }

        public static bool FileExist(string filename)
        {
            var rtn = false;
            try
            {
                if (File.Exists(filename)) rtn = true;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex);
            }

            return rtn;
        }

        /// <summary>
        /// BitConverter gives "AB-CD-…"; removing the dashes leaves 32 uppercase hex characters.
        /// </summary>
        public static string GetFileMd5Checksum(string filename)
        {
            using (var md5 = MD5.Create())
            {
                using (var stream = File.OpenRead(filename))
                {
                    return BitConverter.ToString(md5.ComputeHash(stream)).Replace("-", string.Empty);
                }
            }
        }

        /// <summary>
        /// Same format as the MD5 helper, giving 64 uppercase hex characters.
        /// </summary>
        public static string GetFileSha256Checksum(string filename)
        {
            using (var stream = File.OpenRead(filename))
            {
                var sha256 = new SHA256Managed();

                return BitConverter.ToString(sha256.ComputeHash(stream)).Replace("-", string.Empty);
            }
        }

        public static string GetWindowsUserName()
        {
            // Get Windows Username
            var userName = "";
            try
            {
                userName = WindowsIdentity.GetCurrent()?.Name;
            }
            catch
            {
            }

            return userName;
        }

        /// <summary>
        /// Tests the current working directory with a relative file name. A file already named
        /// __test.dat would be overwritten and deleted. Any failure in create, write or delete
        /// gives false.
        /// </summary>
        public static bool CanWriteFiles()
        {
            // Can write?
            var canWriteFiles = true;
            var testFileName = "__test.dat";
            try
            {
                var sw = File.CreateText(testFileName);
                sw.Write("test");
                sw.Flush();
                sw.Close();
                File.Delete(testFileName);
            }
            catch
            {
                canWriteFiles = false;
            }

            return canWriteFiles;
        }

        /// <summary>
        /// The runas verb asks the shell for elevation. The current process then exits with code 1.
        /// If Process.Start throws, for example because the prompt was declined, the exception
        /// propagates and no exit happens.
        /// </summary>
        public static void RunAsAdministrator(string appName)
        {
            var proc = new ProcessStartInfo(appName);
            proc.UseShellExecute = true;
            proc.Verb = "runas";
            Process.Start(proc);

            Environment.Exit(1);
        }

        /// <summary>
        /// Checks the current process token, so under UAC an administrator running unelevated gets
        /// false; any exception also gives false.
        /// </summary>
        public static bool IsUserAdministrator()
        {
            //bool value to hold our return value
            var isAdmin = false;
            try
            {
                //get the currently logged in user, create a wi instance
                var user = WindowsIdentity.GetCurrent();
                //assuming we have an authenticated user, create a wp prinicple
                if (user != null)
                {
                    var principal = new WindowsPrincipal(user);
                    isAdmin = principal.IsInRole(WindowsBuiltInRole.Administrator);
                }
            }
            catch (UnauthorizedAccessException ex)
            {
                isAdmin = false;
                Console.WriteLine("User is not admin " + ex.Message);
            }
            catch (Exception ex)
            {
                isAdmin = false;
                Console.WriteLine("User is not admin " + ex.Message);
            }

            //return the value
            return isAdmin;
        }
    }
}
