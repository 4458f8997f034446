#region Imports
#endregion
namespace PluginInterface
{
    /// <summary>
    /// Inherits the IPlugin interface but provides information needed to be classified as a report plugin
    /// </summary>
    /// <remarks>additional methods / properties needed for a report plugin</remarks>
    public interface IReportPlugin : IPlugin
    {
        /// <summary>
        /// The file name (with extension) of the RDLC report.
        /// </summary>
        string RdlcName { get; }

        /// <summary>
        /// Describes the dialog that can take place before the plugin is executed, and how options are displayed.
        /// </summary>
        ReportPluginOptionsType ReportPluginOptions { get; }

        /// <summary>
        /// Describes the type of plugin
        /// </summary>
        ReportPluginType ReportPluginType { get; }

    }
}
