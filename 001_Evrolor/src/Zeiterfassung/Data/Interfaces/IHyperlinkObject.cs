using System;

namespace Evrolor.Zeiterfassung.Data.Interfaces
{
    /// <summary>
    /// An object that can be addressed by a link ("aze://local/object/...").
    /// </summary>
    public interface IHyperlinkObject
    {
        Uri GetBaseUri();
    }

    /// <summary>
    /// A change request on time-table data.
    /// </summary>
    public interface IAction
    {
    }

    /// <summary>
    /// Action that a link carries in its "action" query parameter (HyperlinkUtil.AddAction).
    /// </summary>
    public enum HyperlinkAction
    {
    }
}
