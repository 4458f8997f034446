using System;

namespace EvroLor.Common
{
    /// <summary>
    /// Enum des Klickstatus auf dem Orgchart. 
    /// Wird für die Styles auf den Knoten benötigt.
    /// </summary>
    public enum ClickStatusEnum
    {
        /// <summary>
        /// Auf ein Knoten geklickt
        /// </summary>
        KlickNode,
        /// <summary>
        /// Über ein Knoten geklickt
        /// </summary>
        UeberKlickNode,
        /// <summary>
        /// Unter Knoten geklickt
        /// </summary>
        UnterKlickNode,
        /// <summary>
        /// Kein Button geklickt
        /// </summary>
        Null
    }
}
