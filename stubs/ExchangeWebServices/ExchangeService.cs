// Stand-in for the Exchange Web Services managed API (Microsoft.Exchange.WebServices.Data). The
// mail server is not rebuilt: folders live in a local mail store, a folder on disk (appSettings key
// "MailStore" of the program's config, else "MailStore" in the user's application data folder),
// one sub-folder per store ("Public Folders" and one per mailbox address), one directory per mail
// folder, its container class in the file ".folderclass". The Outlook stand-in (stubs/Redemption)
// works on the same store with the same folder IDs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.Exchange.WebServices.Autodiscover;

namespace Microsoft.Exchange.WebServices.Data
{
    public enum ExchangeVersion { Exchange2007_SP1, Exchange2010, Exchange2010_SP1, Exchange2010_SP2, Exchange2013, Exchange2013_SP1 }

    public enum WellKnownFolderName { PublicFoldersRoot }

    public enum IdFormat { EwsId, HexEntryId }

    public class WebCredentials
    {
        public WebCredentials(string username, string password)
        {
            Username = username;
            Password = password;
        }

        internal string Username { get; }
        internal string Password { get; }
    }

    public class ServiceResponseException : Exception
    {
        internal ServiceResponseException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }

    public class ExchangeService
    {
        internal const string PublicFolders = "Public Folders";

        public ExchangeService(ExchangeVersion requestedServerVersion)
        {
            RequestedServerVersion = requestedServerVersion;
        }

        internal ExchangeVersion RequestedServerVersion { get; }

        public WebCredentials Credentials { get; set; }

        public Uri Url { get; set; }

        internal static string StoreRoot
        {
            get
            {
                return ConfigurationManager.AppSettings["MailStore"]
                    ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MailStore");
            }
        }

        /// <summary>Sets Url to the web services address of the mail domain of emailAddress.</summary>
        public void AutodiscoverUrl(string emailAddress, AutodiscoverRedirectionUrlValidationCallback validateRedirectionUrlCallback)
        {
            int at = emailAddress.IndexOf('@');
            if (at < 0)
                throw new ArgumentException("No e-mail address: " + emailAddress, nameof(emailAddress));
            Url = new Uri("https://" + emailAddress.Substring(at + 1) + "/EWS/Exchange.asmx");
        }

        public FindFoldersResults FindFolders(WellKnownFolderName parentFolderName, FolderView view)
        {
            Directory.CreateDirectory(Path.Combine(StoreRoot, PublicFolders));
            return FindFolders(PublicFolders, view);
        }

        public FindFoldersResults FindFolders(FolderId parentFolderId, FolderView view)
        {
            return FindFolders(FolderId.ToPath(parentFolderId.UniqueId), view);
        }

        private FindFoldersResults FindFolders(string parentPath, FolderView view)
        {
            // Only Url is checked here: Credentials are never read, so wrong or missing
            // credentials don't fail as they would against a server.
            if (Url == null)
                throw new InvalidOperationException("The Url property on the ExchangeService object must be set.");
            try
            {
                return new FindFoldersResults(Directory.GetDirectories(Path.Combine(StoreRoot, parentPath))
                    .OrderBy(d => d, StringComparer.OrdinalIgnoreCase)
                    .Take(view.PageSize)
                    .Select(d => Folder.Load(parentPath + "/" + Path.GetFileName(d)))
                    .ToList());
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException)
            {
                throw new ServiceResponseException("The folder " + parentPath + " can't be listed.", e);
            }
        }

        /// <summary>Converts a public folder ID between the web services form (Base64) and the hex entry ID form.</summary>
        public AlternateIdBase ConvertId(AlternateIdBase id, IdFormat destinationFormat)
        {
            // The EWS managed API asks the server to convert. This stub only casts to
            // AlternatePublicFolderId, so any other id type throws InvalidCastException, and it
            // keeps the same bytes, only re-encoding them from Base64 to upper-case hex or back.
            var folderId = (AlternatePublicFolderId)id;
            byte[] bytes = folderId.Format == IdFormat.EwsId ? Convert.FromBase64String(folderId.FolderId) : FromHex(folderId.FolderId);
            return new AlternatePublicFolderId
            {
                Format = destinationFormat,
                FolderId = destinationFormat == IdFormat.EwsId ? Convert.ToBase64String(bytes) : string.Concat(bytes.Select(b => b.ToString("X2")))
            };
        }

        private static byte[] FromHex(string hex)
        {
            return Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray();
        }
    }

    public class FolderView
    {
        public FolderView(int pageSize)
        {
            PageSize = pageSize;
        }

        internal int PageSize { get; }
    }

    public class FindFoldersResults : IEnumerable<Folder>
    {
        private readonly List<Folder> folders;

        internal FindFoldersResults(List<Folder> folders)
        {
            this.folders = folders;
        }

        public int Count
        {
            get { return folders.Count; }
        }

        public IEnumerator<Folder> GetEnumerator()
        {
            return folders.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    public class FolderId
    {
        internal FolderId(string uniqueId)
        {
            UniqueId = uniqueId;
        }

        public string UniqueId { get; }

        internal static string ToPath(string uniqueId)
        {
            return Encoding.UTF8.GetString(Convert.FromBase64String(uniqueId));
        }

        public override bool Equals(object obj)
        {
            var other = obj as FolderId;
            return other != null && other.UniqueId == UniqueId;
        }

        public override int GetHashCode()
        {
            return UniqueId.GetHashCode();
        }
    }

    public class Folder
    {
        internal Folder(string path, string folderClass)
        {
            Id = new FolderId(Convert.ToBase64String(Encoding.UTF8.GetBytes(path)));
            DisplayName = path.Substring(path.LastIndexOf('/') + 1);
            FolderClass = folderClass;
        }

        public FolderId Id { get; }
        public string DisplayName { get; }
        public string FolderClass { get; }

        internal static Folder Load(string path)
        {
            var classFile = Path.Combine(ExchangeService.StoreRoot, path, ".folderclass");
            var folderClass = File.Exists(classFile) ? File.ReadAllText(classFile).Trim() : "IPF.Note";
            return folderClass == "IPF.Appointment" ? new CalendarFolder(path, folderClass) : new Folder(path, folderClass);
        }
    }

    public class CalendarFolder : Folder
    {
        internal CalendarFolder(string path, string folderClass) : base(path, folderClass)
        {
        }
    }

    public abstract class AlternateIdBase
    {
        public IdFormat Format { get; set; }
    }

    public class AlternatePublicFolderId : AlternateIdBase
    {
        public string FolderId { get; set; }
    }
}

namespace Microsoft.Exchange.WebServices.Autodiscover
{
    public delegate bool AutodiscoverRedirectionUrlValidationCallback(string redirectionUrl);
}
