// Stand-in for Windows Script Host's WScript.Shell COM object, compiled into RefreshDrivers off
// Windows, where Interaction.CreateObject finds it by its ProgId. regsvr32 and COM registration do
// not exist here: Run only says which command it was asked to run, and whether it waits for it.
using System;
using System.Runtime.InteropServices;

namespace Stubs;

[ProgId("WScript.Shell")]
public class WScriptShell
{
	public int Run(string command, int windowStyle = 1, bool waitOnReturn = false)
	{
		Console.WriteLine("WScript.Shell runs: " + command + (waitOnReturn ? " and waits" : ""));
		return 0;
	}
}
