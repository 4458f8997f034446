namespace EvroLor.Common
{
    /// <summary>
    /// Abteilungsstruktur Auswahl
    /// </summary>
    public enum EnumAbtAuswahlHierarchisch
    {
        /// <summary>
        /// Hierarchisch is 0, so it is the default value of this enum.
        /// </summary>
        Hierarchisch = 0, // Anzeige Hierarchisch
        Einzeln
    }
}
