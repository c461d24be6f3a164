/*
 * Shows a launcher window near the mouse cursor, sorts the product buttons into an installed panel
 * and a not-installed panel, and then either starts the chosen product or offers its download
 * page. The constructor hands the command-line arguments to DLArgumentHandler along with this
 * form, and Load reads the resulting properties. Load either pins or unpins the app and disposes
 * the form, or it hides the debug buttons, positions the window and sorts the buttons. A single
 * timer drives both the fade-in and the fade-out, sharing addTo, opacity and opacityDirection;
 * FadeOutHide resets these so the same Tick handler runs in reverse.
 */
using Ascend.Windows.Forms;
using GalteZa;
using GalteZa.Common;
using GalteZa.DLCoreEngineCs.Common;
using static GalteZa.DLLogger;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace FenviRo
{
	public partial class frmMain : Form
	{
		/// <summary>
		/// Percentage step added to opacity on each tick. Tick lowers it by 0.2 while it is above
		/// 1, so the fade starts fast and slows down.
		/// </summary>
		double addTo = 6;

		/// <summary>
		/// Opacity on a 0–100 scale; Tick divides it by 100 for Form.Opacity. The fade-in stops at
		/// 95 or more, the fade-out at 0 or less.
		/// </summary>
		double opacity = 1;
		bool opacityDirection = true;
		/// <summary>
		/// True while the not-installed message box is open. Opening that box deactivates the form,
		/// and this flag makes Deactivate hide the form instead of disposing it under the box.
		/// </summary>
		private bool WaitingForMessageBoxFeedback;

		public frmMain(string[] args)
		{
			this.InitializeComponent();
			DLArgumentHandler argHandler = new DLArgumentHandler(args);
			argHandler.TrySetArgumentsInClass(this);
			// Replaces the designer's placeholder text with the real product version.
			this.ContextMenuLauncherVersion.Text = "Launcher v" + Application.ProductVersion;
		}

		/// <summary>
		/// Override for testing purposes
		/// </summary>
		public bool FakeNotInstalled { get; set; }

		/// <summary>
		/// When set, Load pins or unpins and then disposes the form, so the launcher window is
		/// never shown.
		/// </summary>
		public bool PinToTaskbar { get; set; }
		public bool UnpinFromTaskbar { get; set; }

		/// <summary>
		/// Puts the form's bottom-right corner at the cursor, clamped to the working area. Example:
		/// working area 1920x1040, form 490x480, cursor (1900, 1060): Y clamps to 1040, and the
		/// result is (1410, 560).
		/// </summary>
		private void SetLocation()
		{
			//Find the mouse position
			Point p = Cursor.Position;

			//Which screen are we on?
			Screen onScreen = GetScreenByPosition(p);

			//Is our cursor on the screen? If so first make sure we move it onto the screen
			//if it isn't
			if (p.Y < onScreen.WorkingArea.Top) p.Y = onScreen.WorkingArea.Top;
			if (p.Y > onScreen.WorkingArea.Bottom) p.Y = onScreen.WorkingArea.Bottom;
			if (p.X < onScreen.WorkingArea.Left) p.X = onScreen.WorkingArea.Left;
			if (p.X > onScreen.WorkingArea.Right) p.X = onScreen.WorkingArea.Right;

			//Subtract the width and height
			p.Y = p.Y - this.Height;
			p.X = p.X - this.Width;
			//Now make sure we are still on the screen
			if (p.Y < onScreen.WorkingArea.Top) p.Y = onScreen.WorkingArea.Top;
			if (p.Y > onScreen.WorkingArea.Bottom) p.Y = onScreen.WorkingArea.Bottom;
			if (p.X < onScreen.WorkingArea.Left) p.X = onScreen.WorkingArea.Left;
			if (p.X > onScreen.WorkingArea.Right) p.X = onScreen.WorkingArea.Right;

			//Set the window to that position
			this.Location = p;
		}

		/// <summary>
		/// Picks the screen by its full Bounds, edges inclusive; the last matching screen in
		/// AllScreens wins. If no screen matches, it falls back to the primary screen.
		/// </summary>
		private static Screen GetScreenByPosition(Point p)
		{
			Screen onScreen = Screen.PrimaryScreen;
			foreach (Screen screen in Screen.AllScreens)
			{
				if (screen.Bounds.Left <= p.X)
				{
					if (screen.Bounds.Right >= p.X)
					{
						if (screen.Bounds.Top <= p.Y)
						{
							if (screen.Bounds.Bottom >= p.Y)
							{
								onScreen = screen;
							}
						}
					}
				}
			}

			return onScreen;
		}

		/// <summary>
		/// Post-order walk: each control's descendants come before the control itself, and the
		/// control passed in is always last.
		/// </summary>
		private static IEnumerable<Control> GetSelfAndChildrenRecursive(Control parent)
		{
			List<Control> controls = new List<Control>();

			foreach (Control child in parent.Controls)
			{
				controls.AddRange(GetSelfAndChildrenRecursive(child));
			}

			controls.Add(parent);

			return controls;
		}

		/// <summary>
		/// Replace removes every "DL:", not only the prefix; "DL:ProductEnumClipTable" becomes
		/// "ProductEnumClipTable". Enum.Parse throws if the remaining name is not a member of the
		/// enum.
		/// </summary>
		private DLProductInfo.ProductsEnum getProductEnumByTag(string tag)
		{
			string productName = tag.Replace("DL:", "");
			return (DLProductInfo.ProductsEnum)Enum.Parse(typeof(DLProductInfo.ProductsEnum), productName);
		}

		private string GetProductNameByTag(string tag)
		{
			return DLProductInfo.ProductEnumToRegistryBranchName(getProductEnumByTag(tag));
		}

		/// <summary>
		/// Moves each DLAlphaButton whose product is missing into the not-installed panel, then
		/// sizes the top pane to fit the installed buttons. Buttons hidden by HideDebugIcons still
		/// count toward installedIconCount.
		/// </summary>
		private void MoveNotInstalledButtons()
		{
			DLProductInfo pInfo = new DLProductInfo();
			int installedIconCount = 0;
			int notInstalledIconCount = 0;

			IEnumerable<Control> allCons = GetSelfAndChildrenRecursive(this);
			// The list is built in full before this loop runs, so changing a button's Parent
			// inside the loop does not change the sequence being walked. The match is on the exact
			// type name, so subclasses are skipped.
			IEnumerable<Control> toMoveCons = allCons.Where(c => c.GetType().Name == "DLAlphaButton");

			foreach (Control button in toMoveCons)
			{

				Console.WriteLine(button.Name);
				if (button.Tag != null)
				{
					if (button.Tag != null && button.Tag.ToString().Contains("DL:"))
					{
						DLProductInfo.ProductsEnum p = getProductEnumByTag(button.Tag.ToString());

						if (!pInfo.IsProductInstalled(p) || FakeNotInstalled)
						{
							//Not Installed
							button.Parent = this.flowLayoutPanelNotInstalled;
							notInstalledIconCount++;
						}
						else
						{
							//Installed
							installedIconCount++;
						}
					}
					else if (button.Tag != null && button.Tag.ToString() == "SSMS")
					{
						if (!String.IsNullOrEmpty(this.GetSsmsPath()))
						{
							//Installed
							installedIconCount++;
						}
						else
						{
							//Not Installed
							button.Parent = this.flowLayoutPanelNotInstalled;
							notInstalledIconCount++;
						}
					}
				}
			}

			//Hide the not installed label
			if (notInstalledIconCount == 0)
			{
				labelNotInstalled.Visible = false;
			}

			//Set Splitter Distance
			int heightOfIconRow = dlAlphaButtonClipTable.Height;
			// Rounds the count up to whole rows of three, then adds 10 for the panel's top
			// padding. Example: 7 installed gives 9/3 = 3 rows, so 3*90+10 = 280; 0 installed
			// gives 10.
			splitContainer1.SplitterDistance = (RoundOffHighestRange(installedIconCount, 3) / 3 * heightOfIconRow) + 10;

		}

		private void HideDebugIcons()
		{
			//Hide Debug Icons
			this.dlAlphaButtonDCC.Visible = false;
			this.dlAlphaButtonLoggerConsole.Visible = false;
		}

		/// <summary>
		/// Math.Round on a decimal rounds halves to even: (7, 2) gives 3.5→4, so 8; (5, 2) gives
		/// 2.5→2, so 4.
		/// </summary>
		int RoundOffNearest(int i, int Nearest)
		{
			return (int)Math.Round((Decimal)i / Nearest) * Nearest;
		}

		/// <summary>
		/// Rounds up to the next multiple: (7, 3) gives 7-1+3 = 9, while 6 and 0 stay as they are.
		/// A rangeMax of 0 throws DivideByZeroException.
		/// </summary>
		public int RoundOffHighestRange(int number, int rangeMax)
		{
			if (number % rangeMax != 0)
			{
				number = number - (number % rangeMax) + rangeMax;
			}
			return number;
		}

		private void labelNotInstalled_Click(object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Fade-in from opacity 1: addTo becomes 5.8 and opacity 6.8, then 5.6 and 12.4, with later
		/// steps settling near 1. The fade-out starts from addTo 8, so its first step is 7.8.
		/// </summary>
		private void timer1_Tick(object sender, EventArgs e)
		{
			if (addTo > 1) addTo -= 0.2;
			if (opacityDirection) opacity += addTo;
			else opacity -= addTo;

			this.Opacity = opacity / 100;

			if (opacityDirection)
			{
				if (opacity >= 95)
				{
					timer1.Enabled = false;
					this.BringToFront();
				}
			}
			else
			{
				if (opacity <= 0)
				{
					timer1.Enabled = false;
					this.Hide();
				}
			}
		}

		/// <summary>
		/// Pumps messages until the running fade finishes, so the animation completes before the
		/// form is disposed. If the form is deactivated mid fade-in, this waits for the fade-in to
		/// reach 95.
		/// </summary>
		private void frmMain_Deactivate(object sender, EventArgs e)
		{
			while (timer1.Enabled)
			{
				System.Windows.Forms.Application.DoEvents();
			}

			if (!WaitingForMessageBoxFeedback)
			{
				this.Dispose();
			}
			else
			{
				this.Hide();
			}
		}

		/// <summary>
		/// Debug buttons are hidden before sorting, and the form is placed before the sort changes
		/// the splitter.
		/// </summary>
		private void frmMain_Load(object sender, EventArgs e)
		{
			if (PinToTaskbar)
			{
				PinToTaskBar(true);
				this.Dispose();
				return;
			}

			if (UnpinFromTaskbar)
			{
				PinToTaskBar(false);
				this.Dispose();
				return;
			}

			HideDebugIcons();

			//Set Location
			SetLocation();

			MoveNotInstalledButtons();

		}

		private void FadeOutHide()
		{
			opacityDirection = false;
			addTo = 8;
			timer1.Enabled = true;
		}

		/// <summary>
		/// Fading starts before the launch. If Start throws for any reason, the launch is retried
		/// once with the "runas" verb, and a failure on that retry is not caught here. In the
		/// not-installed branch, the form is disposed once the question has been answered.
		/// </summary>
		private void HandleProductButtonClick(DLAlphaButton button)
		{
			//disable so as to solve enter key repeat issue.
			button.Enabled = false;

			DLProductInfo.ProductsEnum p = getProductEnumByTag(button.Tag.ToString());

			DLProductInfo pInfo = new DLProductInfo();

			if (pInfo.IsProductInstalled(p) && !FakeNotInstalled)
			{
				//Get Product exe
				string launchPath = pInfo.GetProductExecutable(p);

				//Hide Form
				FadeOutHide();

				//Run
				Process myProcess = new Process
				{
					StartInfo = { FileName = launchPath }
				};

				try
				{
					myProcess.Start();
				}
				catch (Exception ex)
				{
					Program.PW.ReportError(ex, "", LogSeverity_Enum.Exception);

					//We will receive a win32 exception that we need to elevate if LocalSystem needs to run as admin.
					Program.PW.WriteDebug("Re-running as administrator", "HandleProductButtonClick", LogSeverity_Enum.Debug);
					myProcess.StartInfo.Verb = "runas";
					myProcess.Start();
				}
			}
			else
			{
				// Must be set before MessageBox.Show, because the box takes focus and raises
				// Deactivate.
				WaitingForMessageBoxFeedback = true;
				var result = MessageBox.Show(this.GetProductNameByTag(button.Tag.ToString()) + " Is not installed. Would you like to go to the download page?", "Galteza Launcher", MessageBoxButtons.YesNo);
				if (result == DialogResult.Yes)
				{
					Process.Start(DLProductInfo.GetProductWebPage(p));
				}
				WaitingForMessageBoxFeedback = false;
				this.Dispose();
			}
		}

		private void dlAlphaButtonClipTable_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonClipTable);
		}

		private void dlAlphaButtonDbFileExplorer_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonDbFileExplorer);
		}

		private void dlAlphaButtonSqlTableZip_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonSqlTableZip);
		}

		private void dlAlphaButtonLogTableViewer_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonLogTableViewer);
		}

		private void dlAlphaButtonSqlStripes_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonSqlStripes);
		}

		private void exitToolStripMenuItem_Click(object sender, EventArgs e)
		{
			FadeOutHide();
		}

		/// <summary>
		/// Uses the launcher's own assembly path as the pin target. Errors are shown in a message
		/// box, and the final console line prints whether or not the call succeeded.
		/// </summary>
		private void PinToTaskBar(bool doPin)
		{
			string appPath = Assembly.GetExecutingAssembly().Location;

			try
			{
				TaskbarPinner.PinUnpinTaskBar(appPath, doPin);
			}
			catch (Exception ex)
			{
				string msg = string.Format("Could not Pin/Unpin due to the following error: \n{0}", ex.Message);
				Console.WriteLine(msg);
				System.Windows.Forms.MessageBox.Show(msg
					, "Oops!" //Caption
					, System.Windows.Forms.MessageBoxButtons.OK //Buttons
					, System.Windows.Forms.MessageBoxIcon.Hand //Icon
				);
			}

			Console.WriteLine(String.Format("Pinned <{0}>!", doPin));
		}

		private void pinToTaskbarToolStripMenuItem_Click(object sender, EventArgs e)
		{
			PinToTaskBar(true);
		}

		private void unpinFromTaskbarToolStripMenuItem_Click(object sender, EventArgs e)
		{
			PinToTaskBar(false);
		}

		private void visitGaltezacomToolStripMenuItem_Click(object sender, EventArgs e)
		{
			Process.Start("http://galteza.com");
		}

		/// <summary>
		/// Creates a new SqlLib on every call; it runs once during sorting and again on each SSMS
		/// click. An empty or null result counts as not installed.
		/// </summary>
		private string GetSsmsPath()
		{
			SqlLib snapshotSqlLib = new SqlLib();
			return snapshotSqlLib.getSSMSLaunchString();
		}

		/// <summary>
		/// The SSMS button uses the "SSMS" tag without the "DL:" prefix, so it bypasses
		/// HandleProductButtonClick. It is not disabled, has no runas retry, and any error,
		/// including one from GetSsmsPath, appears in a message box.
		/// </summary>
		private void dlAlphaButtonSSMS_ButtonClick(object sender, MouseEventArgs e)
		{
			try
			{
				string ssmsLaunchString = GetSsmsPath();

				FadeOutHide();

				Process myProcess = new Process();
				myProcess.StartInfo.FileName = ssmsLaunchString;
				myProcess.Start();
			}
			catch (Exception ex)
			{
				MessageBox.Show(string.Format("Could not load SSMS due to the following error: \n {0}", ex.Message), "Oops!" //Caption
					, System.Windows.Forms.MessageBoxButtons.OK //Buttons
					, System.Windows.Forms.MessageBoxIcon.Hand //Icon
				);

			}
		}

		private void dlWindowTitle1_Load(object sender, EventArgs e)
		{

		}

		private void dlWindowTitle1_Close_MouseClick(object sender, EventArgs e)
		{
			FadeOutHide();
		}

		/// <summary>
		/// Marks Right as an input key so it reaches KeyDown instead of being consumed for dialog
		/// navigation.
		/// </summary>
		protected override bool IsInputKey(Keys keyData)
		{
			switch (keyData)
			{
				case Keys.Right:
					return true;
			}
			return base.IsInputKey(keyData);
		}

		/// <summary>
		/// With KeyPreview on, the form receives these keys before its children. Right and Left are
		/// turned into Tab and Shift+Tab to move focus between buttons.
		/// </summary>
		private void HandleKeyStrokes(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Escape)
			{
				this.FadeOutHide();
				e.Handled = true;
				return;
			}

			if (e.KeyCode == Keys.Right)
			{
				SendKeys.Send("{TAB}");
				e.Handled = true;
			}

			if (e.KeyCode == Keys.Left)
			{
				SendKeys.Send("+{TAB}");
				e.Handled = true;
			}
		}

		private void frmMain_KeyDown(object sender, KeyEventArgs e)
		{
			HandleKeyStrokes(sender, e);
		}


		private void dlWindowTitle1_KeyDown(object sender, KeyEventArgs e)
		{
			HandleKeyStrokes(sender, e);
		}

		private void flowLayoutPanelInstalled_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
		{

		}

		private void frmMain_KeyUp(object sender, KeyEventArgs e)
		{
		}

		private void dlAlphaButtonSuperBulkCopy_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonSuperBulkCopy);
		}

		private void dlAlphaButtonLoggerConsole_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonLoggerConsole);
		}

		/// <summary>
		/// This button is hidden in Load, but its click is still routed through the shared product
		/// handler.
		/// </summary>
		private void dlAlphaButtonDCC_ButtonClick(object sender, MouseEventArgs e)
		{
			HandleProductButtonClick(this.dlAlphaButtonDCC);
		}
	}
}
