/*
 * Pins or unpins a program on the taskbar. It starts PowerShell with a script that finds the file
 * through Shell.Application and invokes the shell verb, then waits and throws if the exit code is
 * not zero.
 */
using System;
using System.Diagnostics;
using System.IO;

namespace FenviRo
{
    /// <summary>Pins a program to the Windows taskbar, or unpins it, through the shell's verbs, run by PowerShell.</summary>
    static class TaskbarPinner
    {
        public static void PinUnpinTaskBar(string path, bool pin)
        {
            // PowerShell reads '' inside single quotes as one literal quote, so it's becomes
            // 'it''s'.
            string Quote(string s) => "'" + s.Replace("'", "''") + "'";
            var script = $"(New-Object -ComObject Shell.Application).Namespace({Quote(Path.GetDirectoryName(path))})" +
                         $".ParseName({Quote(Path.GetFileName(path))}).InvokeVerb('{(pin ? "taskbarpin" : "taskbarunpin")}')";
            using (var p = Process.Start(new ProcessStartInfo("powershell", $"-NoProfile -Command \"{script}\"") { UseShellExecute = false }))
            {
                p.WaitForExit();
                if (p.ExitCode != 0) throw new InvalidOperationException($"The shell could not {(pin ? "pin" : "unpin")} {path} (exit code {p.ExitCode}).");
            }
        }
    }
}
