using System;
using System.Diagnostics;
using System.IO;
using Xunit;

/// <summary>
/// Runs the built IrisUpdater.exe under mono from the stubs folder, which holds the installer
/// packages, against a fresh copy of the registry seed. /msiexec.exe is the stand-in that the
/// README's prerequisites step puts in place.
/// </summary>
public class IrisUpdaterTests : IDisposable
{
    static readonly string Stubs = FindStubs();
    const string Uninstall = "LocalMachine/software/microsoft/windows/currentversion/uninstall/";
    const string IrisEntry = Uninstall + "{b9eead6e-1b9f-4233-917d-ced6e2c41271}";
    readonly string hive = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());

    public IrisUpdaterTests()
    {
        var seed = Path.Combine(Stubs, "registry");
        foreach (var file in Directory.GetFiles(seed, "*", SearchOption.AllDirectories))
        {
            var copy = hive + file.Substring(seed.Length);
            Directory.CreateDirectory(Path.GetDirectoryName(copy));
            File.Copy(file, copy);
        }
    }

    public void Dispose() => Directory.Delete(hive, true);

    static string FindStubs()
    {
        var dir = AppDomain.CurrentDomain.BaseDirectory;
        while (!Directory.Exists(Path.Combine(dir, "stubs"))) dir = Path.GetDirectoryName(dir);
        return Path.Combine(dir, "stubs");
    }

    string Run()
    {
        var start = new ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IrisUpdater.exe"))
        { WorkingDirectory = Stubs, UseShellExecute = false, RedirectStandardOutput = true };
        start.EnvironmentVariables["MONO_REGISTRY_PATH"] = hive;
        using var process = Process.Start(start);
        // Reads until the packages it started have finished writing too.
        var output = process.StandardOutput.ReadToEnd();
        process.WaitForExit();
        return output;
    }

    [Fact]
    public void RemovesTheInstalledDriverThenStartsTheNewPackage()
    {
        var output = Run();
        Assert.Contains("Found Version 2.1.0", output);
        Assert.Contains("msiexec /X{B9EEAD6E-1B9F-4233-917D-CED6E2C41271} /quiet /norestart", output);
        Assert.DoesNotContain("EC0C8457", output);
        Assert.False(Directory.Exists(Path.Combine(hive, IrisEntry)));
        Assert.True(Directory.Exists(Path.Combine(hive, Uninstall, "{ec0c8457-713a-42e5-adf0-21d6f30d92e6}")));
        Assert.InRange(output.IndexOf("Previous version removed"), 0, output.IndexOf("IrisSetup_x64.msi: installing"));
    }

    [Fact]
    public void WithNoDriverInstalledOnlyStartsTheNewPackage()
    {
        Directory.Delete(Path.Combine(hive, IrisEntry), true);
        var output = Run();
        Assert.DoesNotContain("msiexec", output);
        Assert.Contains("IrisSetup_x64.msi: installing", output);
    }
}
