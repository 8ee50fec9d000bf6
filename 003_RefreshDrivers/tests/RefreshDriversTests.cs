/*
 * These tests run RefreshDrivers under mono with its own HOME and working folder, and a fresh
 * machine hive from ProgramUnderMono. The constructor copies Devcon.exe and both INF files into
 * the working folder and writes the saved preferences into the user's hive. Each test then runs
 * the program once and checks its output, the stored preferences and the services' Status values.
 * Dispose deletes the hive and both temporary folders.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Xunit;

/// <summary>
/// Runs RefreshDrivers.exe with its own HOME (the user's hive) and a working folder that holds
/// Devcon.exe and the INF files, as the tool's folder does on Windows.
/// </summary>
public class RefreshDriversTests : System.IDisposable
{
    // The preferences before the run; Hue is missing.
    static readonly Dictionary<string, int> Saved = new Dictionary<string, int>
    {
        ["ActivatedHue"] = 0, ["Brightness"] = 109, ["Contrast"] = 174, ["Saturation"] = 255,
        ["Sharpness"] = 2, ["DeInterlace"] = 1, ["StartResolution"] = 3, ["Activated"] = 1,
        ["Hide Bad Frames"] = 1, ["Hide Device Msg"] = 0,
    };
    readonly ProgramUnderMono program = new ProgramUnderMono("RefreshDrivers.exe");
    readonly string home = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    readonly string work = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());

    /// <summary>
    /// Mono keeps the CurrentUser hive under HOME's .mono/registry, one folder per key with
    /// lower-case names and a values.xml inside.
    /// </summary>
    string Preferences => Path.Combine(home, ".mono/registry/CurrentUser/software/netempiacam/videoprocamp0/values.xml");

    public RefreshDriversTests()
    {
        Directory.CreateDirectory(work);
        foreach (var file in new[] { "Devcon.exe", "NET_2860.inf", "NET_2860_x64.inf" })
            File.Copy(Path.Combine(ProgramUnderMono.Stubs, file), Path.Combine(work, file));
        // Creating the key's folder also creates home, which is never created on its own.
        Directory.CreateDirectory(Path.GetDirectoryName(Preferences));
        // Each saved pair becomes an int value element; Hue is left out so the test can check that
        // the program adds it as 0.
        File.WriteAllText(Preferences, new XElement("values", Saved.Select(p =>
            new XElement("value", new XAttribute("name", p.Key), new XAttribute("type", "int"), p.Value))).ToString());
        program.Start.WorkingDirectory = work;
        program.Start.EnvironmentVariables["HOME"] = home;
    }

    public void Dispose()
    {
        program.Dispose();
        Directory.Delete(home, true);
        Directory.Delete(work, true);
    }

    /// <summary>
    /// Single throws unless the key has exactly one Status value, and the int cast parses that
    /// element's text.
    /// </summary>
    int ServiceStatus(string name) =>
        (int)XDocument.Load(Path.Combine(program.Hive, "LocalMachine/system/currentcontrolset/services", name, "values.xml"))
            .Root.Elements("value").Single(v => (string)v.Attribute("name") == "Status");

    [Fact]
    public void KeepsThePreferencesUpdatesTheX86DriverAndResetsTheServices()
    {
        var output = program.Run();
        Assert.Contains("WScript.Shell runs: C:/Windows/system32/regsvr32.exe /s netvecam.ax", output);
        Assert.Contains("from NET_2860.inf", output);
        var stored = XDocument.Load(Preferences).Root.Elements("value")
            .ToDictionary(v => (string)v.Attribute("name"), v => (string)v.Attribute("type") + " " + v.Value);
        // The dictionaries must be equal, so every stored value must have type int and no extra
        // name may appear.
        var expected = Saved.Concat(new[] { new KeyValuePair<string, int>("Hue", 0) });
        Assert.Equal(expected.ToDictionary(p => p.Key, p => "int " + p.Value), stored);
        // The running service is stopped and started again, the stopped one only started.
        Assert.InRange(output.IndexOf("NET Service 1.02 stopped"), 0, output.IndexOf("NET Service 1.02 started"));
        Assert.DoesNotContain("NET Service 4.02 stopped", output);
        Assert.Contains("NET Service 4.02 started", output);
        Assert.Contains("NET Service 1.02 ..... Reset", output);
        Assert.Contains("NET Service 4.02 ..... Reset", output);
        // 4 is Running in the stub's ServiceControllerStatus, so both services end up running.
        Assert.Equal(4, ServiceStatus("net service 1.02"));
        Assert.Equal(4, ServiceStatus("net service 4.02"));
    }

    [Fact]
    public void WithSysWow64UsesTheX64DriverAndRegsvr32()
    {
        // On Unix this is a relative path, so the folder lands inside the working folder that the
        // program runs from.
        Directory.CreateDirectory(Path.Combine(work, "C:/Windows/SysWow64"));
        var output = program.Run();
        Assert.Contains("x64 Architecture detected", output);
        Assert.Contains("WScript.Shell runs: C:/Windows/Syswow64/regsvr32.exe /s netvecam.ax", output);
        Assert.Contains("from NET_2860_x64.inf", output);
    }
}
