// Stand-in for Outlook's MAPI objects as the Redemption library offers them: folders of the local
// mail store (see RDOSession.cs), their items and the MAPI table over those items with its
// property restrictions.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Redemption
{
    public enum rdoItemType { olMailItem = 0, olAppointmentItem = 1 }

    public enum RestrictionKind { RES_AND, RES_PROPERTY }

    public enum PropsRelop { RELOP_EQ }

    public class RDOStore
    {
        internal RDOStore(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }

    public class RDOFolder
    {
        internal const string ClassFile = ".folderclass";
        private readonly string path;

        internal RDOFolder(string path)
        {
            this.path = path;
        }

        internal string FullPath
        {
            get { return Path.Combine(RDOSession.StoreRoot, path); }
        }

        public string Name
        {
            get { return path.Substring(path.LastIndexOf('/') + 1); }
        }

        public string EntryID
        {
            get { return RDOSession.ToEntryId(path); }
        }

        public string StoreID
        {
            get { return RDOSession.ToEntryId(Store.Name); }
        }

        public RDOStore Store
        {
            get { return new RDOStore(path.Split('/')[0]); }
        }

        public RDOFolder Parent
        {
            get { return path.Contains('/') ? new RDOFolder(path.Substring(0, path.LastIndexOf('/'))) : null; }
        }

        public rdoItemType DefaultItemType
        {
            get
            {
                var classFile = Path.Combine(FullPath, ClassFile);
                return File.Exists(classFile) && File.ReadAllText(classFile).Trim() == "IPF.Appointment" ? rdoItemType.olAppointmentItem : rdoItemType.olMailItem;
            }
        }

        public RDOItems Items
        {
            get { return new RDOItems(this, path); }
        }

        public int GetIDsFromNames(string GUID, string ID)
        {
            return RDOSession.GetIDsFromNames(GUID, ID);
        }
    }

    public class RDOItems
    {
        private readonly RDOFolder folder;
        private readonly string path;

        internal RDOItems(RDOFolder folder, string path)
        {
            this.folder = folder;
            this.path = path;
        }

        /// <summary>A new, not yet saved item of the message class given (IPM.Appointment, IPM.Note ...).</summary>
        public RDOMail Add(object Type = null)
        {
            // Redemption also accepts an item type number here. In this stub anything that isn't a
            // string, an rdoItemType value included, is ignored and the folder's default class
            // (IPM.Appointment or IPM.Note) is used.
            var messageClass = Type as string ?? (folder.DefaultItemType == rdoItemType.olAppointmentItem ? "IPM.Appointment" : "IPM.Note");
            return RDOMail.Create(path + "/" + Guid.NewGuid().ToString("N") + ".xml", messageClass);
        }

        public MAPITable MAPITable
        {
            get
            {
                Directory.CreateDirectory(folder.FullPath);
                return new MAPITable(Directory.GetFiles(folder.FullPath, "*.xml").Select(f => RDOMail.Load(path + "/" + System.IO.Path.GetFileName(f))).ToList());
            }
        }
    }

    public class MAPITable
    {
        private const int PR_ENTRYID = 0x0FFF0102;
        private readonly List<RDOMail> items;
        private List<RDOMail> rows;
        private int position;

        internal MAPITable(List<RDOMail> items)
        {
            this.items = items;
            rows = items;
            Filter = new TableFilter(this);
        }

        public TableFilter Filter { get; }

        public object Columns { get; set; }

        public void GoToFirst()
        {
            position = 0;
        }

        /// <summary>The values of the columns' properties in the next row, Nothing after the last row.</summary>
        public object GetRow()
        {
            if (position >= rows.Count)
                return null;
            var item = rows[position++];
            // Columns must be an object array of property tags here, where Redemption also takes a
            // comma-separated string of property names. Each tag but PR_ENTRYID, whose bytes are
            // the item's UTF-8 store path, is read from the item's stored fields.
            return ((object[])Columns).Select(tag => Convert.ToInt32(tag) == PR_ENTRYID ? item.EntryIdBytes : item.Fields[Convert.ToInt32(tag)]).ToArray();
        }

        internal void Restrict(IRestriction restriction)
        {
            rows = restriction == null ? items : items.Where(restriction.Matches).ToList();
            position = 0;
        }
    }

    internal interface IRestriction
    {
        bool Matches(RDOMail item);
    }

    public class TableFilter
    {
        private readonly MAPITable table;
        private IRestriction restriction;

        internal TableFilter(MAPITable table)
        {
            this.table = table;
        }

        public void Clear()
        {
            restriction = null;
            table.Restrict(null);
        }

        public object SetKind(RestrictionKind Kind)
        {
            restriction = RestrictionAnd.New(Kind);
            return restriction;
        }

        public void Restrict()
        {
            table.Restrict(restriction);
        }
    }

    public class RestrictionAnd : IRestriction
    {
        private readonly List<IRestriction> restrictions = new List<IRestriction>();

        internal static IRestriction New(RestrictionKind kind)
        {
            return kind == RestrictionKind.RES_AND ? (IRestriction)new RestrictionAnd() : new RestrictionProperty();
        }

        public object Add(RestrictionKind Kind)
        {
            var restriction = New(Kind);
            restrictions.Add(restriction);
            return restriction;
        }

        bool IRestriction.Matches(RDOMail item)
        {
            return restrictions.All(r => r.Matches(item));
        }
    }

    public class RestrictionProperty : IRestriction
    {
        public PropsRelop relop { get; set; }
        public int ulPropTag { get; set; }
        public object lpProp { get; set; }

        bool IRestriction.Matches(RDOMail item)
        {
            return Equals(item.Fields[ulPropTag], RDOFields.Coerce(ulPropTag, lpProp));
        }
    }
}
