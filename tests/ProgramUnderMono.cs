using System;
using System.Diagnostics;
using System.IO;

/// <summary>
/// Runs a built program of this repository as its own process under mono, from the stubs folder,
/// with a fresh copy of the registry seed (stubs/registry) as Mono's machine hive.
/// </summary>
public sealed class ProgramUnderMono : IDisposable
{
    public static readonly string Stubs = FindStubs();
    public readonly string Hive = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    public readonly ProcessStartInfo Start;

    public ProgramUnderMono(string exe)
    {
        var seed = Path.Combine(Stubs, "registry");
        foreach (var file in Directory.GetFiles(seed, "*", SearchOption.AllDirectories))
        {
            var copy = Hive + file.Substring(seed.Length);
            Directory.CreateDirectory(Path.GetDirectoryName(copy));
            File.Copy(file, copy);
        }
        Start = new ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe))
        { WorkingDirectory = Stubs, UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
        Start.EnvironmentVariables["MONO_REGISTRY_PATH"] = Hive;
    }

    static string FindStubs()
    {
        var dir = AppDomain.CurrentDomain.BaseDirectory;
        while (!Directory.Exists(Path.Combine(dir, "stubs"))) dir = Path.GetDirectoryName(dir);
        return Path.Combine(dir, "stubs");
    }

    /// <summary>
    /// What the program and the processes it started wrote, standard output then standard error;
    /// reads until the last of them has finished writing.
    /// </summary>
    public string Run()
    {
        using var process = Process.Start(Start);
        var errors = process.StandardError.ReadToEndAsync();
        var output = process.StandardOutput.ReadToEnd();
        process.WaitForExit();
        return output + errors.Result;
    }

    public void Dispose() => Directory.Delete(Hive, true);
}
