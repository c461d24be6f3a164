/*
 * Builds a logger that writes to a file and the debug window, keeps the project wrapper made from
 * it in PW, registers the executable's path, then runs the main window.
 */
using System;
using System.Windows.Forms;
using GalteZa;
using GalteZa.Common;

namespace FenviRo
{
    /// <summary>The launcher: its logger and project wrapper, then the window with the arguments.</summary>
    static class Program
    {
        public static DLProjectWrapper PW { get; private set; }

        /// <summary>
        /// Windows Forms needs a single-threaded apartment for its COM-based parts.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            var logger = new DLLogger { LogType = DLLogger.Log_To.File_Log | DLLogger.Log_To.Debug_Window, logFilename = "FenviRo.log" };
            PW = new DLProjectWrapper(logger);
            PW.InitReg("FenviRo", Application.ExecutablePath);
            Application.EnableVisualStyles();
            var main = new frmMain(args);
            Application.Run(main);
        }
    }
}
