#region Imports
#endregion
namespace PluginInterface
{
    /// <summary>
    /// Describes the general type of a plugin, i.e. Import, export, etc.
    /// </summary>
    /// <remarks>Dependencies: None</remarks>
    public enum PluginType
    {
        /// <summary>
        /// Being zero, this is the value of an unset PluginType.
        /// </summary>
        AllOrUnknown,
        Import,
        Export,
        Report,
        /// <summary>
        /// Custom is fixed at 99, leaving room for more standard types in between; stored or
        /// compared values depend on these numbers, so existing members must not be renumbered.
        /// </summary>
        Custom = 99
    }

    public enum ReportPluginOptionsType
    {
        DefaultOptions,
        DefaultSelectionOptions,
        PluginProvidesOptions
    }

    /// <summary>
    /// Describes how a plugin is distributed
    /// </summary>
    /// <remarks>Dependencies: None</remarks>
    public enum PluginDistributionType
    {
        PublicFree,
        PublicLicensed,
        CustomerSpecific
    }

    /// <summary>
    /// Describes the format of a report plugin
    /// </summary>
    /// <remarks>Dependencies: None</remarks>
    public enum ReportPluginType
    {
        Unknown,
        Rdlc,
        Word,
        Excel
    }

    /// <summary>
    /// Describes the response from the plugin e.g. OK, Info, Fail, Cancelled
    /// </summary>
    /// <remarks>Dependencies: None</remarks>
    public enum PluginResponseType
    {
        /// <summary>
        /// Being zero, OK is the value of a new PluginResponse whose ResponseType is never set, so
        /// a plugin that forgets to set it reports success.
        /// </summary>
        OK,
        Info,
        Fail,
        Cancelled
    }
}
