#region Imports

using System;

#endregion

namespace PluginInterface
{
    /// <summary>
    ///     Interface for an SelroTor.UM Plugin
    /// </summary>
    public interface IPlugin
    {
        /// <summary>
        ///     The display name of the plugin, perhaps with vendor information
        /// </summary>
        string DisplayName { get; }

        /// <summary>
        ///     The plugin type, i.e import, export, etc
        /// </summary>
        PluginType PluginType { get; }

        /// <summary>
        ///     A brief description of the plugin, what it does, etc
        /// </summary>
        string Description { get; }

        /// <summary>
        ///     A generic path where SelroTor.UM can check to see if there is an updated version of the plugin
        /// </summary>
        string UpdatePath { get; }

        /// <summary>
        ///     The current version of the plugin, Major.Minor.Build.Revision format
        /// </summary>
        Version Version { get; }

        /// <summary>
        ///     The minimum required version of SelroTor.UM required for this plugin to run.
        /// </summary>
        Version RequiredUMVersion { get; }

        /// <summary>
        ///     True/false, whether the plugin's internal configuration dialog may be invoked or not
        /// </summary>
        bool SupportsConfiguration { get; }

        /// <summary>
        ///     Determines if the plugin should be automatically installed by the plugin manager
        /// </summary>
        bool AutoInstall { get; }

        /// <summary>
        ///     Determines if the plugin manager should automatically install updates of this plugin
        /// </summary>
        bool AutoUpdate { get; }

        /// <summary>
        ///     Called when a plugin is installed to perform installation procedures, the
        ///     return value determins if the installation was a success
        /// </summary>
        /// <param name="config"></param>
        bool Install(PluginConfiguration config);

        /// <summary>
        ///     Called when a plugin is uninstalled to perform clean-up tasks.  The return value determines if the uninstall as
        ///     successful.
        /// </summary>
        /// <param name="config"></param>
        bool Uninstall(PluginConfiguration config);

        /// <summary>
        ///     Called when a plugin is started to perform initialization tasks.  The return value determines if initiaization is
        ///     successful.
        /// </summary>
        /// <param name="config"></param>
        bool Initialize(PluginConfiguration config);

        /// <summary>
        ///     Called by SelroTor.UM when a plugin is being invoked for regular requests
        /// </summary>
        /// <param name="request"></param>
        /// <returns>A plugin response object.</returns>
        PluginResponse Execute(PluginRequest request);

        /// <summary>
        ///     Called when by SelroTor.UM when a plugin's configuration is to be aquired for alteration
        /// </summary>
        /// <param name="defaultConfig">If true, the function should return a default configuration, if false the current configuration.</param>
        /// <returns>A current or default configration.</returns>
        PluginConfiguration GetConfiguration(bool defaultConfig = true);

        /// <summary>
        ///     Called when by SelroTor.UM when a plugin is to be shut down.  The return value indicates if the release went
        ///     well.
        /// </summary>
        bool Release();
    }
}
