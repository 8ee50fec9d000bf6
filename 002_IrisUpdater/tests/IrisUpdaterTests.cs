using System.IO;
using Xunit;

/// <summary>
/// Runs IrisUpdater.exe from the stubs folder, which holds the installer packages. /msiexec.exe is
/// the stand-in that the README's prerequisites step puts in place.
/// </summary>
public class IrisUpdaterTests : System.IDisposable
{
    const string Uninstall = "LocalMachine/software/microsoft/windows/currentversion/uninstall/";
    const string IrisEntry = Uninstall + "{b9eead6e-1b9f-4233-917d-ced6e2c41271}";
    readonly ProgramUnderMono program = new ProgramUnderMono("IrisUpdater.exe");

    public void Dispose() => program.Dispose();

    // Installer entries often record the install/repair switch /I as their removal command.
    [Theory, InlineData("/X"), InlineData("/I")]
    public void RemovesTheInstalledDriverThenStartsTheNewPackage(string recordedSwitch)
    {
        var entry = Path.Combine(program.Hive, IrisEntry, "values.xml");
        File.WriteAllText(entry, File.ReadAllText(entry).Replace("MsiExec.exe /X", "MsiExec.exe " + recordedSwitch));
        var output = program.Run();
        Assert.Contains("Found Version 2.1.0", output);
        Assert.Contains("msiexec /X{B9EEAD6E-1B9F-4233-917D-CED6E2C41271} /quiet /norestart", output);
        Assert.DoesNotContain("EC0C8457", output);
        Assert.False(Directory.Exists(Path.Combine(program.Hive, IrisEntry)));
        Assert.True(Directory.Exists(Path.Combine(program.Hive, Uninstall, "{ec0c8457-713a-42e5-adf0-21d6f30d92e6}")));
        Assert.InRange(output.IndexOf("Previous version removed"), 0, output.IndexOf("IrisSetup_x64.msi: installing"));
    }

    [Fact]
    public void WithNoDriverInstalledOnlyStartsTheNewPackage()
    {
        Directory.Delete(Path.Combine(program.Hive, IrisEntry), true);
        var output = program.Run();
        Assert.DoesNotContain("msiexec", output);
        Assert.Contains("IrisSetup_x64.msi: installing", output);
    }
}
