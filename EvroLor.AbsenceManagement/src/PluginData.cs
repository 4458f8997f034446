/*
 * Carries the registration values of one plug-in as a plain data object; the constructor fills
 * every property except PluginID.
 */
using System;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// A plug-in as registered in the database.
    /// </summary>
    public class PluginData
    {
        /// <summary>
        /// Every argument is stored exactly as given, with no null or range checks, so an empty
        /// name or a negative install count passes through unchanged.
        /// </summary>
        public PluginData(string pluginGUID, string name, Version version, int pluginType, int installCount, bool autoInstall, bool autoUpdate,
                          string description, string urlPath)
        {
            PluginGUID = pluginGUID;
            Name = name;
            Version = version;
            PluginType = pluginType;
            InstallCount = installCount;
            AutoInstall = autoInstall;
            AutoUpdate = autoUpdate;
            Description = description;
            UrlPath = urlPath;
        }

        /// <summary>
        /// Left at 0 by the constructor; callers that need the identifier must assign it after
        /// construction.
        /// </summary>
        public int PluginID { get; set; }
        public string PluginGUID { get; set; }
        public string Name { get; set; }
        public Version Version { get; set; }
        public int PluginType { get; set; }
        public int InstallCount { get; set; }
        public bool AutoInstall { get; set; }
        public bool AutoUpdate { get; set; }
        public string Description { get; set; }
        public string UrlPath { get; set; }
    }
}
