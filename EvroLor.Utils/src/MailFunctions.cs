using System;
using System.ComponentModel;
using System.Diagnostics;

namespace EvroLor.Utils
{
    public static class MailFunctions
    {
        /// <summary>
        /// Opens a new mail in the user's mail program; nothing happens where none is set up.
        /// </summary>
        public static void OpenEmail(string address, string subject, string body)
        {
            string link = "mailto:" + address + "?subject=" + Uri.EscapeDataString(subject ?? string.Empty) + "&body=" + Uri.EscapeDataString(body ?? string.Empty);
            try
            {
                Process.Start(link);
            }
            catch (Win32Exception)
            {
                // no program for mailto: links
            }
        }
    }
}
