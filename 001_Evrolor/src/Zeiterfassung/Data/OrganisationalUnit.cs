using System.Collections.Generic;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// An organisational unit of the absence manager as the time tracking sees it.
    /// </summary>
    public class OrganisationalUnit
    {
        public int ID { get; set; }

        public string Name { get; set; }
    }

    /// <summary>
    /// An organisational unit with its place in the tree and its sub-units.
    /// </summary>
    public class TreeOrganisationalUnit : OrganisationalUnit
    {
        public int ParentID { get; set; }

        public int TreeLevel { get; set; }

        public List<TreeOrganisationalUnit> DirectChildren { get; } = new List<TreeOrganisationalUnit>();
    }
}
