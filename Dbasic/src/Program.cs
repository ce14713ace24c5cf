/*
 * Builds and runs a touch-screen Windows Forms launcher whose action buttons run external
 * executables with fixed arguments, set a Bluetooth mode through a hardware object, and show the
 * battery percentage reported by a power-notification object. Everything runs inside the
 * constructor of the single class b4p. It first registers the event subs by name in htSubs and
 * creates every form and control into htControls. It then creates the power notifier, wires the
 * helper objects, resets the sliding panels, loads the saved setting and shows the main form
 * before entering the message loop. Three slide-up panels are opened and closed through
 * __main_pane, which uses __main_lock and __main_unlock so only one panel's toggle stays usable
 * while a panel is open. Every sub catches its own exceptions and hands them to ShowError, which
 * may end the program.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using PowerNotify;
using Dbasic;
using Dbasic.EnhancedControls;
using FormLib;
#pragma warning disable 1030
#pragma warning disable 108
namespace Dbasic
{
	/// <summary>
	/// Holds the runtime state shared by all subs: control and stream tables, the quit flag and the
	/// form references. It also holds the comparison and error helpers, every event sub and a field
	/// for each control. One instance lives for the whole run, because its constructor does not
	/// return until the message loop ends.
	/// </summary>
	public class b4p
	{
		public const double fixX = 1.0;
		public const double fixY = 1.0;
		/// <summary>
		/// Uses en-US with user overrides turned off, so number-to-text and lower-casing results do
		/// not depend on the device's regional settings. The handlers compare such results as
		/// strings, for example a panel Top against "640", a Bluetooth mode against "1" and a bool
		/// against "true", and those tests rely on this fixed output.
		/// </summary>
		public static System.Globalization.CultureInfo cul = new System.Globalization.CultureInfo ("en-US", false);
		/// <summary>
		/// The scale fields start at 1.0 and false. The coordinates set in initialize are plain
		/// pixel values and are not multiplied by these fields.
		/// </summary>
		public static double scaleX = 1.0;
		public static double scaleY = 1.0;
		public static bool autoScale = false;
		/// <summary>
		/// Constructing b4p runs the whole program, including Application.Run. Main therefore ends
		/// only when the message loop finishes or when startup fails and its error box is
		/// dismissed.
		/// </summary>
		private static void Main(string[] args)
		{
			new b4p(args);
		}
		/// <summary>
		/// Attaches a sub to a control's event by name. Controls that implement IEnhancedControl
		/// register the sub themselves. Any other object in htControls goes through the
		/// CEnhancedObject helper, which also receives the control's name so it can find the object
		/// again.
		/// </summary>
		private void AddRuntimeEvent(string name, string eventName, string subName)
		{
			if(htControls[name] is IEnhancedControl)
			{
				((IEnhancedControl)htControls[name]).AddRunTimeEvent(eventName, subName);
			}
			else
			{
				CEnhancedObject.AddRunTimeEvent(htControls[name], name, eventName, subName);
			}
		}
		/// <summary>
		/// Compares two values held as text, treating an empty string and "0" as equal in either
		/// order. Examples: ("", "0") and ("0", "") both give true, while ("00", "0") gives false
		/// because everything else is an ordinary ordinal string comparison.
		/// </summary>
		public bool CompareEqual(string lSide, string rSide)
		{
			if ((lSide == "" && rSide == "0") || (lSide == "0" && rSide == ""))
			{
				return true;
			}
			return lSide == rSide;
		}
		/// <summary>
		/// One-sided form of CompareEqual: only an empty left side matches a right side of "0". So
		/// ("", "0") is true but ("0", "") is false. __main_pane, __main_lock and
		/// __main_load_settings all test through this. As a result, an empty pane or mode argument
		/// behaves like "0", while an empty config line does not match "1".
		/// </summary>
		public bool LCompareEqual(string lSide, string rSide)
		{
			if (lSide == "" && rSide == "0")
			{
				return true;
			}
			return lSide == rSide;
		}
		/// <summary>
		/// Mirror of LCompareEqual: only a left side of "0" matches an empty right side. ("0", "")
		/// is true and ("", "0") is false; all other pairs use plain string equality.
		/// </summary>
		public bool RCompareEqual(string lSide, string rSide)
		{
			if (lSide == "0" && rSide == "")
			{
				return true;
			}
			return lSide == rSide;
		}
		/// <summary>
		/// Reports an exception raised inside a sub and returns true when the program is ending and
		/// false when it should carry on. It returns true either because quitting had already
		/// started or because the user chose No. The subs in this class call it from their catch
		/// blocks, then return "" whatever the result.
		/// </summary>
		public bool ShowError(Exception ex, string subName)
		{
			// Restores the normal cursor so the dialog is not shown under a wait cursor left by
			// the failing sub.
			Cursor.Current = Cursors.Default;
			// Once quitting has begun, later errors are not shown. This stops a chain of dialogs
			// from handlers that still fire while forms close.
			if (quitFlag)
			{
				return true;
			}
			// Stops every running timer in htControls before the modal box appears, so timer ticks
			// cannot run subs, or raise further error boxes, while the user decides. Only timers
			// that were enabled are remembered, so timers that were already off stay off
			// afterwards.
			System.Collections.ArrayList pausedTimers = new System.Collections.ArrayList();
			foreach (System.Collections.DictionaryEntry entry in htControls)
			{
				System.Windows.Forms.Timer timer = entry.Value as System.Windows.Forms.Timer;
				if (timer != null && timer.Enabled)
				{
					timer.Enabled = false;
					pausedTimers.Add(timer);
				}
			}
			// The text names the failing sub and the exception message and ends with a yes/no
			// question. The dialog's default button is Button1, which is Yes.
			string message = "An error occurred on sub " + subName + ".\r\n\r\n" + ex.Message + "\r\nContinue?";
			if (MessageBox.Show(message, "Basic4ppc", MessageBoxButtons.YesNo, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) == DialogResult.No)
			{
				// quitFlag is set before the main form closes, so any exception raised during
				// closing returns early from ShowError with no second dialog. When mainForm is
				// null nothing is closed here, and the caller only receives true.
				quitFlag = true;
				if (mainForm != null)
				{
					mainForm.Close();
				}
				return true;
			}
			// On Yes, restarts exactly the timers paused above and returns false so the caller
			// carries on.
			foreach (System.Windows.Forms.Timer timer in pausedTimers)
			{
				timer.Enabled = true;
			}
			return false;
		}
		/// <summary>
		/// Tears down all runtime resources: it marks the program as quitting, forgets the shown
		/// form, clears the object-to-name map, closes every open stream, then closes, stops and
		/// disposes the controls. After it runs, htControls and htStreams are empty, so no sub can
		/// look anything up by name.
		/// </summary>
		public void CloseProgram()
		{
			// Setting quitFlag first silences ShowError for any exception raised while the rest of
			// this teardown runs.
			quitFlag = true;
			shownForm = null;
			if (CEnhancedObject.htShemotAzamim != null)
			{
				CEnhancedObject.htShemotAzamim.Clear();
			}
			// Each stream is closed through IStream before the table is cleared. Clearing first
			// would drop the handles without closing their files.
			foreach (System.Collections.DictionaryEntry entry in htStreams)
			{
				((IStream)entry.Value).Close();
			}
			htStreams.Clear();
			// Secondary forms are closed, but the main form is skipped, since it may be the very
			// form whose closing led here. Timers are switched off before disposal so they cannot
			// tick into a half-destroyed program.
			foreach (System.Collections.DictionaryEntry entry in htControls)
			{
				object control = entry.Value;
				if (control is CEnhancedForm && control != (object)mainForm)
				{
					((CEnhancedForm)control).Close();
				}
				else if (control is System.Windows.Forms.Timer)
				{
					((System.Windows.Forms.Timer)control).Enabled = false;
				}
				// Disposal errors are swallowed on purpose, so a control that fails to dispose
				// does not stop cleanup of the controls after it.
				try
				{
					if (control is IDisposable)
					{
						((IDisposable)control).Dispose();
					}
				}
				catch
				{
				}
			}
			// The control table is cleared only after the loop, because changing a Hashtable while
			// enumerating it throws. A full collection then follows to free released bitmaps and
			// handles quickly.
			htControls.Clear();
			GC.Collect();
			Cursor.Current = Cursors.Default;
		}
		/// <summary>
		/// The exit paths in __main_menu2_click and __main_check_exit close this form when it is
		/// set. When it is null they call CloseProgram directly instead.
		/// </summary>
		public CEnhancedForm mainForm;
		/// <summary>
		/// The form passed to Application.Run at the end of the constructor. While it stays null no
		/// message loop starts.
		/// </summary>
		public CEnhancedForm shownForm = null;
		/// <summary>
		/// This field has the same name as its type, so calls such as
		/// CEnhancedObject.htShemotAzamim resolve through C#'s rule for a member named like its
		/// type. The object is created first in the constructor because later setup writes into its
		/// name map.
		/// </summary>
		public CEnhancedObject CEnhancedObject;
		public System.Collections.CaseInsensitiveComparer caseNotCompare;
		public System.Collections.Comparer caseCompare;
		public CCompareNumbers numbersCompare;
		/// <summary>
		/// Shared quit marker, set by CloseProgram and by a No answer in ShowError. While true,
		/// ShowError shows nothing and returns true.
		/// </summary>
		public bool quitFlag = false;
		/// <summary>
		/// The date and time format strings are filled in by the constructor as "MM/dd/yyyy" and
		/// "HH:mm".
		/// </summary>
		public string dateFormat;
		public string timeFormat;
		/// <summary>
		/// Performs the whole program start in a fixed order. It creates the helper objects, works
		/// out the program folder, publishes values in named thread slots, registers subs and
		/// builds controls, then creates the globals and runs the start sub. If a form has been set
		/// to show, it enters the message loop. Any exception along the way ends in a single error
		/// box and the constructor returns.
		/// </summary>
		public b4p(string[] args)
		{
			try
			{
				// CEnhancedObject and Other must exist before initialize. initialize loads every
				// bitmap through Other.GetBitmapFromResource, and _globals and __main_app_start
				// write into CEnhancedObject.htShemotAzamim.
				this.CEnhancedObject = new CEnhancedObject(this);
				Other = new Other(this);
				dateFormat = "MM/dd/yyyy";
				timeFormat = "HH:mm";
				// Records the thread that builds the UI, which is also the thread that later runs
				// the message loop.
				tdRunning = System.Threading.Thread.CurrentThread;
		// Takes the folder part of the executing assembly's code base, which __main_save_settings
		// and __main_load_settings combine with "config.dat".
		b4pdir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase);
		cPPC = "true";
		// When the folder still carries a file URI prefix, the five characters "file:" and any
		// leading backslashes are removed. For example, "file:\C:\App" becomes "C:\App". A path
		// without the prefix is kept unchanged.
		if (b4pdir.StartsWith("file:"))
		{
			b4pdir = b4pdir.Remove(0, 5).TrimStart('\\');
			// cPPC starts as "true" and becomes "false" only when the prefix was found and the OS
			// platform is not Windows CE. A path without the prefix therefore leaves it "true" on
			// any platform.
			if(System.Environment.OSVersion.Platform != PlatformID.WinCE)
			{
				cPPC = "false";
			}
		}
				// Publishes four values in named data slots of the current thread: the device flag
				// parsed from cPPC, an optimized flag, this instance and a numeric version. Code
				// running on this thread can read them back through GetNamedDataSlot with the same
				// names.
				System.Threading.Thread.SetData(System.Threading.Thread.GetNamedDataSlot("cPPC"), bool.Parse(cPPC));
				System.Threading.Thread.SetData(System.Threading.Thread.GetNamedDataSlot("optimized"), true);
				System.Threading.Thread.SetData(System.Threading.Thread.GetNamedDataSlot("b4p"), this);
				System.Threading.Thread.SetData(System.Threading.Thread.GetNamedDataSlot("version"), 6.90);
				var__main_args = args;
		// The order matters. initialize must create the controls and fill htSubs before _globals
		// registers the notifier. __main_app_start then needs both the controls (panels, checkbox,
		// forms) and __main_pwn, which it starts at its end.
		initialize();
				_globals();
		__main_app_start();
		// Application.Run is entered only if something has set shownForm during startup. Otherwise
		// the constructor returns and Main ends at once.
		if (shownForm != null)
		{
			Application.Run(shownForm);
		}
			}
			catch(Exception ex)
			{
				// Any failure during startup, including one inside initialize, shows one error box
				// with the exception message, and the program then ends with the constructor.
				MessageBox.Show("Error loading program.\n" + ex.Message, "Basic4ppc", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
			}
		}
		/// <summary>
		/// The transparency colour and the fore brush both start as violet.
		/// </summary>
		public Color transColor = Color.Violet;
		public SolidBrush foreBrush = new SolidBrush(Color.Violet);
		/// <summary>
		/// Maps each sub name, such as "__main_pane", to a delegate for that sub, so subs can be
		/// invoked by name with the matching delegate type del0, del1 or del2.
		/// </summary>
		public System.Collections.Hashtable htSubs = new System.Collections.Hashtable();
		/// <summary>
		/// Maps each control's name to the control object. The setup code adds every control under
		/// its name, and the error and shutdown code walks this table.
		/// </summary>
		public CHtControls htControls = new CHtControls();
		/// <summary>
		/// An ASCII encoder, a sender name that starts empty, and the random generator are shared
		/// runtime members.
		/// </summary>
		public ASCIIEncoding ae = new ASCIIEncoding();
		public string sender = "";
		/// <summary>
		/// Open file streams keyed by name. The settings subs add under "_main_c1" and remove the
		/// entry after closing. Because Hashtable.Add throws on a duplicate key, a second open
		/// under that key fails while the first is still present.
		/// </summary>
		public System.Collections.Hashtable htStreams = new System.Collections.Hashtable();
		private System.Random rnd = new System.Random();
		/// <summary>
		/// Creates the power-notification object and registers it under "__main_pwn". Before
		/// replacing it, a mapping left by an earlier run is removed from the name map, so the map
		/// never holds a stale object under that name. It returns "" like every sub here.
		/// </summary>
		private string _globals()
		{
			if(htControls["__main_pwn"] != null)
			{
				CEnhancedObject.htShemotAzamim.Remove(htControls["__main_pwn"]);
			}
			__main_pwn = new PowerNotify.PowerNotify();
			// Indexer assignment, unlike Add, replaces an existing entry instead of throwing, so
			// running this method again is allowed.
			htControls["__main_pwn"] = __main_pwn;
			CEnhancedObject.htShemotAzamim[__main_pwn] = "__main_pwn";
			// The Battery event goes to the shared CEnhancedObject.MetapelEruim handler rather
			// than straight to __main_pwn_battery. The notifier only starts raising events once
			// __main_app_start calls Start.
			__main_pwn.Battery += new System.EventHandler(CEnhancedObject.MetapelEruim) ;
			return "";
		}
		/// <summary>
		/// Program start sub. It creates the hardware object and the form helper and centres the
		/// text of labels 1 to 19. It puts all four sliding panels into their closed state,
		/// restores the saved exit setting, shows the main form and starts battery notifications.
		/// An exception at any step is reported through ShowError and skips the remaining steps.
		/// </summary>
		private string __main_app_start()
		{
			try
			{
				// Same replace-and-register pattern as for the notifier: drop any old name
				// mapping, create the object, then store it under its name in both tables.
				if (htControls["__main_hw"] != null) CEnhancedObject.htShemotAzamim.Remove(htControls["__main_hw"]); 
        __main_hw = new System.Hardware();
        htControls["__main_hw"] = __main_hw;
        CEnhancedObject.htShemotAzamim[__main_hw] = "__main_hw";
        if (htControls["__main_flb"] != null) CEnhancedObject.htShemotAzamim.Remove(htControls["__main_flb"]); 
        // The helper is built around the form found by
        // CEnhancedObject.GetControlStringOrRef("main", "Form1") and receives this instance as its
        // second argument.
        __main_flb = new FormLib.FormLib((System.Windows.Forms.Form)CEnhancedObject.GetControlStringOrRef("main", "Form1"), this);
        htControls["__main_flb"] = __main_flb;
        CEnhancedObject.htShemotAzamim[__main_flb] = "__main_flb";
        // Centres the text of every label from 1 to 19. These include labels on the main form,
        // labels inside the sliding panels and the large About label on form2.
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label1"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label2"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label3"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label4"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label5"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label6"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label7"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label8"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label9"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label10"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label11"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label12"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label13"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label14"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label15"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label16"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label17"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label18"), (int)__main_flb.alCenter);
        __main_flb.TextAlignment((System.Windows.Forms.Control)CEnhancedObject.GetControlStringOrRef("main", "label19"), (int)__main_flb.alCenter);
        // These calls are what give image buttons 10, 4, 5 and 1 their first bitmaps, because
        // initialize creates them without one. Each call also moves its panel to Top 640 and
        // unlocks the buttons. Removing any of them leaves that button blank until its panel is
        // toggled.
        __main_pane("1", "0");
        __main_pane("2", "0");
        __main_pane("3", "0");
        __main_pane("5", "0");
        // Settings load before the form is shown, so the exit checkbox already matches config.dat
        // when the user can first act.
        __main_load_settings();
        __main_form1.show();
        // Notifications start last, after every control that the battery sub writes to already
        // exists.
        __main_pwn.Start();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_app_start");return "";
			}
		}
		/// <summary>
		/// Shows the notifier's current battery percentage in the label along the main form, for
		/// example "Battery: 85%" when BatteryPercent is 85.
		/// </summary>
		private string __main_pwn_battery()
		{
			try
			{
        __main_label15.Text = "Battery: " + __main_pwn.BatteryPercent + "%";
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_pwn_battery");return "";
			}
		}
		/// <summary>
		/// Runs an external executable with no arguments, then lets __main_check_exit end the
		/// program when the exit setting is checked.
		/// </summary>
		private string __main_imagebutton1_buttonup()
		{
			try
			{
        this.Other.Shell("\\windows\\powerexe.exe", "");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton1_buttonup");return "";
			}
		}
		/// <summary>
		/// Runs an external executable with the argument "silent", then applies the exit setting.
		/// </summary>
		private string __main_imagebutton2_buttonup()
		{
			try
			{
        this.Other.Shell("PFSwitch.exe", "silent");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton2_buttonup");return "";
			}
		}
		/// <summary>
		/// Same executable as the previous button, with the argument "vibe", followed by the exit
		/// check.
		/// </summary>
		private string __main_imagebutton3_buttonup()
		{
			try
			{
        this.Other.Shell("PFSwitch.exe", "vibe");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton3_buttonup");return "";
			}
		}
		/// <summary>
		/// Toggles panel 2. Because Top is an integer, dividing by 1 leaves it unchanged and the
		/// text matches "640" only when the panel sits at its closed position. Example: Top 640
		/// calls __main_pane("2", "1") to open it, and Top 370 calls __main_pane("2", "0") to close
		/// it. This button does not run the exit check.
		/// </summary>
		private string __main_imagebutton4_buttonup()
		{
			try
			{
        if ((__main_panel2.Top / 1).ToString(b4p.cul) == "640") 
        { 
        __main_pane("2", "1");
        } 
        else
        { 
        __main_pane("2", "0");
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton4_buttonup");return "";
			}
		}
		/// <summary>
		/// Toggles panel 3 the same way, opening it when its Top reads "640" and closing it for any
		/// other value.
		/// </summary>
		private string __main_imagebutton5_buttonup()
		{
			try
			{
        if ((__main_panel3.Top / 1).ToString(b4p.cul) == "640") 
        { 
        __main_pane("3", "1");
        } 
        else 
        { 
        __main_pane("3", "0");
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton5_buttonup");return "";
			}
		}
		/// <summary>
		/// Exit menu: it closes the main form when one is recorded, otherwise it tears everything
		/// down with CloseProgram.
		/// </summary>
		private string __main_menu2_click()
		{
			try
			{
        if (this.mainForm != null) 
        { 
        this.mainForm.Close();
        } 
        else 
        { 
        CloseProgram();
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_menu2_click");return "";
			}
		}
		/// <summary>
		/// Runs an external executable with the argument "normal 100 100", slides panel 1 back down
		/// and unlocks the buttons, then applies the exit setting. The next two buttons do the same
		/// with "normal 60 60" and "normal 40 40".
		/// </summary>
		private string __main_imagebutton9_buttonup()
		{
			try
			{
        this.Other.Shell("PFSwitch.exe", "normal 100 100");
        __main_pane("1", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton9_buttonup");return "";
			}
		}
		private string __main_imagebutton8_buttonup()
		{
			try
			{
        this.Other.Shell("PFSwitch.exe", "normal 60 60");
        __main_pane("1", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton8_buttonup");return "";
			}
		}
		private string __main_imagebutton6_buttonup()
		{
			try
			{
        this.Other.Shell("PFSwitch.exe", "normal 40 40");
        __main_pane("1", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton6_buttonup");return "";
			}
		}
		/// <summary>
		/// Toggles panel 1: a Top of "640" opens it and any other value closes it, with the same
		/// string test as the other toggles.
		/// </summary>
		private string __main_imagebutton10_buttonup()
		{
			try
			{
        if ((__main_panel1.Top / 1).ToString(b4p.cul) == "640") 
        { 
        __main_pane("1", "1");
        } 
        else 
        { 
        __main_pane("1", "0");
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton10_buttonup");return "";
			}
		}
		/// <summary>
		/// Sets the hardware Bluetooth mode to 1 only when the current mode's text is not already
		/// "1", then closes panel 2 and runs the exit check.
		/// </summary>
		private string __main_imagebutton11_buttonup()
		{
			try
			{
        if ((__main_hw.BluetoothMode).ToString(b4p.cul) != "1") 
        { 
        __main_hw.BluetoothMode = 1;
        } 
        __main_pane("2", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton11_buttonup");return "";
			}
		}
		/// <summary>
		/// Same pattern with mode 2: it assigns the mode only when it differs, closes panel 2 and
		/// runs the exit check.
		/// </summary>
		private string __main_imagebutton12_buttonup()
		{
			try
			{
        if ((__main_hw.BluetoothMode).ToString(b4p.cul) != "2") 
        { 
        __main_hw.BluetoothMode = 2;
        } 
        __main_pane("2", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton12_buttonup");return "";
			}
		}
		/// <summary>
		/// Runs an external executable with no arguments, closes panel 3 and applies the exit
		/// setting.
		/// </summary>
		private string __main_imagebutton7_buttonup()
		{
			try
			{
        this.Other.Shell("ToggleWifi.exe", "");
        __main_pane("3", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton7_buttonup");return "";
			}
		}
		/// <summary>
		/// Runs a different external executable from the Windows folder, then closes panel 3 and
		/// applies the exit setting.
		/// </summary>
		private string __main_imagebutton13_buttonup()
		{
			try
			{
        this.Other.Shell("\\Windows\\WifiNetwork.exe", "");
        __main_pane("3", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton13_buttonup");return "";
			}
		}
		/// <summary>
		/// Opens or closes one sliding panel, given the panel number p ("1", "2", "3" or "5") and
		/// the state w ("1" opens, "0" closes). It moves the panel, swaps the toggle button's
		/// picture for the matching image from form2, and sets which buttons stay usable. For
		/// example, pane("2", "1") puts panel 2 at 370 and the strip panel 4 at 350. It gives
		/// button 4 the bitmap of bt1 and calls __main_lock("4").
		/// </summary>
		private string __main_pane(string var__main_p, string var__main_w)
		{
			try
			{
        // Every panel is snapped back to the left edge on every call, whatever p names.
        __main_panel1.Left = 0;
        __main_panel2.Left = 0;
        __main_panel3.Left = 0;
        __main_panel5.Left = 0;
        // Panel 4 is a thin strip that moves with the state alone: 350 when opening any panel and
        // 640 otherwise. Because LCompareEqual lets an empty w count as "0", pane(p, "") behaves
        // as a close.
        if (LCompareEqual(var__main_w, "1")) 
        { 
        __main_panel4.Top = 350;
        } 
        else 
        { 
        __main_panel4.Top = 640;
        }
        // Each pair of tests handles one panel and state. A p or w outside the listed values moves
        // no panel, though the strip above and the unlock below still react to w.
        if (LCompareEqual(var__main_p, "1") && LCompareEqual(var__main_w, "1")) 
        { 
        __main_panel1.Top = 370;
        // A new Bitmap is built from the hidden source image on form2 and passed through
        // Other.GetBitmapFromString before it becomes the button picture. The open state takes the
        // images ending in 1 and the closed state the ones ending in 0.
        __main_imagebutton10.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_sound1.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "1") && LCompareEqual(var__main_w, "0")) 
        { 
        __main_panel1.Top = 640;
        __main_imagebutton10.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_sound0.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "2") && LCompareEqual(var__main_w, "1")) 
        { 
        __main_panel2.Top = 370;
        __main_imagebutton4.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_bt1.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "2") && LCompareEqual(var__main_w, "0")) 
        { 
        __main_panel2.Top = 640;
        __main_imagebutton4.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_bt0.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "3") && LCompareEqual(var__main_w, "1")) 
        { 
        __main_panel3.Top = 370;
        __main_imagebutton5.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_wifi1.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "3") && LCompareEqual(var__main_w, "0")) 
        { 
        __main_panel3.Top = 640;
        __main_imagebutton5.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_wifi0.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "5") && LCompareEqual(var__main_w, "1")) 
        { 
        __main_panel5.Top = 370;
        __main_imagebutton1.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_bl1.MyBitmap));
        } 
        if (LCompareEqual(var__main_p, "5") && LCompareEqual(var__main_w, "0")) 
        { 
        __main_panel5.Top = 640;
        __main_imagebutton1.MyBitmap = this.Other.GetBitmapFromString(new Bitmap(__main_bl0.MyBitmap));
        } 
        // Closing always re-enables all six buttons handled by lock and unlock, whichever panel
        // was closed.
        if (LCompareEqual(var__main_w, "0")) 
        { 
        __main_unlock();
        } 
        // Opening panel 1, 2 or 3 locks the other buttons through codes "10", "4" and "5", which
        // are the numbers of the toggle buttons left enabled. Opening panel 5 matches none of
        // these branches, so no button is disabled.
        if (LCompareEqual(var__main_w, "1") && LCompareEqual(var__main_p, "1")) 
        { 
        __main_lock("10");
        } 
        else
        { 
        if (LCompareEqual(var__main_w, "1") && LCompareEqual(var__main_p, "2")) 
        { 
        __main_lock("4");
        } 
        else
        { 
        if (LCompareEqual(var__main_w, "1") && LCompareEqual(var__main_p, "3")) 
        { 
        __main_lock("5");
        } 
        }
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_pane");return "";
			}
		}
		/// <summary>
		/// Disables the main-form buttons except the toggle named by the code. "5" leaves image
		/// button 5 usable, "4" leaves image button 4, and "10" leaves image button 10. With one
		/// panel open, only its own toggle can then be pressed, so two panels cannot be open
		/// together. Any other code disables nothing.
		/// </summary>
		private string __main_lock(string var__main_w)
		{
			try
			{
        if (LCompareEqual(var__main_w, "5")) 
        { 
        // bool.Parse on "false" after lower-casing gives plain false. The matching "true" lines in
        // __main_unlock give true the same way.
        __main_imagebutton1.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton2.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton3.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton4.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton10.Enabled = bool.Parse("false".ToLower(b4p.cul));
        } 
        else
        { 
        if (LCompareEqual(var__main_w, "4")) 
        { 
        __main_imagebutton1.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton2.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton3.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton5.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton10.Enabled = bool.Parse("false".ToLower(b4p.cul));
        } 
        else 
        { 
        if (LCompareEqual(var__main_w, "10")) 
        { 
        __main_imagebutton1.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton2.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton3.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton4.Enabled = bool.Parse("false".ToLower(b4p.cul));
        __main_imagebutton5.Enabled = bool.Parse("false".ToLower(b4p.cul));
        }
        }
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_lock");return "";
			}
		}
		/// <summary>
		/// Re-enables image buttons 1 to 5 and 10, the same set that the lock codes disable, so any
		/// earlier lock is fully undone.
		/// </summary>
		private string __main_unlock()
		{
			try
			{
        __main_imagebutton1.Enabled = bool.Parse("true".ToLower(b4p.cul));
        __main_imagebutton2.Enabled = bool.Parse("true".ToLower(b4p.cul));
        __main_imagebutton3.Enabled = bool.Parse("true".ToLower(b4p.cul));
        __main_imagebutton4.Enabled = bool.Parse("true".ToLower(b4p.cul));
        __main_imagebutton5.Enabled = bool.Parse("true".ToLower(b4p.cul));
        __main_imagebutton10.Enabled = bool.Parse("true".ToLower(b4p.cul));
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_unlock");return "";
			}
		}
		/// <summary>
		/// Sets the Bluetooth mode to 0 unconditionally, unlike buttons 11 and 12, then closes
		/// panel 2 and runs the exit check.
		/// </summary>
		private string __main_imagebutton14_buttonup()
		{
			try
			{
        __main_hw.BluetoothMode = 0;
        __main_pane("2", "0");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton14_buttonup");return "";
			}
		}
		/// <summary>
		/// Closing the main form stops battery notifications, so no battery event reaches a label
		/// that is going away.
		/// </summary>
		private string __main_form1_close()
		{
			try
			{
        __main_pwn.Stop();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_form1_close");return "";
			}
		}
		/// <summary>
		/// Builds the About text line by line and shows it in the full-size label on form2. Each
		/// line, including the blank spacer lines, ends with character 10 followed by character 13,
		/// in that order. The text is rebuilt from empty on every call, so repeated clicks do not
		/// grow it.
		/// </summary>
		private string __main_menu5_click()
		{
			string var__main_About;
			try
			{
        var__main_About = "";
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "Profile Changer version 1.4" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "Copyright by Sample Author" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "http://profile-author.example" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "for the phone profiles I'm using the PFSwitch utility" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "ProFile Switch utility (PFSwitch.exe) is Copyrighted by sample-user" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "http://forum.xda-developers.com/showthread.php?t=588774" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "for the Wireless connection I'm using the ToggleWifi.exe" + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        var__main_About = var__main_About + "I dont know the author to give credits, sorry..." + ((char)(10)).ToString(b4p.cul) + ((char)(13)).ToString(b4p.cul); 
        // The text is assigned before form2 is shown, so the form never appears with stale or
        // empty content.
        __main_label19.Text = var__main_About;
        __main_form2.show();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_menu5_click");return "";
			}
		}
		/// <summary>
		/// Runs an external executable from the Windows folder with no arguments and does not apply
		/// the exit setting.
		/// </summary>
		private string __main_menu3_click()
		{
			try
			{
        this.Other.Shell("\\Windows\\CommManager.exe", "");
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_menu3_click");return "";
			}
		}
		/// <summary>
		/// Same action as image button 1, but for the button inside panel 5: it runs the same
		/// executable, then applies the exit setting.
		/// </summary>
		private string __main_imagebutton17_buttonup()
		{
			try
			{
        this.Other.Shell("\\windows\\powerexe.exe", "");
        __main_check_exit();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_imagebutton17_buttonup");return "";
			}
		}
		/// <summary>
		/// Close menu of the About form.
		/// </summary>
		private string __main_menu6_click()
		{
			try
			{
        __main_form2.close();
				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_menu6_click");return "";
			}
		}
		/// <summary>
		/// Writes the exit checkbox to config.dat in the program folder as a single line, "1" when
		/// checked and "0" otherwise. The file is overwritten each time, because the writer is
		/// opened with append set to false, and it uses ASCII encoding.
		/// </summary>
		private string __main_save_settings()
		{
			try
			{
        // The writer is registered under "_main_c1" in htStreams, so CloseProgram can close it if
        // the program ends. Hashtable.Add throws if that key is still present from an earlier
        // open.
        htStreams.Add("_main_c1", new CStreamWriter((System.IO.Path.Combine(b4pdir, "config.dat")), false, System.Text.Encoding.ASCII));
        // Checked.ToString() gives "True" or "False", and lower-casing with the fixed culture
        // makes the comparison with "true" exact.
        if (__main_checkbox1.Checked.ToString(b4p.cul).ToLower(b4p.cul) == "true") 
        { 
        ((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("1");
        } 
        else 
        { 
        ((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("0");
        } 
        // Closing, removing the key and collecting frees the file handle and the "_main_c1" name
        // for the next save or load.
        if (htStreams.Contains("_main_c1")) 
        { 
        ((IStream)htStreams["_main_c1"]).Close();
        htStreams.Remove("_main_c1");
        GC.Collect();
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_save_settings");return "";
			}
		}
		private string __main_load_settings()
		{
			string var__main_conf; 
			try
			{
        var__main_conf = "";
        // File.Exists returns a bool, which is turned into text and compared with "true", the same
        // pattern as the checkbox tests.
        if (System.IO.File.Exists((System.IO.Path.Combine(b4pdir, "config.dat"))).ToString(b4p.cul).ToLower(b4p.cul) == "true") 
        { 
        htStreams.Add("_main_c1", new CStreamReader((System.IO.Path.Combine(b4pdir, "config.dat")), System.Text.Encoding.ASCII));
        string c1_rlLine;
        c1_rlLine = ((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine();
        // ReadLine returns null at end of file, and the marker "@eof@" replaces it so the
        // comparison below has a non-null string to test.
        var__main_conf = c1_rlLine == null ? "@eof@" : c1_rlLine;
        if (htStreams.Contains("_main_c1")) 
        { 
        ((IStream)htStreams["_main_c1"]).Close();
        htStreams.Remove("_main_c1");
        GC.Collect();
        } 
        } 
        if (LCompareEqual(var__main_conf, "1")) 
        { 
        __main_checkbox1.Checked = bool.Parse("true".ToLower(b4p.cul));
        } 
        else 
        { 
        __main_checkbox1.Checked = bool.Parse("false".ToLower(b4p.cul));
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_load_settings");return "";
			}
		}
		/// <summary>
		/// Settings Close menu: it saves the checkbox to config.dat first, then closes form3, so
		/// the setting is written every time the form is left this way.
		/// </summary>
		private string __main_menu7_click()
		{
			try
			{
        __main_save_settings();
        __main_form3.close();

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_menu7_click");return "";
			}
		}
		/// <summary>
		/// Ends the program after an action when the "Exit after profile change" box is ticked. It
		/// closes the main form when one is recorded, otherwise it calls CloseProgram. When
		/// unticked it returns without effect. The action buttons call it after their work, while
		/// the panel toggles do not.
		/// </summary>
		private string __main_check_exit()
		{
			try
			{
        if ((__main_checkbox1.Checked.ToString(b4p.cul).ToLower(b4p.cul) == "true")) 
        { 
        if (this.mainForm != null) 
        { 
        this.mainForm.Close();
        } 
        else 
        { 
        CloseProgram();
        } 
        // Returns straight after requesting the close, so nothing else in this sub runs against
        // controls that may already be disposed.
        return "";
        } 

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_check_exit");return "";
			}
		}
		/// <summary>
		/// Shows the Settings form that holds the exit checkbox.
		/// </summary>
		private string __main_menu8_click()
		{
			try
			{
        __main_form3.show();

				return "";
			}
			catch(Exception e_r_r_o_r_)
			{
				ShowError(e_r_r_o_r_, "_main_menu8_click");return "";
			}
		}
		/// <summary>
		/// Program folder worked out in the constructor. It is the base for the config.dat path.
		/// </summary>
		public string b4pdir;
		/// <summary>
		/// Static text form of the device flag, "true" or "false". The constructor sets it and also
		/// stores its parsed bool value in the "cPPC" thread slot.
		/// </summary>
		public static string cPPC;
		public System.Threading.Thread tdRunning;
		public System.Exception lastError;
		/// <summary>
		/// Helper used for running external executables, loading bitmaps from resources and
		/// converting bitmaps. The constructor creates it before initialize.
		/// </summary>
		private Other  Other;
		private string[] var__main_args;
		private object[] localVars;
		/// <summary>
		/// Delegate shapes by argument count, all taking and returning strings. initialize uses
		/// del0 for subs with no arguments, del1 for __main_lock and del2 for __main_pane.
		/// </summary>
		public delegate string del0();
public delegate string del1(string a);
public delegate string del2(string a, string b);
public delegate string del3(string a, string b, string c);
		/// <summary>
		/// Registers every sub in htSubs by name, then creates all forms, images, panels, labels,
		/// buttons, menus and the checkbox. Each control is named, placed in pixels, added to its
		/// parent's Controls and stored in htControls under the same name. Parents are created
		/// before their children, and form2 with its source images comes first. Because both tables
		/// use Add, a repeated name throws and aborts startup.
		/// </summary>
		private void initialize()
		{
	htSubs.Add("__main_menu8_click", new Dbasic.b4p.del0(__main_menu8_click));
	htSubs.Add("__main_check_exit", new Dbasic.b4p.del0(__main_check_exit));
	htSubs.Add("__main_menu7_click", new Dbasic.b4p.del0(__main_menu7_click));
	htSubs.Add("__main_load_settings", new Dbasic.b4p.del0(__main_load_settings));
	htSubs.Add("__main_save_settings", new Dbasic.b4p.del0(__main_save_settings));
	htSubs.Add("__main_menu6_click", new Dbasic.b4p.del0(__main_menu6_click));
	htSubs.Add("__main_imagebutton17_buttonup", new Dbasic.b4p.del0(__main_imagebutton17_buttonup));
	htSubs.Add("__main_menu3_click", new Dbasic.b4p.del0(__main_menu3_click));
	htSubs.Add("__main_menu5_click", new Dbasic.b4p.del0(__main_menu5_click));
	htSubs.Add("__main_form1_close", new Dbasic.b4p.del0(__main_form1_close));
	htSubs.Add("__main_imagebutton14_buttonup", new Dbasic.b4p.del0(__main_imagebutton14_buttonup));
	htSubs.Add("__main_unlock", new Dbasic.b4p.del0(__main_unlock));
	// __main_lock takes one string and __main_pane two, so they are stored as del1 and del2. A
	// caller looking them up by name must cast to the matching delegate type.
	htSubs.Add("__main_lock", new Dbasic.b4p.del1(__main_lock));
	htSubs.Add("__main_pane", new Dbasic.b4p.del2(__main_pane));
	htSubs.Add("__main_imagebutton13_buttonup", new Dbasic.b4p.del0(__main_imagebutton13_buttonup));
	htSubs.Add("__main_imagebutton7_buttonup", new Dbasic.b4p.del0(__main_imagebutton7_buttonup));
	htSubs.Add("__main_imagebutton12_buttonup", new Dbasic.b4p.del0(__main_imagebutton12_buttonup));
	htSubs.Add("__main_imagebutton11_buttonup", new Dbasic.b4p.del0(__main_imagebutton11_buttonup));
	htSubs.Add("__main_imagebutton10_buttonup", new Dbasic.b4p.del0(__main_imagebutton10_buttonup));
	htSubs.Add("__main_imagebutton6_buttonup", new Dbasic.b4p.del0(__main_imagebutton6_buttonup));
	htSubs.Add("__main_imagebutton8_buttonup", new Dbasic.b4p.del0(__main_imagebutton8_buttonup));
	htSubs.Add("__main_imagebutton9_buttonup", new Dbasic.b4p.del0(__main_imagebutton9_buttonup));
	htSubs.Add("__main_menu2_click", new Dbasic.b4p.del0(__main_menu2_click));
	htSubs.Add("__main_imagebutton5_buttonup", new Dbasic.b4p.del0(__main_imagebutton5_buttonup));
	htSubs.Add("__main_imagebutton4_buttonup", new Dbasic.b4p.del0(__main_imagebutton4_buttonup));
	htSubs.Add("__main_imagebutton3_buttonup", new Dbasic.b4p.del0(__main_imagebutton3_buttonup));
	htSubs.Add("__main_imagebutton2_buttonup", new Dbasic.b4p.del0(__main_imagebutton2_buttonup));
	htSubs.Add("__main_imagebutton1_buttonup", new Dbasic.b4p.del0(__main_imagebutton1_buttonup));
	htSubs.Add("__main_pwn_battery", new Dbasic.b4p.del0(__main_pwn_battery));
	htSubs.Add("__main_app_start", new Dbasic.b4p.del0(__main_app_start));
		// Form2 is the About form. It is created first because it also hosts the images that
		// __main_pane copies into the toggle buttons.
		__main_form2 = new Dbasic.EnhancedControls.CEnhancedForm(this);
            __main_form2.name = "__main_form2";
            __main_form2.Text = "About";
            __main_form2.BackColor = System.Drawing.Color.FromArgb(-2302756);
            // The form's background is painted once here with its own BackColor over the full size
            // it has at this point.
            __main_form2.graphics.FillRectangle(new SolidBrush(__main_form2.BackColor), 0, 0, __main_form2.Width, __main_form2.Height);
            __main_form2.AddEvents();
            htControls.Add("__main_form2", __main_form2);


		// A label covering most of the About form, starting empty. __main_menu5_click fills it
		// with the About text before form2 is shown.
		__main_label19 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label19.name = "__main_label19";
            __main_label19.Left = 0;
            __main_label19.Top = 0;
            __main_label19.Width = 480;
            __main_label19.Height = 590;
            __main_label19.Text = "";
            __main_label19.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label19.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label19.MyEnabled = true;
            __main_label19.Visible = true;
            __main_label19.Transparent = false;
            __main_label19.Font = new System.Drawing.Font(__main_label19.Font.Name, 10.0f, __main_label19.Font.Style);
            __main_form2.Controls.Add(__main_label19);
            htControls.Add("__main_label19", __main_label19);


		// The images on form2 are bitmap sources: __main_pane copies bl1 and bl0 into image button
		// 1 when panel 5 opens or closes. The sound, wifi and bt pairs below serve buttons 10, 5
		// and 4 the same way.
		__main_bl1 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_bl1.name = "__main_bl1";
            __main_bl1.Left = 305;
            __main_bl1.Top = 145;
            __main_bl1.Width = 130;
            __main_bl1.Height = 130;
            __main_bl1.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_bl1.Enabled = true;
            __main_bl1.Visible = true;
            __main_bl1.MyImageMode = "cCenterImage";
            __main_bl1.MyBitmap = Other.GetBitmapFromResource("b4p.i_BLh.jpg"); 
            __main_bl1.AddEvents();
            __main_form2.Controls.Add(__main_bl1);
            htControls.Add("__main_bl1", __main_bl1);


            		__main_bl0 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_bl0.name = "__main_bl0";
            __main_bl0.Left = 305;
            __main_bl0.Top = 10;
            __main_bl0.Width = 130;
            __main_bl0.Height = 130;
            __main_bl0.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_bl0.Enabled = true;
            __main_bl0.Visible = true;
            __main_bl0.MyImageMode = "cCenterImage";
            __main_bl0.MyBitmap = Other.GetBitmapFromResource("b4p.i_BLn.jpg"); 
            __main_bl0.AddEvents();
            __main_form2.Controls.Add(__main_bl0);
            htControls.Add("__main_bl0", __main_bl0);


            		// The sound pair feeds image button 10, which toggles panel 1: sound1 is used
            		// while the panel is open and sound0 while it is closed.
            		__main_sound1 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_sound1.name = "__main_sound1";
            __main_sound1.Left = 145;
            __main_sound1.Top = 270;
            __main_sound1.Width = 130;
            __main_sound1.Height = 130;
            __main_sound1.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_sound1.Enabled = true;
            __main_sound1.Visible = true;
            __main_sound1.MyImageMode = "cCenterImage";
            __main_sound1.MyBitmap = Other.GetBitmapFromResource("b4p.i_SOUNDh.jpg"); 
            __main_sound1.AddEvents();
            __main_form2.Controls.Add(__main_sound1);
            htControls.Add("__main_sound1", __main_sound1);


            		__main_sound0 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_sound0.name = "__main_sound0";
            __main_sound0.Left = 10;
            __main_sound0.Top = 270;
            __main_sound0.Width = 130;
            __main_sound0.Height = 130;
            __main_sound0.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_sound0.Enabled = true;
            __main_sound0.Visible = true;
            __main_sound0.MyImageMode = "cCenterImage";
            __main_sound0.MyBitmap = Other.GetBitmapFromResource("b4p.i_SOUND.jpg"); 
            __main_sound0.AddEvents();
            __main_form2.Controls.Add(__main_sound0);
            htControls.Add("__main_sound0", __main_sound0);


            		// The wifi pair feeds image button 5, which toggles panel 3. wifi1 is used for
            		// the open state and wifi0 for the closed state.
            		__main_wifi1 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_wifi1.name = "__main_wifi1";
            __main_wifi1.Left = 145;
            __main_wifi1.Top = 140;
            __main_wifi1.Width = 130;
            __main_wifi1.Height = 130;
            __main_wifi1.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_wifi1.Enabled = true;
            __main_wifi1.Visible = true;
            __main_wifi1.MyImageMode = "cCenterImage";
            __main_wifi1.MyBitmap = Other.GetBitmapFromResource("b4p.i_WIFIh.jpg"); 
            __main_wifi1.AddEvents();
            __main_form2.Controls.Add(__main_wifi1);
            htControls.Add("__main_wifi1", __main_wifi1);


            		__main_wifi0 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_wifi0.name = "__main_wifi0";
            __main_wifi0.Left = 10;
            __main_wifi0.Top = 140;
            __main_wifi0.Width = 130;
            __main_wifi0.Height = 130;
            __main_wifi0.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_wifi0.Enabled = true;
            __main_wifi0.Visible = true;
            __main_wifi0.MyImageMode = "cCenterImage";
            __main_wifi0.MyBitmap = Other.GetBitmapFromResource("b4p.i_WIFI.jpg"); 
            __main_wifi0.AddEvents();
            __main_form2.Controls.Add(__main_wifi0);
            htControls.Add("__main_wifi0", __main_wifi0);


            		// The bt pair feeds image button 4, which toggles panel 2. bt1 is used for the
            		// open state and bt0 for the closed state.
            		__main_bt1 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_bt1.name = "__main_bt1";
            __main_bt1.Left = 145;
            __main_bt1.Top = 5;
            __main_bt1.Width = 130;
            __main_bt1.Height = 130;
            __main_bt1.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_bt1.Enabled = true;
            __main_bt1.Visible = true;
            __main_bt1.MyImageMode = "cCenterImage";
            __main_bt1.MyBitmap = Other.GetBitmapFromResource("b4p.i_BTh.jpg"); 
            __main_bt1.AddEvents();
            __main_form2.Controls.Add(__main_bt1);
            htControls.Add("__main_bt1", __main_bt1);


            		__main_bt0 = new Dbasic.EnhancedControls.CEnhancedImage(this);
            __main_bt0.name = "__main_bt0";
            __main_bt0.Left = 10;
            __main_bt0.Top = 5;
            __main_bt0.Width = 130;
            __main_bt0.Height = 130;
            __main_bt0.BackColor = System.Drawing.Color.FromArgb(-657956);
            __main_bt0.Enabled = true;
            __main_bt0.Visible = true;
            __main_bt0.MyImageMode = "cCenterImage";
            __main_bt0.MyBitmap = Other.GetBitmapFromResource("b4p.i_BT.jpg"); 
            __main_bt0.AddEvents();
            __main_form2.Controls.Add(__main_bt0);
            htControls.Add("__main_bt0", __main_bt0);


            		// Close menu attached to form2 by name, so form2 must already be in htControls
            		// when this runs.
            		__main_menu6 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu6.name = "__main_menu6";
            __main_menu6.Text = "Close";
            __main_menu6.Enabled = true;
            __main_menu6.Checked = false;
            __main_menu6.AddToObject("__main_form2");
            __main_menu6.AddEvents();
            htControls.Add("__main_menu6", __main_menu6);


		// Main form that hosts the sliding panels, the direct action buttons, the battery label
		// and the Exit and Menu menus. It is the form that __main_app_start shows.
		__main_form1 = new Dbasic.EnhancedControls.CEnhancedForm(this);
            __main_form1.name = "__main_form1";
            __main_form1.Text = "Profile Launcher";
            __main_form1.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_form1.graphics.FillRectangle(new SolidBrush(__main_form1.BackColor), 0, 0, __main_form1.Width, __main_form1.Height);
            __main_form1.AddEvents();
            htControls.Add("__main_form1", __main_form1);


		// Panel 5 starts at Top 640, the closed position, like every sliding panel. __main_pane
		// raises it to 370 to open it.
		__main_panel5 = new Dbasic.EnhancedControls.CEnhancedPanel(this);
            __main_panel5.name = "__main_panel5";
            __main_panel5.Left = 0;
            __main_panel5.Top = 640;
            __main_panel5.Width = 480;
            __main_panel5.Height = 165;
            __main_panel5.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_panel5.Enabled = true;
            __main_panel5.Visible = true;
            __main_panel5.AddEvents();
            __main_form1.Controls.Add(__main_panel5);
            htControls.Add("__main_panel5", __main_panel5);


		// Labels inside a panel are added to that panel's Controls, so their coordinates are
		// relative to the panel and they move with it.
		__main_label18 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label18.name = "__main_label18";
            __main_label18.Left = 340;
            __main_label18.Top = 130;
            __main_label18.Width = 130;
            __main_label18.Height = 30;
            __main_label18.Text = "Power Settings";
            __main_label18.BackColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label18.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label18.MyEnabled = true;
            __main_label18.Visible = true;
            __main_label18.Transparent = true;
            __main_label18.Font = new System.Drawing.Font(__main_label18.Font.Name, 9.0f, __main_label18.Font.Style);
            __main_panel5.Controls.Add(__main_label18);
            htControls.Add("__main_label18", __main_label18);


		// Action button inside panel 5. Its sub runs the same executable as image button 1 and
		// then applies the exit setting.
		__main_imagebutton17 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton17.name = "__main_imagebutton17";
            __main_imagebutton17.Left = 340;
            __main_imagebutton17.Top = 0;
            __main_imagebutton17.Width = 130;
            __main_imagebutton17.Height = 130;
            __main_imagebutton17.Text = "";
            __main_imagebutton17.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton17.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton17.imageMode = "cCenterImage";
            __main_imagebutton17.Transparent = false;
            __main_imagebutton17.Enabled = true;
            __main_imagebutton17.Visible = true;
            __main_imagebutton17.MyBitmap = Other.GetBitmapFromResource("b4p.i_BLo.jpg"); 
            __main_imagebutton17.Font = new System.Drawing.Font(__main_imagebutton17.Font.Name, 9.0f, __main_imagebutton17.Font.Style);
            __main_imagebutton17.AddEvents();
            __main_panel5.Controls.Add(__main_imagebutton17);
            htControls.Add("__main_imagebutton17", __main_imagebutton17);


		__main_imagebutton16 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton16.name = "__main_imagebutton16";
            __main_imagebutton16.Left = 10;
            __main_imagebutton16.Top = 0;
            __main_imagebutton16.Width = 130;
            __main_imagebutton16.Height = 130;
            __main_imagebutton16.Text = "";
            __main_imagebutton16.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton16.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton16.imageMode = "cCenterImage";
            __main_imagebutton16.Transparent = false;
            __main_imagebutton16.Enabled = true;
            __main_imagebutton16.Visible = true;
            __main_imagebutton16.MyBitmap = Other.GetBitmapFromResource("b4p.i_BLn.jpg"); 
            __main_imagebutton16.Font = new System.Drawing.Font(__main_imagebutton16.Font.Name, 9.0f, __main_imagebutton16.Font.Style);
            __main_imagebutton16.AddEvents();
            __main_panel5.Controls.Add(__main_imagebutton16);
            htControls.Add("__main_imagebutton16", __main_imagebutton16);


		__main_imagebutton15 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton15.name = "__main_imagebutton15";
            __main_imagebutton15.Left = 175;
            __main_imagebutton15.Top = 0;
            __main_imagebutton15.Width = 130;
            __main_imagebutton15.Height = 130;
            __main_imagebutton15.Text = "";
            __main_imagebutton15.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton15.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton15.imageMode = "cCenterImage";
            __main_imagebutton15.Transparent = false;
            __main_imagebutton15.Enabled = true;
            __main_imagebutton15.Visible = true;
            __main_imagebutton15.MyBitmap = Other.GetBitmapFromResource("b4p.i_BLh.jpg"); 
            __main_imagebutton15.Font = new System.Drawing.Font(__main_imagebutton15.Font.Name, 9.0f, __main_imagebutton15.Font.Style);
            __main_imagebutton15.AddEvents();
            __main_panel5.Controls.Add(__main_imagebutton15);
            htControls.Add("__main_imagebutton15", __main_imagebutton15);


		__main_label17 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label17.name = "__main_label17";
            __main_label17.Left = 10;
            __main_label17.Top = 130;
            __main_label17.Width = 130;
            __main_label17.Height = 30;
            __main_label17.Text = "Normal";
            __main_label17.BackColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label17.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label17.MyEnabled = true;
            __main_label17.Visible = true;
            __main_label17.Transparent = true;
            __main_label17.Font = new System.Drawing.Font(__main_label17.Font.Name, 9.0f, __main_label17.Font.Style);
            __main_panel5.Controls.Add(__main_label17);
            htControls.Add("__main_label17", __main_label17);


		__main_label16 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label16.name = "__main_label16";
            __main_label16.Left = 175;
            __main_label16.Top = 130;
            __main_label16.Width = 130;
            __main_label16.Height = 30;
            __main_label16.Text = "Stay On";
            __main_label16.BackColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label16.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label16.MyEnabled = true;
            __main_label16.Visible = true;
            __main_label16.Transparent = true;
            __main_label16.Font = new System.Drawing.Font(__main_label16.Font.Name, 9.0f, __main_label16.Font.Style);
            __main_panel5.Controls.Add(__main_label16);
            htControls.Add("__main_label16", __main_label16);


		// Panel 4 is a 2-pixel strip, not a content panel. __main_pane moves it to 350 while any
		// panel is open and back to 640 otherwise.
		__main_panel4 = new Dbasic.EnhancedControls.CEnhancedPanel(this);
            __main_panel4.name = "__main_panel4";
            __main_panel4.Left = 0;
            __main_panel4.Top = 640;
            __main_panel4.Width = 480;
            __main_panel4.Height = 2;
            __main_panel4.BackColor = System.Drawing.Color.FromArgb(-4144960);
            __main_panel4.Enabled = true;
            __main_panel4.Visible = true;
            __main_panel4.AddEvents();
            __main_form1.Controls.Add(__main_panel4);
            htControls.Add("__main_panel4", __main_panel4);


		// Captions for the bottom row of main-form buttons, placed just below them at Top 305.
		__main_label6 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label6.name = "__main_label6";
            __main_label6.Left = 340;
            __main_label6.Top = 305;
            __main_label6.Width = 130;
            __main_label6.Height = 30;
            __main_label6.Text = "Backlight";
            __main_label6.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label6.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label6.MyEnabled = true;
            __main_label6.Visible = true;
            __main_label6.Transparent = false;
            __main_label6.Font = new System.Drawing.Font(__main_label6.Font.Name, 9.0f, __main_label6.Font.Style);
            __main_form1.Controls.Add(__main_label6);
            htControls.Add("__main_label6", __main_label6);


		__main_label5 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label5.name = "__main_label5";
            __main_label5.Left = 175;
            __main_label5.Top = 305;
            __main_label5.Width = 130;
            __main_label5.Height = 30;
            __main_label5.Text = "Wi-Fi";
            __main_label5.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label5.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label5.MyEnabled = true;
            __main_label5.Visible = true;
            __main_label5.Transparent = false;
            __main_label5.Font = new System.Drawing.Font(__main_label5.Font.Name, 9.0f, __main_label5.Font.Style);
            __main_form1.Controls.Add(__main_label5);
            htControls.Add("__main_label5", __main_label5);


		__main_label4 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label4.name = "__main_label4";
            __main_label4.Left = 10;
            __main_label4.Top = 305;
            __main_label4.Width = 130;
            __main_label4.Height = 30;
            __main_label4.Text = "Bluetooth";
            __main_label4.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label4.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label4.MyEnabled = true;
            __main_label4.Visible = true;
            __main_label4.Transparent = false;
            __main_label4.Font = new System.Drawing.Font(__main_label4.Font.Name, 9.0f, __main_label4.Font.Style);
            __main_form1.Controls.Add(__main_label4);
            htControls.Add("__main_label4", __main_label4);


		__main_label3 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label3.name = "__main_label3";
            __main_label3.Left = 340;
            __main_label3.Top = 145;
            __main_label3.Width = 130;
            __main_label3.Height = 25;
            __main_label3.Text = "Vibrate";
            __main_label3.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label3.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label3.MyEnabled = true;
            __main_label3.Visible = true;
            __main_label3.Transparent = false;
            __main_label3.Font = new System.Drawing.Font(__main_label3.Font.Name, 9.0f, __main_label3.Font.Style);
            __main_form1.Controls.Add(__main_label3);
            htControls.Add("__main_label3", __main_label3);


		__main_label2 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label2.name = "__main_label2";
            __main_label2.Left = 175;
            __main_label2.Top = 145;
            __main_label2.Width = 130;
            __main_label2.Height = 25;
            __main_label2.Text = "Silent";
            __main_label2.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label2.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label2.MyEnabled = true;
            __main_label2.Visible = true;
            __main_label2.Transparent = false;
            __main_label2.Font = new System.Drawing.Font(__main_label2.Font.Name, 9.0f, __main_label2.Font.Style);
            __main_form1.Controls.Add(__main_label2);
            htControls.Add("__main_label2", __main_label2);


		__main_label1 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label1.name = "__main_label1";
            __main_label1.Left = 10;
            __main_label1.Top = 145;
            __main_label1.Width = 130;
            __main_label1.Height = 25;
            __main_label1.Text = "Normal";
            __main_label1.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label1.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label1.MyEnabled = true;
            __main_label1.Visible = true;
            __main_label1.Transparent = false;
            __main_label1.Font = new System.Drawing.Font(__main_label1.Font.Name, 9.0f, __main_label1.Font.Style);
            __main_form1.Controls.Add(__main_label1);
            htControls.Add("__main_label1", __main_label1);


		// Panel 3 holds the two wireless action buttons (13 and 7) and their captions. Both
		// buttons close this panel after running their executable.
		__main_panel3 = new Dbasic.EnhancedControls.CEnhancedPanel(this);
            __main_panel3.name = "__main_panel3";
            __main_panel3.Left = 0;
            __main_panel3.Top = 640;
            __main_panel3.Width = 480;
            __main_panel3.Height = 165;
            __main_panel3.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_panel3.Enabled = true;
            __main_panel3.Visible = true;
            __main_panel3.AddEvents();
            __main_form1.Controls.Add(__main_panel3);
            htControls.Add("__main_panel3", __main_panel3);


		__main_label8 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label8.name = "__main_label8";
            __main_label8.Left = 255;
            __main_label8.Top = 130;
            __main_label8.Width = 130;
            __main_label8.Height = 30;
            __main_label8.Text = "Network";
            __main_label8.BackColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label8.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label8.MyEnabled = true;
            __main_label8.Visible = true;
            __main_label8.Transparent = true;
            __main_label8.Font = new System.Drawing.Font(__main_label8.Font.Name, 9.0f, __main_label8.Font.Style);
            __main_panel3.Controls.Add(__main_label8);
            htControls.Add("__main_label8", __main_label8);


		__main_label7 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label7.name = "__main_label7";
            __main_label7.Left = 95;
            __main_label7.Top = 130;
            __main_label7.Width = 130;
            __main_label7.Height = 30;
            __main_label7.Text = "Toggle";
            __main_label7.BackColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label7.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label7.MyEnabled = true;
            __main_label7.Visible = true;
            __main_label7.Transparent = true;
            __main_label7.Font = new System.Drawing.Font(__main_label7.Font.Name, 9.0f, __main_label7.Font.Style);
            __main_panel3.Controls.Add(__main_label7);
            htControls.Add("__main_label7", __main_label7);


		__main_imagebutton13 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton13.name = "__main_imagebutton13";
            __main_imagebutton13.Left = 255;
            __main_imagebutton13.Top = 0;
            __main_imagebutton13.Width = 130;
            __main_imagebutton13.Height = 130;
            __main_imagebutton13.Text = "";
            __main_imagebutton13.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton13.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton13.imageMode = "cCenterImage";
            __main_imagebutton13.Transparent = false;
            __main_imagebutton13.Enabled = true;
            __main_imagebutton13.Visible = true;
            __main_imagebutton13.MyBitmap = Other.GetBitmapFromResource("b4p.i_WIFInet.jpg"); 
            __main_imagebutton13.Font = new System.Drawing.Font(__main_imagebutton13.Font.Name, 9.0f, __main_imagebutton13.Font.Style);
            __main_imagebutton13.AddEvents();
            __main_panel3.Controls.Add(__main_imagebutton13);
            htControls.Add("__main_imagebutton13", __main_imagebutton13);


		__main_imagebutton7 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton7.name = "__main_imagebutton7";
            __main_imagebutton7.Left = 95;
            __main_imagebutton7.Top = 0;
            __main_imagebutton7.Width = 130;
            __main_imagebutton7.Height = 130;
            __main_imagebutton7.Text = "";
            __main_imagebutton7.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton7.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton7.imageMode = "cCenterImage";
            __main_imagebutton7.Transparent = false;
            __main_imagebutton7.Enabled = true;
            __main_imagebutton7.Visible = true;
            __main_imagebutton7.MyBitmap = Other.GetBitmapFromResource("b4p.i_WIFI.jpg"); 
            __main_imagebutton7.Font = new System.Drawing.Font(__main_imagebutton7.Font.Name, 9.0f, __main_imagebutton7.Font.Style);
            __main_imagebutton7.AddEvents();
            __main_panel3.Controls.Add(__main_imagebutton7);
            htControls.Add("__main_imagebutton7", __main_imagebutton7);


		// Toggle button for panel 1, created without a bitmap. Its first picture comes from the
		// sound0 image in the __main_pane("1", "0") call at startup.
		__main_imagebutton10 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton10.name = "__main_imagebutton10";
            __main_imagebutton10.Left = 10;
            __main_imagebutton10.Top = 15;
            __main_imagebutton10.Width = 130;
            __main_imagebutton10.Height = 130;
            __main_imagebutton10.Text = "";
            __main_imagebutton10.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton10.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton10.imageMode = "cCenterImage";
            __main_imagebutton10.Transparent = false;
            __main_imagebutton10.Enabled = true;
            __main_imagebutton10.Visible = true;
            __main_imagebutton10.Font = new System.Drawing.Font(__main_imagebutton10.Font.Name, 9.0f, __main_imagebutton10.Font.Style);
            __main_imagebutton10.AddEvents();
            __main_form1.Controls.Add(__main_imagebutton10);
            htControls.Add("__main_imagebutton10", __main_imagebutton10);


		// Panel 2 is taller than the other panels (190 instead of 165) and holds the three
		// Bluetooth mode buttons (11, 12 and 14) with their captions.
		__main_panel2 = new Dbasic.EnhancedControls.CEnhancedPanel(this);
            __main_panel2.name = "__main_panel2";
            __main_panel2.Left = 0;
            __main_panel2.Top = 640;
            __main_panel2.Width = 480;
            __main_panel2.Height = 190;
            __main_panel2.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_panel2.Enabled = true;
            __main_panel2.Visible = true;
            __main_panel2.AddEvents();
            __main_form1.Controls.Add(__main_panel2);
            htControls.Add("__main_panel2", __main_panel2);


		__main_label14 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label14.name = "__main_label14";
            __main_label14.Left = 340;
            __main_label14.Top = 130;
            __main_label14.Width = 130;
            __main_label14.Height = 30;
            __main_label14.Text = "Disable";
            __main_label14.BackColor = System.Drawing.Color.FromArgb(-16744384);
            __main_label14.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label14.MyEnabled = true;
            __main_label14.Visible = true;
            __main_label14.Transparent = true;
            __main_label14.Font = new System.Drawing.Font(__main_label14.Font.Name, 9.0f, __main_label14.Font.Style);
            __main_panel2.Controls.Add(__main_label14);
            htControls.Add("__main_label14", __main_label14);


		// Sets the Bluetooth mode to 0 when pressed. Its sub also closes panel 2 and runs the exit
		// check.
		__main_imagebutton14 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton14.name = "__main_imagebutton14";
            __main_imagebutton14.Left = 340;
            __main_imagebutton14.Top = 0;
            __main_imagebutton14.Width = 130;
            __main_imagebutton14.Height = 130;
            __main_imagebutton14.Text = "";
            __main_imagebutton14.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton14.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton14.imageMode = "cCenterImage";
            __main_imagebutton14.Transparent = false;
            __main_imagebutton14.Enabled = true;
            __main_imagebutton14.Visible = true;
            __main_imagebutton14.MyBitmap = Other.GetBitmapFromResource("b4p.i_BT_off.jpg"); 
            __main_imagebutton14.Font = new System.Drawing.Font(__main_imagebutton14.Font.Name, 9.0f, __main_imagebutton14.Font.Style);
            __main_imagebutton14.AddEvents();
            __main_panel2.Controls.Add(__main_imagebutton14);
            htControls.Add("__main_imagebutton14", __main_imagebutton14);


		__main_label10 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label10.name = "__main_label10";
            __main_label10.Left = 175;
            __main_label10.Top = 130;
            __main_label10.Width = 130;
            __main_label10.Height = 30;
            __main_label10.Text = "Discoverable";
            __main_label10.BackColor = System.Drawing.Color.FromArgb(-16744384);
            __main_label10.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label10.MyEnabled = true;
            __main_label10.Visible = true;
            __main_label10.Transparent = true;
            __main_label10.Font = new System.Drawing.Font(__main_label10.Font.Name, 9.0f, __main_label10.Font.Style);
            __main_panel2.Controls.Add(__main_label10);
            htControls.Add("__main_label10", __main_label10);


		__main_label9 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label9.name = "__main_label9";
            __main_label9.Left = 10;
            __main_label9.Top = 130;
            __main_label9.Width = 130;
            __main_label9.Height = 25;
            __main_label9.Text = "Hidden";
            __main_label9.BackColor = System.Drawing.Color.FromArgb(-8355712);
            __main_label9.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label9.MyEnabled = true;
            __main_label9.Visible = true;
            __main_label9.Transparent = true;
            __main_label9.Font = new System.Drawing.Font(__main_label9.Font.Name, 9.0f, __main_label9.Font.Style);
            __main_panel2.Controls.Add(__main_label9);
            htControls.Add("__main_label9", __main_label9);


		__main_imagebutton12 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton12.name = "__main_imagebutton12";
            __main_imagebutton12.Left = 175;
            __main_imagebutton12.Top = 0;
            __main_imagebutton12.Width = 130;
            __main_imagebutton12.Height = 130;
            __main_imagebutton12.Text = "";
            __main_imagebutton12.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton12.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton12.imageMode = "cCenterImage";
            __main_imagebutton12.Transparent = false;
            __main_imagebutton12.Enabled = true;
            __main_imagebutton12.Visible = true;
            __main_imagebutton12.MyBitmap = Other.GetBitmapFromResource("b4p.i_BT_DISC.jpg"); 
            __main_imagebutton12.Font = new System.Drawing.Font(__main_imagebutton12.Font.Name, 9.0f, __main_imagebutton12.Font.Style);
            __main_imagebutton12.AddEvents();
            __main_panel2.Controls.Add(__main_imagebutton12);
            htControls.Add("__main_imagebutton12", __main_imagebutton12);


		__main_imagebutton11 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton11.name = "__main_imagebutton11";
            __main_imagebutton11.Left = 10;
            __main_imagebutton11.Top = 0;
            __main_imagebutton11.Width = 130;
            __main_imagebutton11.Height = 130;
            __main_imagebutton11.Text = "";
            __main_imagebutton11.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton11.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton11.imageMode = "cCenterImage";
            __main_imagebutton11.Transparent = false;
            __main_imagebutton11.Enabled = true;
            __main_imagebutton11.Visible = true;
            __main_imagebutton11.MyBitmap = Other.GetBitmapFromResource("b4p.i_BT.jpg"); 
            __main_imagebutton11.Font = new System.Drawing.Font(__main_imagebutton11.Font.Name, 9.0f, __main_imagebutton11.Font.Style);
            __main_imagebutton11.AddEvents();
            __main_panel2.Controls.Add(__main_imagebutton11);
            htControls.Add("__main_imagebutton11", __main_imagebutton11);


		// Panel 1 holds the three buttons that pass "normal" arguments to an external executable
		// (9, 8 and 6). Each of them closes this panel afterwards.
		__main_panel1 = new Dbasic.EnhancedControls.CEnhancedPanel(this);
            __main_panel1.name = "__main_panel1";
            __main_panel1.Left = 0;
            __main_panel1.Top = 640;
            __main_panel1.Width = 480;
            __main_panel1.Height = 165;
            __main_panel1.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_panel1.Enabled = true;
            __main_panel1.Visible = true;
            __main_panel1.AddEvents();
            __main_form1.Controls.Add(__main_panel1);
            htControls.Add("__main_panel1", __main_panel1);


		__main_label13 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label13.name = "__main_label13";
            __main_label13.Left = 340;
            __main_label13.Top = 130;
            __main_label13.Width = 130;
            __main_label13.Height = 30;
            __main_label13.Text = "Loud";
            __main_label13.BackColor = System.Drawing.Color.FromArgb(-8355712);
            __main_label13.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label13.MyEnabled = true;
            __main_label13.Visible = true;
            __main_label13.Transparent = true;
            __main_label13.Font = new System.Drawing.Font(__main_label13.Font.Name, 9.0f, __main_label13.Font.Style);
            __main_panel1.Controls.Add(__main_label13);
            htControls.Add("__main_label13", __main_label13);


		__main_label12 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label12.name = "__main_label12";
            __main_label12.Left = 175;
            __main_label12.Top = 130;
            __main_label12.Width = 130;
            __main_label12.Height = 30;
            __main_label12.Text = "Medium";
            __main_label12.BackColor = System.Drawing.Color.FromArgb(-8355712);
            __main_label12.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label12.MyEnabled = true;
            __main_label12.Visible = true;
            __main_label12.Transparent = true;
            __main_label12.Font = new System.Drawing.Font(__main_label12.Font.Name, 9.0f, __main_label12.Font.Style);
            __main_panel1.Controls.Add(__main_label12);
            htControls.Add("__main_label12", __main_label12);


		__main_label11 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label11.name = "__main_label11";
            __main_label11.Left = 10;
            __main_label11.Top = 130;
            __main_label11.Width = 130;
            __main_label11.Height = 30;
            __main_label11.Text = "Soft";
            __main_label11.BackColor = System.Drawing.Color.FromArgb(-8355712);
            __main_label11.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label11.MyEnabled = true;
            __main_label11.Visible = true;
            __main_label11.Transparent = true;
            __main_label11.Font = new System.Drawing.Font(__main_label11.Font.Name, 9.0f, __main_label11.Font.Style);
            __main_panel1.Controls.Add(__main_label11);
            htControls.Add("__main_label11", __main_label11);


		__main_imagebutton9 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton9.name = "__main_imagebutton9";
            __main_imagebutton9.Left = 340;
            __main_imagebutton9.Top = 0;
            __main_imagebutton9.Width = 130;
            __main_imagebutton9.Height = 130;
            __main_imagebutton9.Text = "";
            __main_imagebutton9.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton9.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton9.imageMode = "cCenterImage";
            __main_imagebutton9.Transparent = false;
            __main_imagebutton9.Enabled = true;
            __main_imagebutton9.Visible = true;
            __main_imagebutton9.MyBitmap = Other.GetBitmapFromResource("b4p.i_SOUND.jpg"); 
            __main_imagebutton9.Font = new System.Drawing.Font(__main_imagebutton9.Font.Name, 9.0f, __main_imagebutton9.Font.Style);
            __main_imagebutton9.AddEvents();
            __main_panel1.Controls.Add(__main_imagebutton9);
            htControls.Add("__main_imagebutton9", __main_imagebutton9);


		__main_imagebutton8 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton8.name = "__main_imagebutton8";
            __main_imagebutton8.Left = 175;
            __main_imagebutton8.Top = 0;
            __main_imagebutton8.Width = 130;
            __main_imagebutton8.Height = 130;
            __main_imagebutton8.Text = "";
            __main_imagebutton8.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton8.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton8.imageMode = "cCenterImage";
            __main_imagebutton8.Transparent = false;
            __main_imagebutton8.Enabled = true;
            __main_imagebutton8.Visible = true;
            __main_imagebutton8.MyBitmap = Other.GetBitmapFromResource("b4p.i_SOUND_2.jpg"); 
            __main_imagebutton8.Font = new System.Drawing.Font(__main_imagebutton8.Font.Name, 9.0f, __main_imagebutton8.Font.Style);
            __main_imagebutton8.AddEvents();
            __main_panel1.Controls.Add(__main_imagebutton8);
            htControls.Add("__main_imagebutton8", __main_imagebutton8);


		__main_imagebutton6 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton6.name = "__main_imagebutton6";
            __main_imagebutton6.Left = 10;
            __main_imagebutton6.Top = 0;
            __main_imagebutton6.Width = 130;
            __main_imagebutton6.Height = 130;
            __main_imagebutton6.Text = "";
            __main_imagebutton6.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton6.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton6.imageMode = "cCenterImage";
            __main_imagebutton6.Transparent = false;
            __main_imagebutton6.Enabled = true;
            __main_imagebutton6.Visible = true;
            __main_imagebutton6.MyBitmap = Other.GetBitmapFromResource("b4p.i_SOUND_1.jpg"); 
            __main_imagebutton6.Font = new System.Drawing.Font(__main_imagebutton6.Font.Name, 9.0f, __main_imagebutton6.Font.Style);
            __main_imagebutton6.AddEvents();
            __main_panel1.Controls.Add(__main_imagebutton6);
            htControls.Add("__main_imagebutton6", __main_imagebutton6);


		// Image buttons 5 and 4 toggle panels 3 and 2 and have no bitmap here. Startup's
		// __main_pane calls give them the wifi0 and bt0 images.
		__main_imagebutton5 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton5.name = "__main_imagebutton5";
            __main_imagebutton5.Left = 175;
            __main_imagebutton5.Top = 175;
            __main_imagebutton5.Width = 130;
            __main_imagebutton5.Height = 130;
            __main_imagebutton5.Text = "";
            __main_imagebutton5.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton5.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton5.imageMode = "cCenterImage";
            __main_imagebutton5.Transparent = false;
            __main_imagebutton5.Enabled = true;
            __main_imagebutton5.Visible = true;
            __main_imagebutton5.Font = new System.Drawing.Font(__main_imagebutton5.Font.Name, 9.0f, __main_imagebutton5.Font.Style);
            __main_imagebutton5.AddEvents();
            __main_form1.Controls.Add(__main_imagebutton5);
            htControls.Add("__main_imagebutton5", __main_imagebutton5);


		__main_imagebutton4 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton4.name = "__main_imagebutton4";
            __main_imagebutton4.Left = 10;
            __main_imagebutton4.Top = 175;
            __main_imagebutton4.Width = 130;
            __main_imagebutton4.Height = 130;
            __main_imagebutton4.Text = "";
            __main_imagebutton4.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton4.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton4.imageMode = "cCenterImage";
            __main_imagebutton4.Transparent = false;
            __main_imagebutton4.Enabled = true;
            __main_imagebutton4.Visible = true;
            __main_imagebutton4.Font = new System.Drawing.Font(__main_imagebutton4.Font.Name, 9.0f, __main_imagebutton4.Font.Style);
            __main_imagebutton4.AddEvents();
            __main_form1.Controls.Add(__main_imagebutton4);
            htControls.Add("__main_imagebutton4", __main_imagebutton4);


		__main_imagebutton3 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton3.name = "__main_imagebutton3";
            __main_imagebutton3.Left = 340;
            __main_imagebutton3.Top = 15;
            __main_imagebutton3.Width = 130;
            __main_imagebutton3.Height = 130;
            __main_imagebutton3.Text = "";
            __main_imagebutton3.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton3.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton3.imageMode = "cCenterImage";
            __main_imagebutton3.Transparent = false;
            __main_imagebutton3.Enabled = true;
            __main_imagebutton3.Visible = true;
            __main_imagebutton3.MyBitmap = Other.GetBitmapFromResource("b4p.i_VIBE.jpg"); 
            __main_imagebutton3.Font = new System.Drawing.Font(__main_imagebutton3.Font.Name, 9.0f, __main_imagebutton3.Font.Style);
            __main_imagebutton3.AddEvents();
            __main_form1.Controls.Add(__main_imagebutton3);
            htControls.Add("__main_imagebutton3", __main_imagebutton3);


		__main_imagebutton2 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton2.name = "__main_imagebutton2";
            __main_imagebutton2.Left = 175;
            __main_imagebutton2.Top = 15;
            __main_imagebutton2.Width = 130;
            __main_imagebutton2.Height = 130;
            __main_imagebutton2.Text = "";
            __main_imagebutton2.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton2.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton2.imageMode = "cCenterImage";
            __main_imagebutton2.Transparent = false;
            __main_imagebutton2.Enabled = true;
            __main_imagebutton2.Visible = true;
            __main_imagebutton2.MyBitmap = Other.GetBitmapFromResource("b4p.i_MUTE.jpg"); 
            __main_imagebutton2.Font = new System.Drawing.Font(__main_imagebutton2.Font.Name, 9.0f, __main_imagebutton2.Font.Style);
            __main_imagebutton2.AddEvents();
            __main_form1.Controls.Add(__main_imagebutton2);
            htControls.Add("__main_imagebutton2", __main_imagebutton2);


		// Image button 1 is a direct action button, yet __main_pane also swaps its picture when
		// panel 5 opens or closes. Its initial bitmap is replaced by bl0 at startup.
		__main_imagebutton1 = new Dbasic.EnhancedControls.CEnhancedImageButton(this);
            __main_imagebutton1.name = "__main_imagebutton1";
            __main_imagebutton1.Left = 340;
            __main_imagebutton1.Top = 175;
            __main_imagebutton1.Width = 130;
            __main_imagebutton1.Height = 130;
            __main_imagebutton1.Text = "";
            __main_imagebutton1.BackColor = System.Drawing.Color.FromArgb(-8388353);
            __main_imagebutton1.ForeColor = System.Drawing.Color.FromArgb(-16777216);
            __main_imagebutton1.imageMode = "cCenterImage";
            __main_imagebutton1.Transparent = false;
            __main_imagebutton1.Enabled = true;
            __main_imagebutton1.Visible = true;
            __main_imagebutton1.MyBitmap = Other.GetBitmapFromResource("b4p.i_BLn.jpg"); 
            __main_imagebutton1.Font = new System.Drawing.Font(__main_imagebutton1.Font.Name, 9.0f, __main_imagebutton1.Font.Style);
            __main_imagebutton1.AddEvents();
            __main_form1.Controls.Add(__main_imagebutton1);
            htControls.Add("__main_imagebutton1", __main_imagebutton1);


		// Battery label across the main form. It starts as "-" until the first battery event runs
		// __main_pwn_battery.
		__main_label15 = new Dbasic.EnhancedControls.CEnhancedLabel(this);
            __main_label15.name = "__main_label15";
            __main_label15.Left = 0;
            __main_label15.Top = 400;
            __main_label15.Width = 480;
            __main_label15.Height = 45;
            __main_label15.Text = "-";
            __main_label15.BackColor = System.Drawing.Color.FromArgb(-16777216);
            __main_label15.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_label15.MyEnabled = true;
            __main_label15.Visible = true;
            __main_label15.Transparent = true;
            __main_label15.Font = new System.Drawing.Font(__main_label15.Font.Name, 13.0f, __main_label15.Font.Style);
            __main_form1.Controls.Add(__main_label15);
            htControls.Add("__main_label15", __main_label15);


		// Menus attach to their parent by name through AddToObject. Exit and Menu sit on form1,
		// and items 3, 9, 8, 4 and 5 go under Menu, so menu1 must be created and registered before
		// them.
		__main_menu2 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu2.name = "__main_menu2";
            __main_menu2.Text = "Exit";
            __main_menu2.Enabled = true;
            __main_menu2.Checked = false;
            __main_menu2.AddToObject("__main_form1");
            __main_menu2.AddEvents();
            htControls.Add("__main_menu2", __main_menu2);


		__main_menu1 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu1.name = "__main_menu1";
            __main_menu1.Text = "Menu";
            __main_menu1.Enabled = true;
            __main_menu1.Checked = false;
            __main_menu1.AddToObject("__main_form1");
            __main_menu1.AddEvents();
            htControls.Add("__main_menu1", __main_menu1);


		__main_menu3 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu3.name = "__main_menu3";
            __main_menu3.Text = "Comm Manager";
            __main_menu3.Enabled = true;
            __main_menu3.Checked = false;
            __main_menu3.AddToObject("__main_menu1");
            __main_menu3.AddEvents();
            htControls.Add("__main_menu3", __main_menu3);


		// A menu item whose text is "-" is used between the Comm Manager and Settings entries, and
		// another between Settings and About.
		__main_menu9 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu9.name = "__main_menu9";
            __main_menu9.Text = "-";
            __main_menu9.Enabled = true;
            __main_menu9.Checked = false;
            __main_menu9.AddToObject("__main_menu1");
            __main_menu9.AddEvents();
            htControls.Add("__main_menu9", __main_menu9);


		__main_menu8 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu8.name = "__main_menu8";
            __main_menu8.Text = "Settings";
            __main_menu8.Enabled = true;
            __main_menu8.Checked = false;
            __main_menu8.AddToObject("__main_menu1");
            __main_menu8.AddEvents();
            htControls.Add("__main_menu8", __main_menu8);


		__main_menu4 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu4.name = "__main_menu4";
            __main_menu4.Text = "-";
            __main_menu4.Enabled = true;
            __main_menu4.Checked = false;
            __main_menu4.AddToObject("__main_menu1");
            __main_menu4.AddEvents();
            htControls.Add("__main_menu4", __main_menu4);


		__main_menu5 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu5.name = "__main_menu5";
            __main_menu5.Text = "About";
            __main_menu5.Enabled = true;
            __main_menu5.Checked = false;
            __main_menu5.AddToObject("__main_menu1");
            __main_menu5.AddEvents();
            htControls.Add("__main_menu5", __main_menu5);


		// Settings form holding only the exit checkbox and its Close menu.
		__main_form3 = new Dbasic.EnhancedControls.CEnhancedForm(this);
            __main_form3.name = "__main_form3";
            __main_form3.Text = "Settings";
            __main_form3.BackColor = System.Drawing.Color.FromArgb(-14145496);
            __main_form3.graphics.FillRectangle(new SolidBrush(__main_form3.BackColor), 0, 0, __main_form3.Width, __main_form3.Height);
            __main_form3.AddEvents();
            htControls.Add("__main_form3", __main_form3);


		// The checkbox starts unchecked here, and __main_load_settings sets its real value during
		// startup. __main_check_exit reads it after each action, and __main_save_settings stores
		// it when the Settings form is closed through its menu.
		__main_checkbox1 = new Dbasic.EnhancedControls.CEnhancedCheckBox(this);
            __main_checkbox1.name = "__main_checkbox1";
            __main_checkbox1.Left = 20;
            __main_checkbox1.Top = 25;
            __main_checkbox1.Width = 440;
            __main_checkbox1.Height = 45;
            __main_checkbox1.Text = "Exit after profile change";
            __main_checkbox1.BackColor = System.Drawing.Color.FromArgb(-14145496);
            __main_checkbox1.ForeColor = System.Drawing.Color.FromArgb(-4144960);
            __main_checkbox1.Enabled = true;
            __main_checkbox1.Visible = true;
            __main_checkbox1.Checked = false;
            __main_checkbox1.Font = new System.Drawing.Font(__main_checkbox1.Font.Name, 11.0f, __main_checkbox1.Font.Style);
            __main_checkbox1.AddEvents();
            __main_form3.Controls.Add(__main_checkbox1);
            htControls.Add("__main_checkbox1", __main_checkbox1);


		// Close menu on form3. Its sub saves the settings before closing the form.
		__main_menu7 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
            __main_menu7.name = "__main_menu7";
            __main_menu7.Text = "Close";
            __main_menu7.Enabled = true;
            __main_menu7.Checked = false;
            __main_menu7.AddToObject("__main_form3");
            __main_menu7.AddEvents();
            htControls.Add("__main_menu7", __main_menu7);


		}
		/// <summary>
		/// Objects created at run time: the hardware object whose BluetoothMode the Bluetooth
		/// buttons set, the form helper used for centring text, and the battery notifier. Each is
		/// registered in both name tables when created.
		/// </summary>
		private System.Hardware __main_hw;
		private FormLib.FormLib __main_flb;
		private PowerNotify.PowerNotify __main_pwn;
		/// <summary>
		/// Fields for every control built in initialize, each stored in htControls under its own
		/// name. They stay null until initialize runs, so no sub may run before the constructor
		/// reaches that step.
		/// </summary>
		private Dbasic.EnhancedControls.CEnhancedForm __main_form2;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label19;
		private Dbasic.EnhancedControls.CEnhancedImage __main_bl1;
		private Dbasic.EnhancedControls.CEnhancedImage __main_bl0;
		private Dbasic.EnhancedControls.CEnhancedImage __main_sound1;
		private Dbasic.EnhancedControls.CEnhancedImage __main_sound0;
		private Dbasic.EnhancedControls.CEnhancedImage __main_wifi1;
		private Dbasic.EnhancedControls.CEnhancedImage __main_wifi0;
		private Dbasic.EnhancedControls.CEnhancedImage __main_bt1;
		private Dbasic.EnhancedControls.CEnhancedImage __main_bt0;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu6;
		private Dbasic.EnhancedControls.CEnhancedForm __main_form1;
		private Dbasic.EnhancedControls.CEnhancedPanel __main_panel5;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label18;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton17;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton16;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton15;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label17;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label16;
		private Dbasic.EnhancedControls.CEnhancedPanel __main_panel4;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label6;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label5;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label4;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label3;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label2;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label1;
		private Dbasic.EnhancedControls.CEnhancedPanel __main_panel3;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label8;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label7;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton13;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton7;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton10;
		private Dbasic.EnhancedControls.CEnhancedPanel __main_panel2;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label14;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton14;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label10;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label9;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton12;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton11;
		private Dbasic.EnhancedControls.CEnhancedPanel __main_panel1;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label13;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label12;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label11;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton9;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton8;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton6;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton5;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton4;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton3;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton2;
		private Dbasic.EnhancedControls.CEnhancedImageButton __main_imagebutton1;
		private Dbasic.EnhancedControls.CEnhancedLabel __main_label15;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu2;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu1;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu3;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu9;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu8;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu4;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu5;
		private Dbasic.EnhancedControls.CEnhancedForm __main_form3;
		private Dbasic.EnhancedControls.CEnhancedCheckBox __main_checkbox1;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu7;
	}
}
#pragma warning restore 1030
#pragma warning restore 108
