namespace Evrolor.Common
{
    /// <summary>
    /// Sorting of employees
    /// </summary>
    public enum MitarbeiterSortEnum
    {
        /// <summary>
        /// Explicit values keep each sort choice's number fixed even if members are reordered.
        /// </summary>
        FirstName = 0,
        SurName = 1,
        PersonalNumber = 2,
        Position = 3,
    }
}
