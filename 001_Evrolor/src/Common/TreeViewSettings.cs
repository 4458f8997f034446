namespace Evrolor.Common
{
    /// <summary>
    /// A user's stored state of one unit node in a tree view: expanded, checked.
    /// </summary>
    public class TreeViewSettings
    {
        public ulong treeId { get; set; }

        public int UnitId { get; set; }

        public bool IsExpanded { get; set; }

        public bool IsChecked { get; set; }
    }

    /// <summary>
    /// The tree view that settings belong to, stored as its number in UserTreeViewSettings.
    /// </summary>
    public enum TreeViewControlTypEnum
    {
    }
}
