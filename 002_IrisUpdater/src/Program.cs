/*
 * Looks for an installed product whose registry uninstall entry has the display name "Iris
 * Intraoral Camera Driver". When that entry's uninstall command is an MSI one, it removes the
 * product quietly through msiexec, then launches the bundled MSI that matches the operating
 * system's bitness. Removal runs first and is waited on, so the new installer never starts while
 * the old package is still being removed. Errors while reading or removing an entry are swallowed
 * and the scan moves on. Only a failure to launch the new installer is reported, through exit code
 * 1.
 */
using System;
using System.Diagnostics;
using System.Threading;
using Microsoft.Win32;

namespace Iris_Updater
{
    class Program
    {
        static void Main(string[] args)
        {

            //Uninstall Iris Camera Driver(s)
            RegistryKey InstalledPrograms;
            string UninstallString;
            string CurrentVersion;
            string DisplayName = "Iris Intraoral Camera Driver";
            string regCurrVersion = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall";
            RegistryKey rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regCurrVersion);
            string[] installedfolders = rk.GetSubKeyNames();
            Console.WriteLine("Searching Registry for a Previous Iris Camera Installation");
            Thread.Sleep(1000);
            foreach (string s in installedfolders)
            {
                
                InstalledPrograms = rk.OpenSubKey(s);
                try
                {
                    // An entry without a DisplayName makes GetValue return null, and calling
                    // ToString on it throws. The empty catch then skips that entry, as it also
                    // does when OpenSubKey returned null.
                    if (InstalledPrograms.GetValue("DisplayName").ToString() == DisplayName && InstalledPrograms.GetValue("DisplayName").ToString() != null)
                    {
                        UninstallString = InstalledPrograms.GetValue("UninstallString").ToString();
                        CurrentVersion = InstalledPrograms.GetValue("DisplayVersion").ToString();
                        Console.WriteLine("Found Version " + CurrentVersion + "\nPreparing to Remove...");
                        Thread.Sleep(1000);
                        // A matching entry whose uninstall command does not name MsiExec.exe is
                        // left in place, and the new installer still runs afterwards.
                        if (UninstallString.Contains("MsiExec.exe"))
                        {
                            // Keeps only the text after MsiExec.exe, e.g. "MsiExec.exe /X{...}"
                            // gives "/X{...}", and adds quiet flags so the removal runs without
                            // prompts. An entry that records /I{...} (install or repair) is turned
                            // into /X{...}, so the product is removed and not repaired.
                            string MsiArguments = UninstallString.Substring(UninstallString.IndexOf("MsiExec.exe", StringComparison.Ordinal) + "MsiExec.exe".Length).TrimStart('"').Trim();
                            if (MsiArguments.StartsWith("/I", StringComparison.OrdinalIgnoreCase)) MsiArguments = "/X" + MsiArguments.Substring(2);
                            Process UninstallProcess = new Process();
                            // Uses the full path in the system directory rather than relying on
                            // the search path to find msiexec.
                            UninstallProcess.StartInfo.FileName = Environment.SystemDirectory + @"\msiexec.exe";
                            UninstallProcess.StartInfo.WorkingDirectory = Environment.SystemDirectory;
                            UninstallProcess.StartInfo.Arguments = MsiArguments + " /quiet /norestart";
                            UninstallProcess.Start();
                            // Blocks until removal finishes, so the old and new packages are never
                            // handled by Windows Installer at the same time.
                            UninstallProcess.WaitForExit();
                            Console.WriteLine("Previous version removed. \nStarting New Installation.");
                            Thread.Sleep(1000);
                        }
                    }

                }
                catch (Exception)
                {

                }
                // Null-conditional because OpenSubKey may have returned null for this subkey name.
                InstalledPrograms?.Close();
            }
            rk.Close();

            //Begin the x64 or x86 Driver Install
            try
            {
                // Checks the operating system, not the process, so a 32-bit build running on
                // 64-bit Windows still picks the x64 package.
                if (Environment.Is64BitOperatingSystem)
                {
                    Console.WriteLine("No Previous Install Found...\nStarting New Installation");
                    Thread.Sleep(1000);
                    Process x64Install = new Process();
                    // A relative name, so the MSI is looked for in the current working directory.
                    // The process is not waited on, and the updater exits while setup is still
                    // running.
                    x64Install.StartInfo.FileName = "IrisSetup_x64.msi";
                    x64Install.Start();
                    
                }
                else
                {
                    Console.WriteLine("No Previous Install Found...\nStarting New Installation");
                    Thread.Sleep(1000);
                    Process x86Install = new Process();
                    x86Install.StartInfo.FileName = "IrisSetup_x86.msi";
                    x86Install.Start();
                    
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("Could not start the installer: " + ex.Message);
                Environment.ExitCode = 1;
            }
        }
    }
}
