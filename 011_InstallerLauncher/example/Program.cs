// Example: plays the Windows Installer host of the installer action. It hands the action the
// TARGET parameter (the installed program), runs Install and then Commit as the installer does at
// the end of a setup, and tells where the shortcut went.
using System;
using System.Collections;
using System.Configuration.Install;
using System.IO;

namespace InstallerHost
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length != 1)
            {
                Console.WriteLine("usage: InstallerHost.exe <path of the installed UM4DatabaseConfigurator.exe>");
                return 2;
            }

            // A Windows desktop always has this folder; a fresh Linux account may not.
            string desktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
            Directory.CreateDirectory(desktop);

            var action = new InstallerLauncher.InstallerLauncher { Context = new InstallContext() };
            action.Context.Parameters["TARGET"] = Path.GetFullPath(args[0]);
            var savedState = new Hashtable();
            action.Install(savedState);
            action.Commit(savedState);

            string shortcut = Path.Combine(desktop, "UM4 Datenbank erstellen.lnk");
            Console.WriteLine(File.Exists(shortcut) ? "shortcut: " + shortcut : "no shortcut on " + desktop);
            return File.Exists(shortcut) ? 0 : 1;
        }
    }
}
