/*
 * Runs the built registrar under mono from the folder that holds Learnhelper.exe, then checks that
 * it links .lh to the LHFile class, that class's icon and open command, and the per-user Explorer
 * choice to that folder's Learnhelper.exe. The keys are deleted first so that values left by an
 * earlier run cannot pass the asserts.
 */
using System.Diagnostics;
using System.IO;
using Microsoft.Win32;
using Xunit;

public class RegistrarTests
{
    [Fact]
    public void RunWritesTheSixKeysForLearnhelperExeInItsStartFolder()
    {
        // The registrar is built beside Learnhelper.exe: tests/bin/CONFIG/net48 -> 002_Learnhelper/src/bin/CONFIG/net48.
        var bin = new DirectoryInfo(System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/'));
        // With a base folder of tests/bin/Debug/net48, five Parent steps reach the folder above
        // 001_LearnhelperFileExtension, and the result is 002_Learnhelper/src/bin/Debug/net48.
        string folder = Path.Combine(bin.Parent.Parent.Parent.Parent.Parent.FullName, "002_Learnhelper", "src", "bin", bin.Parent.Name, bin.Name);
        string exe = Path.Combine(folder, "LearnhelperFileExtension.exe");
        Assert.True(File.Exists(Path.Combine(folder, "Learnhelper.exe")));
        string fileExts = "Software\\Microsoft\\Windows\\CurrentVersion\\Explorer\\FileExts\\.lh";
        // Passing false makes a missing key no error, so a first run on a clean registry works.
        Registry.ClassesRoot.DeleteSubKeyTree("LHFile", false);
        Registry.ClassesRoot.DeleteSubKeyTree(".lh", false);
        Registry.CurrentUser.DeleteSubKeyTree(fileExts, false);
        using (var process = Process.Start(new ProcessStartInfo("mono", "\"" + exe + "\"") { UseShellExecute = false }))
        {
            process.WaitForExit();
            Assert.Equal(0, process.ExitCode);
        }
        string learnhelper = "\"" + folder + "\\Learnhelper.exe\"";

        Assert.Equal("Learnhelper-Datei", Registry.ClassesRoot.OpenSubKey("LHFile").GetValue(""));
        Assert.Equal(learnhelper + ",0", Registry.ClassesRoot.OpenSubKey("LHFile\\DefaultIcon").GetValue(""));
        Assert.Equal(learnhelper + " \"%1\"", Registry.ClassesRoot.OpenSubKey("LHFile\\shell\\open\\command").GetValue(""));
        Assert.Equal("LHFile", Registry.ClassesRoot.OpenSubKey(".lh").GetValue(""));
        Assert.Equal("LHFile", Registry.CurrentUser.OpenSubKey(fileExts).GetValue(""));
        Assert.Equal("LHFile", Registry.CurrentUser.OpenSubKey(fileExts + "\\UserChoice").GetValue("Progid"));
    }
}
