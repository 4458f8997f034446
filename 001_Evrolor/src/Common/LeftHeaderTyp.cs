namespace Evrolor.Common
{
    /// <summary>
    /// Numbering starts at 1, so default(LeftHeaderTyp), which is 0, matches no named member.
    /// </summary>
    public enum LeftHeaderTyp
    {
        /// <summary>
        /// Abteilung
        /// </summary>
        ABTEILUNG = 1,
        /// <summary>
        /// Mitarbeiter
        /// </summary>
        MITARBEITER = 2,
        /// <summary>
        /// Datum
        /// </summary>
        DATELIST = 3,
    }
}
