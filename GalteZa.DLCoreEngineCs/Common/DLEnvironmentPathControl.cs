/*
 * Loads the machine-level Path into a list when the class is created, edits that list in memory,
 * and writes it back only when WritePath is called. Additions, removals and cleanup change nothing
 * on the system until then.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;

namespace GalteZa.DLCoreEngineCs.Common
{
    public class DLEnvironmentPathControl
    {
        public DLEnvironmentPathControl()
        {
            GetCurrentPath();
        }

        public List<string> CurrentPath { get; set; }

        public void GetCurrentPath()
        {
            var environmentPath = Environment.GetEnvironmentVariable("Path", EnvironmentVariableTarget.Machine);
            // CurrentPath is null if the variable is missing; empty segments from ";;" or a
            // trailing ";" stay as "" entries.
            CurrentPath = environmentPath?.Split(';').ToList();
        }

        public void AddFolderToPath(string folderName)
        {
            if (!FolderExistInPath(folderName)) CurrentPath.Add(folderName);
        }

        public void RemoveFolderFromPath(string folderName)
        {
            if (FolderExistInPath(folderName)) CurrentPath.Remove(folderName);
        }

        /// <summary>
        /// Duplicates are removed first, keeping each entry's first position, and then missing
        /// folders. Comparison is case-sensitive, so "C:\A" and "c:\a" both stay.
        /// </summary>
        public void CleanupPath()
        {
            RemoveDuplicateEntries();
            RemoveMissingFolders();
        }

        private void RemoveDuplicateEntries()
        {
            CurrentPath = CurrentPath.Distinct().ToList();
        }

        private void RemoveMissingFolders()
        {
            for (var i = 0; i < CurrentPath.Count; i++)
                if (!Directory.Exists(CurrentPath[i]))
                {
                    CurrentPath.RemoveAt(i);
                    // Stepping back stops the next item, which has shifted into this slot, from
                    // being skipped.
                    i--;
                }
        }

        public void WritePath()
        {
            var newPath = string.Join(";", CurrentPath.ToArray());
            // Setting a machine-level variable needs administrator rights.
            Environment.SetEnvironmentVariable("Path", newPath, EnvironmentVariableTarget.Machine);
        }


        public void WriteBackupPath(bool overwriteExisting = false)
        {
            var newPath = string.Join(";", CurrentPath.ToArray());
            var backupPathVariableName = "Path_Backup";

            // The existence check reads the process environment, but the write goes to machine
            // level.
            if (Environment.GetEnvironmentVariable(backupPathVariableName) == null | overwriteExisting)
                Environment.SetEnvironmentVariable(backupPathVariableName, newPath, EnvironmentVariableTarget.Machine);
        }

        public bool FolderExistInPath(string folderName)
        {
            return CurrentPath.Any(folder => folder == folderName);
        }
    }
}
