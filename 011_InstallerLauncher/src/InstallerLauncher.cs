/*
 * Runs as an installer custom action (found through RunInstaller) that works after commit. It
 * treats the TARGET parameter as the installed executable's path, adds a desktop shortcut when
 * that path names the database configurator, and then starts the target elevated. Any failure in
 * these steps is shown in a message box and is not rethrown out of Commit.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Configuration.Install;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Security;
using System.Windows;
using System.Windows.Forms;

namespace InstallerLauncher
{
    [RunInstaller(true)]

    public class InstallerLauncher : Installer
    {
        public InstallerLauncher()
        {
            InitializeComponent();

        }

        public static void CreateShortcut(string shortcutName, string shortcutPath, string targetFileLocation, string description, string iconpath)
        {
            // The .lnk extension is appended here, so a name "X" with the desktop path gives
            // Desktop\X.lnk.
            string shortcutLocation = Path.Combine(shortcutPath, shortcutName + ".lnk");
            // The shortcut is built through the Windows Script Host COM object, and nothing is
            // written to disk until Save.
            IWshRuntimeLibrary.WshShell shell = new IWshRuntimeLibrary.WshShell();

            IWshRuntimeLibrary.IWshShortcut shortcut = (IWshRuntimeLibrary.IWshShortcut)shell.CreateShortcut(shortcutLocation);
            shortcut.Description = description;
            shortcut.IconLocation = iconpath;
            shortcut.TargetPath = targetFileLocation;
            shortcut.Save();
        }

        public override void Commit(IDictionary savedState)
        {
            // The base commit runs first, so the standard commit finishes before the shortcut and
            // launch steps.
            base.Commit(savedState);

            try
            {
                // If TARGET is missing, the indexer yields null and ToString throws; the catch
                // below then reports it. The match is case-sensitive.
                if(Context.Parameters["TARGET"].ToString().Contains("UM4DatabaseConfigurator.exe"))
                {
                    // create a shortcut for the database configurator on the desktop
                    CreateShortcut("UM4 Datenbank erstellen"
                        , Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        , Context.Parameters["TARGET"].ToString()
                        , "Erstellt eine Datenbank für den UrlaubsManager 4"
                        , Context.Parameters["TARGET"].ToString());
                }

                // start programm after installer has been completed
                Process.Start(new ProcessStartInfo()
                {
                    FileName = Context.Parameters["TARGET"].ToString(),
                    Verb = "runas",
                    WindowStyle = ProcessWindowStyle.Normal,
                    UseShellExecute = true
                });

                this.Dispose();
            } catch (Exception e)
            {
                // The inner message is appended after a colon, so wrapped errors still show their
                // cause.
                if(e.InnerException != null)
                {
                    MessageBox.Show(e.Message + ": " + e.InnerException.Message, "Installer", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    MessageBox.Show(e.Message, "Installer", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            // The container is released only on an explicit Dispose, not when disposing is false.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Vom Komponentenn-Designer generierter Code

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

        #endregion

    }
}
