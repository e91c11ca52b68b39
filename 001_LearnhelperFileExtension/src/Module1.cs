using Microsoft.Win32;
using System;
using System.Linq;
using System.Windows.Forms;

namespace LearnhelperFileExtension
{
    internal sealed class Module1
    {
        [STAThread]
        public static void Main()
        {
            RegistryKey newKey;

            // Create LHFile registry key
            newKey = My.MyProject.Computer.Registry.ClassesRoot.CreateSubKey("LHFile");
            newKey.SetValue("", "Learnhelper-Datei"); // Do NOT translate this line
            newKey.Close();

            // Standard Icon for .lh files
            newKey = My.MyProject.Computer.Registry.ClassesRoot.CreateSubKey("LHFile\\DefaultIcon");
            newKey.SetValue("", "\"" + Application.StartupPath + "\\Learnhelper.exe\",0");
            newKey.Close();

            // Open path in Learnhelper for right-click in explorer
            newKey = My.MyProject.Computer.Registry.ClassesRoot.CreateSubKey("LHFile\\shell\\open\\command");
            newKey.SetValue("", "\"" + Application.StartupPath + "\\Learnhelper.exe\" \"%1\"");
            newKey.Close();

            // If .lh isn't used, create it.
            newKey = My.MyProject.Computer.Registry.ClassesRoot.CreateSubKey(".lh");
            newKey.SetValue("", "LHFile");
            newKey.Close();

            // Adds OpenWith Hook to file from within explorer.
            newKey = My.MyProject.Computer.Registry.CurrentUser.CreateSubKey("Software\\Microsoft\\Windows\\CurrentVersion\\Explorer\\FileExts\\.lh");
            newKey.SetValue("", "LHFile");
            newKey.Close();

            // Adds OpenWith Hook to file from within explorer.
            newKey = My.MyProject.Computer.Registry.CurrentUser.CreateSubKey("Software\\Microsoft\\Windows\\CurrentVersion\\Explorer\\FileExts\\.lh\\UserChoice");
            newKey.SetValue("Progid", "LHFile"); // Do NOT translate this line
            newKey.Close();
        }
    }
}
