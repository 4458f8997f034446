// Stand-in for Outlook's MAPI objects as the Redemption library offers them (RDOSession and the
// RDO folders, items and tables). Outlook and the mail server are not rebuilt: the session works on
// a local mail store, a folder on disk (appSettings key "MailStore" of the program's config, else
// "MailStore" in the user's application data folder) with one sub-folder per store ("Public
// Folders" and one per mailbox address) and one directory per mail folder. The file "profile" in
// the store names the mailbox address that Logon opens, as Outlook's default profile does. Entry
// IDs are the hex form of a folder's or item's path in the store, as in the Exchange stand-in.
using System;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace Redemption
{
    public enum rdoDefaultFolders { olFolderCalendar, olFolderOutbox, olFolderSentMail }

    public class RDOSession
    {
        private string mailbox;

        internal static string StoreRoot
        {
            get
            {
                return ConfigurationManager.AppSettings["MailStore"]
                    ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MailStore");
            }
        }

        /// <summary>The ID of a named property, the same in every store: its line in the store's file "names", above 0x8000, in the high word.</summary>
        internal static int GetIDsFromNames(string guid, string name)
        {
            var file = Path.Combine(StoreRoot, "names");
            var names = File.Exists(file) ? File.ReadAllLines(file).ToList() : new System.Collections.Generic.List<string>();
            var key = guid + " " + name;
            if (!names.Contains(key))
            {
                Directory.CreateDirectory(StoreRoot);
                File.AppendAllLines(file, new[] { key });
                names.Add(key);
            }
            return (0x8000 + names.IndexOf(key)) << 16;
        }

        internal static string ToEntryId(string path)
        {
            return string.Concat(Encoding.UTF8.GetBytes(path).Select(b => b.ToString("X2")));
        }

        internal static string FromEntryId(string entryId)
        {
            return Encoding.UTF8.GetString(Enumerable.Range(0, entryId.Length / 2).Select(i => Convert.ToByte(entryId.Substring(i * 2, 2), 16)).ToArray());
        }

        /// <summary>Opens the mailbox that the store's profile names (ProfileName where given).</summary>
        public void Logon(object ProfileName = null, object Password = null, object ShowDialog = null, object NewSession = null,
            object ParentWindowHandle = null, object NoMailbox = null)
        {
            var profile = Path.Combine(StoreRoot, "profile");
            var address = ProfileName as string ?? (File.Exists(profile) ? File.ReadAllText(profile).Trim() : "");
            if (address == "")
                throw new InvalidOperationException("No mail profile in " + StoreRoot);
            Directory.CreateDirectory(Path.Combine(StoreRoot, address));
            mailbox = address;
        }

        public bool LoggedOn
        {
            get { return mailbox != null; }
        }

        public void Logoff()
        {
            mailbox = null;
        }

        private string Mailbox
        {
            get
            {
                if (mailbox == null)
                    throw new InvalidOperationException("The session is not logged on.");
                return mailbox;
            }
        }

        public RDOAddressEntry CurrentUser
        {
            get { return new RDOAddressEntry(Mailbox); }
        }

        public RDOAddressBook AddressBook
        {
            get { return new RDOAddressBook(); }
        }

        public RDOFolder GetDefaultFolder(rdoDefaultFolders FolderType)
        {
            var name = FolderType == rdoDefaultFolders.olFolderCalendar ? "Calendar" : FolderType == rdoDefaultFolders.olFolderOutbox ? "Outbox" : "Sent Items";
            var folder = new RDOFolder(Mailbox + "/" + name);
            if (!Directory.Exists(folder.FullPath))
            {
                Directory.CreateDirectory(folder.FullPath);
                File.WriteAllText(Path.Combine(folder.FullPath, RDOFolder.ClassFile), FolderType == rdoDefaultFolders.olFolderCalendar ? "IPF.Appointment" : "IPF.Note");
            }
            return folder;
        }

        public RDOFolder GetFolderFromID(string EntryIDFolder, object EntryIDStore = null)
        {
            var folder = new RDOFolder(FromEntryId(EntryIDFolder));
            if (EntryIDFolder == "" || !Directory.Exists(folder.FullPath))
                throw new DirectoryNotFoundException("No folder with the entry ID " + EntryIDFolder);
            return folder;
        }

        public RDOMail GetMessageFromID(string EntryIDMessage, object EntryIDStore = null)
        {
            return RDOMail.Load(FromEntryId(EntryIDMessage));
        }

        /// <summary>Lets the user pick a folder of any store; Nothing when the dialog is cancelled.</summary>
        public RDOFolder PickFolder(object ParentWindow = null, object Caption = null, object AllowedFolderTypes = null,
            object ShowNewFolderButton = null, object DefaultFolder = null)
        {
            var tree = new TreeView { Dock = DockStyle.Fill };
            foreach (var store in Directory.GetDirectories(StoreRoot))
                tree.Nodes.Add(Node(Path.GetFileName(store)));
            tree.ExpandAll();
            return Pick(Caption as string, tree, () => tree.SelectedNode == null ? null : new RDOFolder((string)tree.SelectedNode.Tag));
        }

        private static TreeNode Node(string path)
        {
            var node = new TreeNode(path.Substring(path.LastIndexOf('/') + 1)) { Tag = path };
            foreach (var child in Directory.GetDirectories(Path.Combine(StoreRoot, path)))
                node.Nodes.Add(Node(path + "/" + Path.GetFileName(child)));
            return node;
        }

        internal static T Pick<T>(string caption, Control list, Func<T> selection) where T : class
        {
            using (var form = new Form { Text = caption ?? "", Size = new System.Drawing.Size(400, 450), StartPosition = FormStartPosition.CenterParent })
            {
                var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 35 };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
                buttons.Controls.AddRange(new Control[] { cancel, ok });
                form.Controls.Add(list);
                form.Controls.Add(buttons);
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                // Taken while the list still shows: Mono's lists forget their selection once the form closes.
                T picked = null;
                form.FormClosing += (sender, e) => picked = form.DialogResult == DialogResult.OK ? selection() : null;
                form.ShowDialog();
                return picked;
            }
        }
    }

    public class RDOAddressEntry
    {
        internal RDOAddressEntry(string address)
        {
            Address = address;
        }

        public string Address { get; }
    }

    public class RDOAddressBook
    {
        /// <summary>Lets the user pick the addresses of the store's mailboxes.</summary>
        public RDORecipients ShowAddressBook(object AddressLists = null, object Title = null, object OneAddress = null)
        {
            var list = new ListBox { Dock = DockStyle.Fill, SelectionMode = true.Equals(OneAddress) ? SelectionMode.One : SelectionMode.MultiExtended };
            list.Items.AddRange(Directory.GetDirectories(RDOSession.StoreRoot).Select(Path.GetFileName)
                .Where(name => name != "Public Folders").ToArray<object>());
            var recipients = new RDORecipients();
            foreach (var address in RDOSession.Pick(Title as string, list, () => list.SelectedItems.Cast<string>().ToList()) ?? Enumerable.Empty<string>())
                recipients.Add(address);
            return recipients;
        }
    }

    public class MAPIUtils
    {
        /// <summary>The bytes of a binary property as a hex string.</summary>
        public string HrArrayToString(object InputArray)
        {
            return string.Concat(((byte[])InputArray).Select(b => b.ToString("X2")));
        }
    }
}

/// <summary>Makes the Redemption objects, as the loader that ships with the library does.</summary>
public static class RedemptionLoader
{
    public static Redemption.RDOSession new_RDOSession()
    {
        return new Redemption.RDOSession();
    }

    public static Redemption.MAPIUtils new_MAPIUtils()
    {
        return new Redemption.MAPIUtils();
    }
}
