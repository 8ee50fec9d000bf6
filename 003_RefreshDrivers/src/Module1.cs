/*
 * Refreshes a USB video capture driver while keeping the user's video settings. It reads eleven
 * values from the VideoProcAmp0 key under HKEY_CURRENT_USER into local variables, registers the
 * netvecam.ax filter with regsvr32, and runs Devcon.exe to update the driver from an
 * architecture-specific INF. It then writes the saved values back and restarts two capture
 * services. Everything runs in one straight-line Main, and the settings exist only in locals
 * between the read and the write, so the read must stay before the driver update. Console colours,
 * beeps and sleeps only pace and decorate the progress text.
 */
using System;
using System.Threading;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;
using Microsoft.Win32;

namespace Refresh_Drivers;

internal sealed class Module1
{
	/// <summary>
	/// Shared Computer object that supplies the Registry and FileSystem helpers used throughout
	/// Main; it is created once, when the class is first used.
	/// </summary>
	private static readonly Computer MyComputer = new Computer();

	/// <summary>
	/// Runs the main thread in a single-threaded COM apartment, the thread the WScript.Shell object
	/// below is created and called on.
	/// </summary>
	[STAThread]
	public static void Main()
	{
		Console.WindowHeight = 21;
		Console.WindowWidth = 53;
		Console.Title = "** Refresh Drivers.exe **";
		Console.ForegroundColor = ConsoleColor.White;
		Console.BackgroundColor = ConsoleColor.DarkBlue;
		Console.WriteLine("*****************************************************");
		Console.WriteLine("*                                                   *");
		Console.WriteLine("*        Example Co., LLC * Driver Refresh          *");
		Console.WriteLine("*                                                   *");
		Console.WriteLine("*****************************************************");
		Console.Write(Environment.NewLine);
		Console.ForegroundColor = ConsoleColor.White;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.Write("Do ");
		Console.ForegroundColor = ConsoleColor.Red;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.Write("NOT");
		Console.ForegroundColor = ConsoleColor.White;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.Write(" close this window...");
		Console.Write(Environment.NewLine);
		Console.Write(Environment.NewLine);
		Console.ForegroundColor = ConsoleColor.White;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.WriteLine("Grant permission to any resulting windows.");
		Thread.Sleep(1000);
		Console.Write(Environment.NewLine);
		Console.ForegroundColor = ConsoleColor.DarkGreen;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.WriteLine("Reading existing video preferences...");
		// Registry.GetValue returns null when either the value or the whole key is missing, and
		// Conversions.ToInteger turns null into 0. A missing setting therefore becomes 0 rather
		// than being skipped: with no Sharpness value stored, sharpness is 0 and the restore step
		// later creates Sharpness as DWORD 0. A stored value that cannot be converted to an
		// integer throws here, before any driver work starts.
		int activatedHue = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "ActivatedHue", null));
		int brightness = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Brightness", null));
		int contrast = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Contrast", null));
		int saturation = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Saturation", null));
		int hue = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Hue", null));
		int sharpness = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Sharpness", null));
		int deInterlace = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "DeInterlace", null));
		int startResolution = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "StartResolution", null));
		int activated = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Activated", null));
		int hideBadFrames = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Hide Bad Frames", null));
		int hideDeviceMsg = Conversions.ToInteger(MyComputer.Registry.GetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Hide Device Msg", null));
		Thread.Sleep(250);
		Console.ForegroundColor = ConsoleColor.DarkGreen;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.WriteLine("Saved preferences to memory.");
		Interaction.Beep();
		Thread.Sleep(1000);
		Console.Write(Environment.NewLine);
		Console.ForegroundColor = ConsoleColor.Cyan;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.WriteLine("Preparing to update video driver...");
		// The existence of the SysWow64 folder is the only test for 64-bit Windows. It selects
		// both the regsvr32 copy and the INF file passed to Devcon.
		if (MyComputer.FileSystem.DirectoryExists("C:/Windows/SysWow64"))
		{
			Console.ForegroundColor = ConsoleColor.Cyan;
			Console.BackgroundColor = ConsoleColor.Black;
			Console.WriteLine("x64 Architecture detected");
			Console.ForegroundColor = ConsoleColor.Cyan;
			Console.BackgroundColor = ConsoleColor.Black;
			Console.WriteLine("Registering Video Filter");
			Thread.Sleep(2500);
			// Run's third argument (waitOnReturn) is true, so the script host waits for regsvr32 to
			// finish before the driver update starts; 1 is the usual window style. The /s switch
			// suppresses regsvr32's own dialog boxes.
			NewLateBinding.LateCall(Interaction.CreateObject("WScript.Shell"), null, "Run", new object[] { "C:/Windows/Syswow64/regsvr32.exe /s netvecam.ax", 1, true }, null, null, null, true);
			// Devcon.exe and the INF are named without folders, so they must be found relative to
			// the working directory or on the search path. No window is created, and WaitForExit
			// blocks until the update ends so that ExitCode is valid below.
			var process = new System.Diagnostics.Process();
			process.StartInfo.FileName = "Devcon.exe";
			process.StartInfo.Arguments = "update NET_2860_x64.inf USB\\VID_EB1A&PID_2860";
			process.StartInfo.UseShellExecute = false;
			process.StartInfo.RedirectStandardOutput = true;
			process.StartInfo.CreateNoWindow = true;
			process.Start();
			process.WaitForExit();
			// Exit codes 1, 2 and 3 each show a modal message box, which pauses the program until
			// the user dismisses it. Any other code, such as 0, shows nothing. Whatever the code,
			// execution continues to the success line and the registry restore.
			if (process.ExitCode == 1)
			{
				Interaction.MsgBox("It is highly recommended that\r\nyou restart your computer after\r\nthis application completes.", MsgBoxStyle.Information, "Refresh Drivers");
			}
			else if (process.ExitCode == 2)
			{
				Interaction.MsgBox("There was a problem updating the\r\nvideo driver for your device.\r\nYour existing video settings\r\nwill remain unchanged.\r\n\r\nPlease check device connections.", MsgBoxStyle.Information, "Refresh Drivers");
			}
			else if (process.ExitCode == 3)
			{
				Interaction.MsgBox("Syntax Error! How did this happen?\r\nMaybe something was (re)moved...\r\nContact support or reinstall.", MsgBoxStyle.Information, "Uh-Oh");
			}
		}
		else
		{
			Console.ForegroundColor = ConsoleColor.Magenta;
			Console.BackgroundColor = ConsoleColor.Black;
			Console.WriteLine("x86 Architecture detected");
			// Same registration as the 64-bit branch, but using the System32 regsvr32 and without
			// the 2.5 second pause. The same waitOnReturn flag still holds Devcon back until
			// regsvr32 exits.
			NewLateBinding.LateCall(Interaction.CreateObject("WScript.Shell"), null, "Run", new object[] { "C:/Windows/system32/regsvr32.exe /s netvecam.ax", 1, true }, null, null, null, true);
			var process = new System.Diagnostics.Process();
			process.StartInfo.FileName = "Devcon.exe";
			// Uses the INF without the _x64 suffix; the hardware ID argument is identical in both
			// branches.
			process.StartInfo.Arguments = "update NET_2860.inf USB\\VID_EB1A&PID_2860";
			process.StartInfo.UseShellExecute = false;
			process.StartInfo.RedirectStandardOutput = true;
			process.StartInfo.CreateNoWindow = true;
			process.Start();
			process.WaitForExit();
			// Same three-way exit-code handling as the 64-bit branch, with the same messages.
			if (process.ExitCode == 1)
			{
				Interaction.MsgBox("It is highly recommended that\r\nyou restart your computer after\r\nthis application completes.", MsgBoxStyle.Information, "Refresh Drivers");
			}
			else if (process.ExitCode == 2)
			{
				Interaction.MsgBox("There was a problem updating the\r\nvideo driver for your device.\r\nYour existing video settings\r\nwill remain unchanged.\r\n\r\nPlease check device connections.", MsgBoxStyle.Information, "Refresh Drivers");
			}
			else if (process.ExitCode == 3)
			{
				Interaction.MsgBox("Syntax Error! How did this happen?\r\nMaybe something was (re)moved...\r\nContact support or reinstall.", MsgBoxStyle.Information, "Uh-Oh");
			}
		}
		Thread.Sleep(250);
		Console.ForegroundColor = ConsoleColor.Green;
		Console.BackgroundColor = ConsoleColor.Black;
		// Printed after either branch, regardless of Devcon's exit code.
		Console.WriteLine("Successfully updated video driver.");
		Interaction.Beep();
		Thread.Sleep(1000);
		Console.Write(Environment.NewLine);
		Console.ForegroundColor = ConsoleColor.Yellow;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.WriteLine("Preparing to reapply video preferences...");
		// Makes sure the VideoProcAmp0 key exists before the values are written back; CreateSubKey
		// simply opens the key if it is already there.
		MyComputer.Registry.CurrentUser.CreateSubKey("Software\\NetEmpiaCam\\VideoProcAmp0");
		// Every value is written as a DWORD, whatever kind it had before. A value that was missing
		// at read time is written as 0, so after this block all eleven names exist under the key.
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "ActivatedHue", activatedHue, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Brightness", brightness, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Contrast", contrast, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Saturation", saturation, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Hue", hue, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Sharpness", sharpness, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "DeInterlace", deInterlace, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "StartResolution", startResolution, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Activated", activated, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Hide Bad Frames", hideBadFrames, RegistryValueKind.DWord);
		MyComputer.Registry.SetValue("HKEY_CURRENT_USER\\Software\\NetEmpiaCam\\VideoProcAmp0", "Hide Device Msg", hideDeviceMsg, RegistryValueKind.DWord);
		Thread.Sleep(250);
		Console.WriteLine("Applied video preferences.");
		Interaction.Beep();
		Thread.Sleep(1000);
		Console.ForegroundColor = ConsoleColor.Green;
		Console.BackgroundColor = ConsoleColor.Black;
		Console.WriteLine("Resetting Capture Services");
		// One snapshot of the installed services is taken and searched twice. ServiceName is
		// matched exactly by ordinal comparison, so case and spacing must agree.
		var services = System.ServiceProcess.ServiceController.GetServices();
		foreach (var service1 in services)
		{
			if (string.CompareOrdinal(service1.ServiceName, "NET Service 1.02") == 0)
			{
				// A fresh controller is opened by name here, while the second loop works on the
				// enumerated controller itself.
				var service1Ctrl = new System.ServiceProcess.ServiceController("NET Service 1.02");
				// Only Running and Stopped are acted on. A running service is stopped, waited on
				// with no timeout, and started again, so this line can block indefinitely if the
				// service never stops. A stopped service is just started. Any other status, such
				// as paused or a pending state, leaves the service as it is, yet the Reset line
				// still prints.
				switch (service1Ctrl.Status)
				{
					case System.ServiceProcess.ServiceControllerStatus.Running:
						service1Ctrl.Stop();
						service1Ctrl.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Stopped);
						service1Ctrl.Start();
						break;
					case System.ServiceProcess.ServiceControllerStatus.Stopped:
						service1Ctrl.Start();
						break;
				}
				Console.WriteLine("NET Service 1.02 ..... Reset");
				// Leaves the loop after the first match. If the service is not installed, the loop
				// ends without output and nothing is reset.
				break;
			}
		}
		// Same restart logic for the second service, searched for in the same snapshot taken
		// above.
		foreach (var service4 in services)
		{
			if (string.CompareOrdinal(service4.ServiceName, "NET Service 4.02") == 0)
			{
				switch (service4.Status)
				{
					case System.ServiceProcess.ServiceControllerStatus.Running:
						service4.Stop();
						service4.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Stopped);
						service4.Start();
						break;
					case System.ServiceProcess.ServiceControllerStatus.Stopped:
						service4.Start();
						break;
				}
				Console.WriteLine("NET Service 4.02 ..... Reset");
				break;
			}
		}
		Console.Write(Environment.NewLine);
		Console.ForegroundColor = ConsoleColor.White;
		Console.BackgroundColor = ConsoleColor.Black;
		// After these final pauses Main returns, which ends the process.
		Console.WriteLine("...DONE!");
		Thread.Sleep(1500);
		Console.WriteLine("This Application will now close.");
		Thread.Sleep(1500);
	}
}
