/*
 * Runs the whole launcher in-process. Run starts a b4p whose constructor stays in the main form's
 * message loop, while two Windows Forms timers on the same thread carry out the test's steps and
 * answer message boxes. Helpers look controls up in b4p.htControls, press image buttons by
 * invoking OnMouseUp through reflection, and poll files that may be written after a delay. After
 * Run returns, each test checks the files, the controls and whether the program ended by itself or
 * was closed by the test.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Dbasic;
using Dbasic.EnhancedControls;
using Xunit;

// Starts the launcher through its own b4p constructor, in the folder that holds it with
// PFSwitch.exe and the stand-ins, and plays the user's part from Windows Forms timers once the
// main form runs.
public class LauncherTests : IDisposable
{
	/// <summary>
	/// Restored as the working directory before and after each test, because one test moves it to
	/// the temp folder.
	/// </summary>
	private static readonly string folder = AppDomain.CurrentDomain.BaseDirectory;
	/// <summary>
	/// These are deleted before every test so no state carries over. "battery" is then rewritten as
	/// 77, which the launcher shows as "Battery: 77%".
	/// </summary>
	private static readonly string[] stateFiles = { "sound", "volume", "bluetooth", "wifi", "battery", "config.dat" };
	/// <summary>
	/// True when the main form was still visible at the moment the test closed it, that is, when
	/// the program had not ended by itself.
	/// </summary>
	private bool closedByTest;
	/// <summary>
	/// Boxes from every Run in a test are collected, since the list is never cleared.
	/// </summary>
	private readonly List<string> errorBoxes = new List<string>();

	public LauncherTests()
	{
		Directory.SetCurrentDirectory(folder);
		foreach (string file in stateFiles)
		{
			File.Delete(file);
		}
		File.WriteAllText("battery", "77");
	}

	public void Dispose()
	{
		Directory.SetCurrentDirectory(folder);
	}

	// Runs the program, one step a tick; a message box (any form not its own) is answered with `answer`. After the last
	// step the test closes the main form if the program has not ended by itself.
	private b4p Run(DialogResult answer, params Action<b4p>[] steps)
	{
		b4p program = null;
		int next = 0;
		closedByTest = false;
		Exception failure = null;
		// At 300 ms, the program has time to act on one step before the next step runs.
		Timer player = new Timer { Interval = 300 };
		player.Tick += delegate
		{
			// The running instance is read from the thread's "b4p" data slot, since new b4p has
			// not returned while its forms run.
			program = (b4p)System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("b4p"));
			if (next < steps.Length)
			{
				try
				{
					steps[next++](program);
				}
				catch (Exception e)
				{
					// The failure is kept, and the remaining steps are skipped, so the next tick
					// closes the form and the failure is rethrown once the loop ends.
					failure = e;
					next = steps.Length;
				}
				return;
			}
			player.Stop();
			// If the program had ended by itself, the constructor would already have returned and
			// stopped this timer.
			closedByTest = program.mainForm.Visible;
			program.mainForm.Close();
		};
		Timer answerer = new Timer { Interval = 100 };
		answerer.Tick += delegate
		{
			// OpenForms is copied first, because setting DialogResult closes a box while the loop
			// runs.
			foreach (Form form in new List<Form>(System.Linq.Enumerable.Cast<Form>(Application.OpenForms)))
			{
				if (!(form is CEnhancedForm) && form.Visible)
				{
					errorBoxes.Add(form.Text);
					form.DialogResult = answer;
				}
			}
		};
		player.Start();
		answerer.Start();
		// The call returns only when the program's message loop ends. Both timers tick inside that
		// loop.
		new b4p(new string[0]);
		player.Stop();
		answerer.Stop();
		if (failure != null)
		{
			// Rethrowing through ExceptionDispatchInfo keeps the step's own stack trace, so a
			// failed assertion inside a step fails the test.
			System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw();
		}
		return program;
	}

	private b4p Run(params Action<b4p>[] steps)
	{
		return Run(DialogResult.Yes, steps);
	}

	private static T Get<T>(b4p program, string name)
	{
		// The key matches CEnhancedObject.GetControlStringOrRef for module "main".
		return (T)program.htControls["__main_" + name];
	}

	private static void Press(b4p program, string button)
	{
		// OnMouseUp is protected, so it is invoked through reflection. The virtual call reaches
		// CEnhancedImageButton's override, and the point (5, 5) lies inside the button, so
		// ButtonUp is raised.
		typeof(Control).GetMethod("OnMouseUp", BindingFlags.Instance | BindingFlags.NonPublic)
			.Invoke(Get<Control>(program, button), new object[] { new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0) });
	}

	private static void Click(b4p program, string menu)
	{
		Get<MenuItem>(program, menu).PerformClick();
	}

	private static string Eventually(string file, string expected)
	{
		// The file is polled every 50 ms for up to 10 s. On a timeout the last text, or null, is
		// returned, so Assert.Equal shows the actual value.
		for (int waited = 0; waited < 10000 && !(File.Exists(file) && File.ReadAllText(file).Trim() == expected); waited += 50)
		{
			System.Threading.Thread.Sleep(50);
		}
		return File.Exists(file) ? File.ReadAllText(file).Trim() : null;
	}

	private static string[] Disabled(b4p program)
	{
		List<string> names = new List<string>();
		// A fixed order lets tests compare the result with an array.
		foreach (string button in new[] { "imagebutton1", "imagebutton2", "imagebutton3", "imagebutton4", "imagebutton5", "imagebutton10" })
		{
			if (!Get<Control>(program, button).Enabled)
			{
				names.Add(button);
			}
		}
		return names.ToArray();
	}

	[Fact]
	public void StartsWithTheMainFormItsButtonsLabelsAndBattery()
	{
		string[] labels = { "Normal", "Silent", "Vibrate", "Bluetooth", "Wi-Fi", "Backlight" };
		string[] buttons = { "imagebutton10", "imagebutton2", "imagebutton3", "imagebutton4", "imagebutton5", "imagebutton1" };
		b4p program = Run(p =>
		{
			Assert.Equal("Profile Launcher", p.mainForm.Text);
			Assert.True(p.mainForm.Visible);
			for (int i = 0; i < 6; i++)
			{
				CEnhancedLabel label = Get<CEnhancedLabel>(p, "label" + (i + 1));
				Assert.Equal(labels[i], label.Text);
				Assert.Equal(ContentAlignment.TopCenter, label.TextAlign);
				Assert.NotNull(Get<CEnhancedImageButton>(p, buttons[i]).MyBitmap);
				Assert.True(Get<Control>(p, buttons[i]).Visible);
			}
		});
		// The program was still running after the checks, so the test had to close it.
		Assert.True(closedByTest);
		Assert.Equal("Battery: 77%", Get<Label>(program, "label15").Text);
		Assert.Equal(2, program.mainForm.Menu.MenuItems.Count);
	}

	[Theory]
	[InlineData("imagebutton2", "3")]
	[InlineData("imagebutton3", "2")]
	public void SilentAndVibrateRunPFSwitch(string button, string sound)
	{
		Run(p => Press(p, button));
		Assert.Equal(sound, Eventually("sound", sound));
	}

	[Fact]
	public void NormalOpensTheVolumePaneAndAVolumeRunsPFSwitch()
	{
		Bitmap closedPicture = null;
		// Each press of imagebutton10 toggles the volume pane: it moves panel1 up to 370 and later
		// back to 640. The third press opens the pane again so that imagebutton8 in it can be
		// pressed.
		b4p program = Run(
			p => { closedPicture = Get<CEnhancedImageButton>(p, "imagebutton10").MyBitmap; Press(p, "imagebutton10"); },
			p =>
			{
				Assert.Equal(370, Get<Panel>(p, "panel1").Top);
				Assert.Equal(350, Get<Panel>(p, "panel4").Top);
				Assert.NotSame(closedPicture, Get<CEnhancedImageButton>(p, "imagebutton10").MyBitmap);
				Assert.Equal(new[] { "imagebutton1", "imagebutton2", "imagebutton3", "imagebutton4", "imagebutton5" }, Disabled(p));
				Press(p, "imagebutton10");
			},
			p =>
			{
				Assert.Equal(640, Get<Panel>(p, "panel1").Top);
				Assert.Empty(Disabled(p));
				Press(p, "imagebutton10");
			},
			p => Press(p, "imagebutton8"));
		Assert.Equal("0x99999999", Eventually("volume", "0x99999999"));
		Assert.Equal("0", File.ReadAllText("sound").Trim());
		Assert.Equal(640, Get<Panel>(program, "panel1").Top);
		Assert.Equal(640, Get<Panel>(program, "panel4").Top);
		Assert.Empty(Disabled(program));
	}

	[Theory]
	[InlineData("imagebutton11", "1")]
	[InlineData("imagebutton12", "2")]
	[InlineData("imagebutton14", "0")]
	public void BluetoothPaneSetsTheMode(string choice, string mode)
	{
		// The file starts at a mode other than the expected one, so the assertion shows that the
		// press changed it: "2" for mode 1 and "1" otherwise.
		File.WriteAllText("bluetooth", mode == "1" ? "2" : "1");
		b4p program = Run(
			p => Press(p, "imagebutton4"),
			p =>
			{
				Assert.Equal(370, Get<Panel>(p, "panel2").Top);
				Assert.Equal(new[] { "imagebutton1", "imagebutton2", "imagebutton3", "imagebutton5", "imagebutton10" }, Disabled(p));
				Press(p, choice);
			});
		// BluetoothMode writes its file in the same process, so no polling is needed.
		Assert.Equal(mode, File.ReadAllText("bluetooth").Trim());
		Assert.Equal(640, Get<Panel>(program, "panel2").Top);
		Assert.Empty(Disabled(program));
	}

	[Fact]
	public void WifiPaneTogglesTheRadio()
	{
		b4p program = Run(
			p => Press(p, "imagebutton5"),
			p =>
			{
				Assert.Equal(370, Get<Panel>(p, "panel3").Top);
				Assert.Equal(new[] { "imagebutton1", "imagebutton2", "imagebutton3", "imagebutton4", "imagebutton10" }, Disabled(p));
				Press(p, "imagebutton7");
			});
		Assert.Equal("1", Eventually("wifi", "1"));
		Assert.Equal(640, Get<Panel>(program, "panel3").Top);
		Assert.Empty(Disabled(program));
	}

	// The phone's settings programs: Backlight, Wi-Fi > Network and Menu > Comm Manager.
	[Theory]
	[InlineData("imagebutton1")]
	[InlineData("imagebutton13")]
	[InlineData("menu3")]
	public void SettingsProgramsStartWithoutAnError(string control)
	{
		Run(p => { if (control.StartsWith("menu")) Click(p, control); else Press(p, control); });
		// No error box and a program still running mean the settings program started.
		Assert.Empty(errorBoxes);
		Assert.True(closedByTest);
	}

	[Fact]
	public void ExitAfterProfileChangeIsSavedReadBackAndEndsTheProgram()
	{
		Run(
			p => Click(p, "menu8"),
			p =>
			{
				Assert.True(Get<Form>(p, "form3").Visible);
				Get<CheckBox>(p, "checkbox1").Checked = true;
				Click(p, "menu7");
				Assert.False(Get<Form>(p, "form3").Visible);
			});
		// The first run's saved choice is read back by the second, fresh b4p in the same folder.
		// That run then ends by itself after Vibrate writes "2".
		Assert.Equal("1", File.ReadAllText(Path.Combine(folder, "config.dat")).Trim());
		b4p program = Run(p => Press(p, "imagebutton3"));
		Assert.True(Get<CheckBox>(program, "checkbox1").Checked);
		Assert.False(closedByTest);
		Assert.Equal("2", Eventually("sound", "2"));
	}

	[Fact]
	public void AboutShowsItsTextClosesAndOpensAgain()
	{
		Run(
			p => Click(p, "menu5"),
			p =>
			{
				Assert.True(Get<Form>(p, "form2").Visible);
				Assert.Contains("Profile Changer version 1.4", Get<Label>(p, "label19").Text);
				Click(p, "menu6");
				Assert.False(Get<Form>(p, "form2").Visible);
				Click(p, "menu5");
				Assert.True(Get<Form>(p, "form2").Visible);
			});
	}

	[Fact]
	public void ExitEndsTheProgramAndStopsTheBatteryNotifications()
	{
		b4p program = Run(p => Click(p, "menu2"));
		Assert.False(closedByTest);
		File.WriteAllText("battery", "12");
		// 30 steps of 50 ms pump messages for 1.5 s. That is longer than PowerNotify's 1000 ms
		// check, so a running timer would have updated the label to 12%.
		for (int i = 0; i < 30; i++)
		{
			Application.DoEvents();
			System.Threading.Thread.Sleep(50);
		}
		Assert.Equal("Battery: 77%", Get<Label>(program, "label15").Text);
	}

	[Fact]
	public void BatteryLabelFollowsEachBatteryEvent()
	{
		// Four empty 300 ms steps leave about 1.2 s after the write, longer than the 1000 ms
		// battery check.
		b4p program = Run(
			p => File.WriteAllText("battery", "42"),
			p => { },
			p => { },
			p => { },
			p => { });
		Assert.Equal("Battery: 42%", Get<Label>(program, "label15").Text);
	}

	// PFSwitch.exe is not in the working folder: the sub's error box asks whether to go on.
	[Theory]
	[InlineData(DialogResult.Yes)]
	[InlineData(DialogResult.No)]
	public void AnErrorInASubAsksWhetherToContinue(DialogResult answer)
	{
		// PFSwitch.exe cannot be found from the temp folder, so the Silent press fails inside its
		// sub.
		Directory.SetCurrentDirectory(Path.GetTempPath());
		b4p program = Run(answer, p => Press(p, "imagebutton2"));
		Assert.Single(errorBoxes);
		// Yes lets the program go on, so the test closes it. No sets quitFlag and the program ends
		// itself.
		Assert.Equal(answer == DialogResult.Yes, closedByTest);
		Assert.Equal(answer == DialogResult.No, program.quitFlag);
	}
}
