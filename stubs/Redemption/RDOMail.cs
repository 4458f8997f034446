// Stand-in for Outlook's MAPI objects as the Redemption library offers them: messages and
// appointments of the local mail store (see RDOSession.cs), each kept as an XML file in its folder's
// directory with its properties, recipients and attachments.
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace Redemption
{
    /// <summary>
    /// Redemption's rdoBusyStatus also has olFree and olTentative, and numbers olBusy 2 and
    /// olOutOfOffice 3. Here they are 0 and 1.
    /// </summary>
    public enum rdoBusyStatus { olBusy, olOutOfOffice }

    public class RDOMail
    {
        internal readonly XElement Data;
        private string path;

        internal RDOMail(string path, XElement data)
        {
            this.path = path;
            Data = data;
        }

        internal static RDOMail Create(string path, string messageClass)
        {
            return Wrap(path, new XElement("item", new XAttribute("class", messageClass)));
        }

        internal static RDOMail Load(string path)
        {
            return Wrap(path, XElement.Load(Path.Combine(RDOSession.StoreRoot, path)));
        }

        private static RDOMail Wrap(string path, XElement data)
        {
            return ((string)data.Attribute("class")).StartsWith("IPM.Appointment") ? new RDOAppointmentItem(path, data) : new RDOMail(path, data);
        }

        internal byte[] EntryIdBytes
        {
            get { return System.Text.Encoding.UTF8.GetBytes(path); }
        }

        public string Subject
        {
            get { return (string)Data.Element("Subject"); }
            set { Data.SetElementValue("Subject", value); }
        }

        public string Body
        {
            get { return (string)Data.Element("Body"); }
            set { Data.SetElementValue("Body", value); }
        }

        public string HTMLBody
        {
            get { return (string)Data.Element("HTMLBody"); }
            set { Data.SetElementValue("HTMLBody", value); }
        }

        public RDOFields Fields
        {
            get { return new RDOFields(Data); }
        }

        public RDORecipients Recipients
        {
            get { return new RDORecipients(Data); }
        }

        public RDOAttachments Attachments
        {
            get { return new RDOAttachments(Data); }
        }

        public int GetIDsFromNames(string GUID, string ID)
        {
            return RDOSession.GetIDsFromNames(GUID, ID);
        }

        public void Save()
        {
            var file = Path.Combine(RDOSession.StoreRoot, path);
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            Data.Save(file);
        }

        public void Delete()
        {
            File.Delete(Path.Combine(RDOSession.StoreRoot, path));
        }

        /// <summary>Sends the message: no transport here, it is moved to its mailbox's Sent Items folder.</summary>
        public void Send()
        {
            Delete();
            path = path.Split('/')[0] + "/Sent Items/" + Path.GetFileName(path);
            Save();
        }
    }

    public class RDOAppointmentItem : RDOMail
    {
        internal RDOAppointmentItem(string path, XElement data) : base(path, data)
        {
        }

        public DateTime Start
        {
            get { return (DateTime)Data.Element("Start"); }
            set { Data.SetElementValue("Start", value); }
        }

        public DateTime End
        {
            get { return (DateTime)Data.Element("End"); }
            set { Data.SetElementValue("End", value); }
        }

        public bool AllDayEvent
        {
            get { return (bool?)Data.Element("AllDayEvent") ?? false; }
            set { Data.SetElementValue("AllDayEvent", value); }
        }

        public string Categories
        {
            get { return (string)Data.Element("Categories"); }
            set { Data.SetElementValue("Categories", value); }
        }

        public bool ReminderSet
        {
            get { return (bool?)Data.Element("ReminderSet") ?? false; }
            set { Data.SetElementValue("ReminderSet", value); }
        }

        public rdoBusyStatus BusyStatus
        {
            get { return (rdoBusyStatus)Enum.Parse(typeof(rdoBusyStatus), (string)Data.Element("BusyStatus") ?? "olBusy"); }
            set { Data.SetElementValue("BusyStatus", value); }
        }
    }

    /// <summary>MAPI properties by tag; the tag's low word gives the type (long, boolean, time, binary, string).</summary>
    public class RDOFields
    {
        private const int PT_LONG = 0x3, PT_BOOLEAN = 0xB, PT_SYSTIME = 0x40, PT_BINARY = 0x102;
        private readonly XElement owner;

        internal RDOFields(XElement owner)
        {
            this.owner = owner;
        }

        public object this[int PropTag]
        {
            get
            {
                var field = owner.Elements("field").FirstOrDefault(f => (int)f.Attribute("tag") == PropTag);
                return field == null ? null : Coerce(PropTag, field.Value);
            }
            set
            {
                owner.Elements("field").Where(f => (int)f.Attribute("tag") == PropTag).Remove();
                var typed = Coerce(PropTag, value);
                if (typed != null)
                    owner.Add(new XElement("field", new XAttribute("tag", PropTag), typed is byte[] ? Convert.ToBase64String((byte[])typed) : typed));
            }
        }

        internal static object Coerce(int propTag, object value)
        {
            if (value == null)
                return null;
            switch (propTag & 0xFFFF)
            {
                case PT_LONG: return Convert.ToInt32(value);
                case PT_BOOLEAN: return value is string ? bool.Parse((string)value) : Convert.ToBoolean(value);
                case PT_SYSTIME: return value is string ? System.Xml.XmlConvert.ToDateTime((string)value, System.Xml.XmlDateTimeSerializationMode.RoundtripKind) : Convert.ToDateTime(value);
                case PT_BINARY: return value is string ? Convert.FromBase64String((string)value) : value;
                // Any property type other than these four comes back as a string here, where
                // Redemption returns such values, doubles or 64-bit integers for example, in their
                // own type.
                default: return Convert.ToString(value);
            }
        }
    }

    public class RDORecipients
    {
        private readonly XElement owner;

        internal RDORecipients(XElement owner = null)
        {
            this.owner = owner ?? new XElement("recipients");
        }

        public int Count
        {
            get { return owner.Elements("recipient").Count(); }
        }

        /// <summary>The recipient at Index, counted from 1.</summary>
        public RDORecipient this[int Index]
        {
            get { return new RDORecipient((string)owner.Elements("recipient").ElementAt(Index - 1)); }
        }

        public RDORecipient Add(string Name)
        {
            // The text is stored as given and later returned as Address. This stub has no address
            // book resolution, unlike Redemption's recipients.
            owner.Add(new XElement("recipient", Name));
            return new RDORecipient(Name);
        }
    }

    public class RDORecipient
    {
        internal RDORecipient(string address)
        {
            Address = address;
        }

        public string Address { get; }
    }

    public class RDOAttachments
    {
        private readonly XElement owner;

        internal RDOAttachments(XElement owner)
        {
            this.owner = owner;
        }

        /// <summary>Attaches the file named by Source.</summary>
        public RDOAttachment Add(object Source)
        {
            // Only a file path works as Source here, and any other object throws
            // InvalidCastException, where Redemption also accepts a message item to attach.
            var file = (string)Source;
            var attachment = new XElement("attachment", new XAttribute("name", Path.GetFileName(file)),
                new XElement("data", Convert.ToBase64String(File.ReadAllBytes(file))));
            owner.Add(attachment);
            return new RDOAttachment(attachment);
        }

        public void Clear()
        {
            owner.Elements("attachment").Remove();
        }
    }

    public class RDOAttachment
    {
        private readonly RDOFields fields;

        internal RDOAttachment(XElement data)
        {
            fields = new RDOFields(data);
        }

        public object this[int PropTag]
        {
            get { return fields[PropTag]; }
            set { fields[PropTag] = value; }
        }
    }
}
