/*
 * Drives the launcher's main window through its private controls and handlers, with every program
 * and web page it may start stood in for by one recording program. The constructor puts a fresh
 * temp folder first on PATH, links each name a launch can resolve to to that program, and points
 * STUB_LOG at a temp file. Each test then starts a window, acts on a tile, menu item or key, and
 * reads that file. Each start shows up there as one line: the name used, then its arguments.
 * ClipTable is registered as installed and SSMS through its App Paths key, while LogTableViewer is
 * expected among the not-installed tiles.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Ascend.Windows.Forms;
using GalteZa.Common;
using Microsoft.Win32;
using Xunit;

namespace FenviRo.Tests
{
    /// <summary>The launcher as a user starts it: ClipTable and SSMS installed (as the recording stand-in), the rest not.</summary>
    public class LauncherTests : IDisposable
    {
        readonly string _log = Path.GetTempFileName();
        readonly string _bin = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName;

        /// <summary>
        /// xUnit makes a new instance for each test, so this runs again before each one and
        /// restores the Ssms App Paths key that the first test deletes.
        /// </summary>
        public LauncherTests()
        {
            var record = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "programs", "record"));
            // Web pages are found as programs on PATH (see run-launcher.sh): the site in _bin, a product's page in _bin/pages.
            foreach (var name in new[] { "powershell", "ClipTable.exe", "Ssms.exe", "http:/galteza.com", "pages/http:/galteza.com/logtableviewer" })
            {
                Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(_bin, name)));
                Process.Start("ln", $"-s \"{record}\" \"{Path.Combine(_bin, name)}\"").WaitForExit();
            }
            Environment.SetEnvironmentVariable("STUB_LOG", _log);
            Environment.SetEnvironmentVariable("PATH", _bin + ":" + _bin + "/pages:" + Environment.GetEnvironmentVariable("PATH"));
            new DLProjectWrapper().InitReg("ClipTable", Path.Combine(_bin, "ClipTable.exe"));
            using (var key = Registry.CurrentUser.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\App Paths\Ssms.exe"))
                key.SetValue("", Path.Combine(_bin, "Ssms.exe"));
        }

        public void Dispose() => Registry.CurrentUser.DeleteSubKeyTree(@"Software\GalteZa\ClipTable", false);

        /// <summary>
        /// Reads a private instance field of the window by name; for a name the form lacks,
        /// GetField returns null and the call throws.
        /// </summary>
        static T Field<T>(frmMain f, string name) => (T)typeof(frmMain).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);

        /// <summary>Ends a fade the test started (no message loop runs its timer) and closes the window.</summary>
        static void Close(frmMain f)
        {
            Field<Timer>(f, "timer1").Enabled = false;
            f.Dispose();
        }

        [System.Runtime.InteropServices.DllImport("libX11")] static extern IntPtr XOpenDisplay(IntPtr name);
        [System.Runtime.InteropServices.DllImport("libX11")] static extern int XSetInputFocus(IntPtr display, IntPtr window, int revertTo, IntPtr time);
        [System.Runtime.InteropServices.DllImport("libX11")] static extern int XFlush(IntPtr display);

        static frmMain Start(params string[] args)
        {
            var f = new frmMain(args);
            f.Show();
            return f;
        }

        string[] Calls()
        {
            // Waits up to 50 × 100 ms = 5 s for the first line, since a launched program writes
            // the log on its own schedule; if nothing arrives, an empty array is returned and the
            // caller's assertion fails.
            for (int i = 0; i < 50 && File.ReadAllLines(_log).Length == 0; i++) System.Threading.Thread.Sleep(100);
            return File.ReadAllLines(_log);
        }

        [Fact]
        public void Start_SplitsTheTilesIntoInstalledAndNotInstalled()
        {
            var f = Start();
            var notInstalled = Field<FlowLayoutPanel>(f, "flowLayoutPanelNotInstalled").Controls.Cast<Control>().Select(c => c.Name).ToList();
            Assert.DoesNotContain("dlAlphaButtonClipTable", notInstalled);
            Assert.Contains("dlAlphaButtonLogTableViewer", notInstalled);
            Assert.StartsWith("Launcher v", Field<ToolStripMenuItem>(f, "ContextMenuLauncherVersion").Text);
            Close(f);
            // With the key gone the launcher no longer finds SSMS, so a second window must show
            // its tile as not installed.
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\Microsoft\Windows\CurrentVersion\App Paths\Ssms.exe");
            f = Start();
            Assert.Contains("dlAlphaButtonSSMS", Field<FlowLayoutPanel>(f, "flowLayoutPanelNotInstalled").Controls.Cast<Control>().Select(c => c.Name));
            Close(f);
        }

        [Fact]
        public void RightArrow_MovesTheFocusToTheNextTile()
        {
            var f = Start();
            // The window takes the input focus as a user's click would give it; keys then go through the message loop.
            var display = XOpenDisplay(IntPtr.Zero);
            XSetInputFocus(display, f.Handle, 2, IntPtr.Zero);
            XFlush(display);
            Field<DLAlphaButton>(f, "dlAlphaButtonClipTable").Focus();
            var focused = new System.Collections.Generic.List<string>();
            // A WinForms timer ticks on this thread inside Application.Run. The first tick records
            // the focused tile and sends Right; the second records it again and leaves the loop,
            // so the list holds exactly two names.
            var steps = new Timer { Interval = 200, Enabled = true };
            steps.Tick += (s, e) =>
            {
                focused.Add(typeof(frmMain).GetFields(BindingFlags.NonPublic | BindingFlags.Instance).Select(x => x.GetValue(f)).OfType<DLAlphaButton>().FirstOrDefault(b => b.Focused)?.Name);
                if (focused.Count == 1) SendKeys.Send("{RIGHT}"); else { steps.Stop(); Application.ExitThread(); }
            };
            Application.Run();
            Assert.Equal(new[] { "dlAlphaButtonClipTable", "dlAlphaButtonSSMS" }, focused);
            Close(f);
        }

        [Fact]
        public void FakeNotInstalled_ArgumentMovesEveryProductTile()
        {
            var f = Start("/fakenotinstalled=true");
            Assert.True(f.FakeNotInstalled);
            Assert.Contains("dlAlphaButtonClipTable", Field<FlowLayoutPanel>(f, "flowLayoutPanelNotInstalled").Controls.Cast<Control>().Select(c => c.Name));
            Close(f);
        }

        [Fact]
        public void InstalledProductAndSsmsTiles_LaunchTheirPrograms()
        {
            foreach (var tile in new[] { "dlAlphaButtonClipTable", "dlAlphaButtonSSMS" })
            {
                var f = Start();
                Field<DLAlphaButton>(f, tile).PerformClick(new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0));
                Close(f);
            }
            // Two starts give two lines, polled for up to 5 s as in Calls; ClipTable is expected
            // first because it is clicked first.
            for (int i = 0; i < 50 && File.ReadAllLines(_log).Length < 2; i++) System.Threading.Thread.Sleep(100);
            Assert.Equal(new[] { "ClipTable.exe ", "Ssms.exe " }, File.ReadAllLines(_log));
        }

        [Fact]
        public void NotInstalledTile_AnsweredYes_OpensItsDownloadPage()
        {
            var f = Start();
            // The tile's click waits in a modal question box; this timer ticks inside that box's
            // message loop and clicks whichever open form's button reads Yes once its '&' mnemonic
            // marker is removed.
            var answer = new Timer { Interval = 200, Enabled = true };
            answer.Tick += (s, e) =>
            {
                var yes = Application.OpenForms.Cast<Form>().SelectMany(box => box.Controls.OfType<Button>()).FirstOrDefault(b => b.Text.Replace("&", "") == "Yes");
                if (yes == null) return;
                answer.Stop();
                yes.PerformClick();
            };
            Field<DLAlphaButton>(f, "dlAlphaButtonLogTableViewer").PerformClick(new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0));
            // Answering Yes is expected to close the launcher as well as open the page.
            Assert.True(f.IsDisposed);
            Assert.Equal(new[] { "http://galteza.com/logtableviewer " }, Calls());
        }

        [Fact]
        public void MenuLinkOpensTheMakersSite_AndEscapeFadesTheLauncherOut()
        {
            var f = Start();
            Field<ToolStripMenuItem>(f, "visitGaltezacomToolStripMenuItem").PerformClick();
            Assert.Equal(new[] { "http://galteza.com " }, Calls());
            // The private KeyDown handler is called directly with Escape; the loop below then
            // pumps messages for up to 100 × 20 ms = 2 s so the fade timer can run and hide the
            // window.
            typeof(frmMain).GetMethod("frmMain_KeyDown", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, new object[] { f, new KeyEventArgs(Keys.Escape) });
            for (int i = 0; i < 100 && f.Visible; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
            Assert.False(f.Visible);
            Close(f);
        }

        [Fact]
        public void PinToTaskbar_AsksTheShellToPinTheLauncher()
        {
            var f = Start();
            Field<ToolStripMenuItem>(f, "pinToTaskbarToolStripMenuItem").PerformClick();
            Close(f);
            // Pinning goes through one PowerShell call that asks the Shell.Application COM object
            // for a folder and invokes the taskbarpin verb on FenviRo.exe.
            var call = Assert.Single(Calls());
            Assert.StartsWith("powershell -NoProfile -Command (New-Object -ComObject Shell.Application).Namespace(", call);
            Assert.EndsWith(".ParseName('FenviRo.exe').InvokeVerb('taskbarpin')", call);
        }
    }
}
