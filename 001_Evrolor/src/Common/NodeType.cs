namespace EvroLor.Common
{
    /// <summary>
    /// NodenType für die Anzeige des Orgcharts
    /// </summary>
    public enum NodeType
    {
        /// <summary>
        /// Explicit values keep each member's number fixed even if members are reordered.
        /// </summary>
        OrgUnit = 0,
        User = 1,
    }
}
