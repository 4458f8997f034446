/*
 * Checks that the installer host's entry point, given the path of an executable, returns 0, writes
 * a desktop shortcut whose bytes contain that path, and launches the executable. The executable is
 * a temporary shell script whose only action is to create a marker file.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;
using Xunit;

namespace Urlaubsmanager4.Tests.InstallerLauncher
{
    public class InstallerHostTests
    {
        [Fact]
        public void CommitPutsTheConfiguratorShortcutOnTheDesktopAndStartsIt()
        {
            string dir = Path.Combine(Path.GetTempPath(), "um4-installer-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string started = Path.Combine(dir, "started");
            string target = Path.Combine(dir, "UM4DatabaseConfigurator.exe");
            // The script runs through its shebang line only once chmod has marked it executable,
            // so the test needs a shell and chmod on the machine.
            File.WriteAllText(target, "#!/bin/sh\ntouch '" + started + "'\n");
            Process.Start("chmod", "+x \"" + target + "\"").WaitForExit();
            string shortcut = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "UM4 Datenbank erstellen.lnk");

            try
            {
                Assert.Equal(0, InstallerHost.Program.Main(new[] { target }));
                Assert.Contains(target, Encoding.Default.GetString(File.ReadAllBytes(shortcut)));
                // The launched process may not have run by the time Main returns, so the marker is
                // polled for up to 100 × 100 ms, about ten seconds.
                for (int i = 0; i < 100 && !File.Exists(started); i++)
                    Thread.Sleep(100);
                Assert.True(File.Exists(started));
            }
            finally
            {
                // The shortcut lies on the real desktop and not in the temporary folder, so it has
                // to be deleted on its own.
                File.Delete(shortcut);
                Directory.Delete(dir, true);
            }
        }
    }
}
