/*
 * Reads and writes settings kept in the database: global parameters, per-user settings, the name
 * of root unit 0, plug-in records and per-user plug-in configuration. Most writes first run an
 * UPDATE and INSERT a row only when the UPDATE touched none, so a key is created on its first
 * write. Only global parameters go through the shared cache: each is read once and refreshed by
 * SetGlobalParameter, so IsSchichtenModulAktiv and the unit code see a newly written value without
 * another query. All other reads query the database every time.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Global parameters, per-user settings, the organisation's name and the plug-in registry.
    /// </summary>
    public partial class AbsenceManager
    {
        /// <summary>
        /// The parameter's value; empty when it is not set. Values are kept until ClearCache.
        /// </summary>
        public string GetGlobalParameter(string parameter)
        {
            object value;
            // The "GlobalParameter:" prefix keeps parameters apart from other keys in the shared
            // cache; an empty result is cached too, so an unset parameter is not queried again
            // until ClearCache.
            if (!cache.TryGetValue("GlobalParameter:" + parameter, out value))
                cache["GlobalParameter:" + parameter] = value = Text(Scalar("SELECT value FROM GlobalParameter WHERE parameter = @p0", parameter));
            // The cast holds because this file only ever caches strings under this prefix.
            return (string)value;
        }

        public bool SetGlobalParameter(string parameter, string value)
        {
            // Execute returns the rows touched; 0 means the parameter has no row yet, so it is
            // inserted.
            if (Execute("UPDATE GlobalParameter SET value = @p1 WHERE parameter = @p0", parameter, value) == 0)
                Execute("INSERT INTO GlobalParameter (parameter, value) VALUES (@p0, @p1)", parameter, value);
            // Refreshing the cache after the write lets later reads return the new value; a null
            // is cached as empty, the same as an unset parameter reads.
            cache["GlobalParameter:" + parameter] = value ?? string.Empty;
            return true;
        }

        /// <summary>
        /// The user's setting; empty when it is not set.
        /// </summary>
        public string GetUserSettings(ulong userID, string key)
        {
            return Text(Scalar("SELECT value FROM UserSetting WHERE userID = @p0 AND setting = @p1", userID, key));
        }

        public void SetUserSettings(ulong userID, string key, string value)
        {
            // Same upsert as for global parameters, keyed by user and setting.
            if (Execute("UPDATE UserSetting SET value = @p2 WHERE userID = @p0 AND setting = @p1", userID, key, value) == 0)
                Execute("INSERT INTO UserSetting (userID, setting, value) VALUES (@p0, @p1, @p2)", userID, key, value);
        }

        /// <summary>
        /// The shift module (time tracking's shift plans) is switched on.
        /// </summary>
        public bool IsSchichtenModulAktiv()
        {
            // Only the exact value "1" means on; empty or any other value means off.
            return GetGlobalParameter("SHIFT_MODULE") == "1";
        }

        /// <summary>
        /// The organisation's name is that of the company, the root unit 0.
        /// </summary>
        public string GetOrganisationName()
        {
            return Text(Scalar("SELECT organisationalUnitName FROM OrganisationalUnit WHERE organisationalUnitID = 0"));
        }

        public bool SetOrganisationName(string name)
        {
            // Nothing is inserted, so this is true only when the row of unit 0 exists and was
            // updated.
            return Execute("UPDATE OrganisationalUnit SET organisationalUnitName = @p0 WHERE organisationalUnitID = 0", name) > 0;
        }

        #region Plug-ins

        /// <summary>
        /// The registered plug-ins, newest registration first; null arguments match all.
        /// </summary>
        public List<PluginData> GetPlugins(string pluginGUID, string version)
        {
            List<PluginData> plugins = new List<PluginData>();
            // A null argument makes "@p IS NULL" true, which skips that filter; for example,
            // GetPlugins(guid, null) returns every version of that plug-in.
            foreach (DataRow row in Query("SELECT * FROM Plugin WHERE (@p0 IS NULL OR pluginGUID = @p0) AND (@p1 IS NULL OR version = @p1) ORDER BY pluginID DESC",
                                          pluginGUID, version).Rows)
                plugins.Add(new PluginData(Text(row["pluginGUID"]), Text(row["pluginName"]), new Version(Text(row["version"])), Convert.ToInt32(row["pluginType"]),
                                           Convert.ToInt32(row["installCount"]), Flag(row["autoInstall"]), Flag(row["autoUpdate"]), Text(row["description"]),
                                           Text(row["urlPath"])) { PluginID = Convert.ToInt32(row["pluginID"]) });
            return plugins;
        }

        /// <summary>
        /// Registers the plug-in (PluginID 0) or stores its data; returns its ID.
        /// </summary>
        public int SetPlugin(PluginData plugin)
        {
            // The array order gives @p0 to @p9; @p0, the ID, is used only by the UPDATE. A null
            // Version is stored as an empty string.
            object[] values = { plugin.PluginID, plugin.PluginGUID, plugin.Name, plugin.Version == null ? string.Empty : plugin.Version.ToString(),
                                plugin.PluginType, plugin.InstallCount, plugin.AutoInstall, plugin.AutoUpdate, plugin.Description, plugin.UrlPath };
            // A new plug-in's ID comes back from SCOPE_IDENTITY; plugin.PluginID is not set here,
            // so the caller must keep the returned value.
            if (plugin.PluginID == 0)
                return Convert.ToInt32(Scalar("INSERT INTO Plugin (pluginGUID, pluginName, version, pluginType, installCount, autoInstall, autoUpdate, description, urlPath) " +
                                              "VALUES (@p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9); SELECT CAST(SCOPE_IDENTITY() AS int)", values));
            Execute("UPDATE Plugin SET pluginGUID = @p1, pluginName = @p2, version = @p3, pluginType = @p4, installCount = @p5, autoInstall = @p6, " +
                    "autoUpdate = @p7, description = @p8, urlPath = @p9 WHERE pluginID = @p0", values);
            // Returns the given ID even when no row matched it.
            return plugin.PluginID;
        }

        /// <summary>
        /// The user's settings of the plug-in, under its GUID.
        /// </summary>
        public Dictionary<string, Dictionary<string, string>> GetPluginUserConfig(ulong userID, string pluginGUID)
        {
            Dictionary<string, Dictionary<string, string>> config = new Dictionary<string, Dictionary<string, string>>();
            foreach (DataRow row in Query("SELECT configKey, value FROM PluginUserConfig WHERE userID = @p0 AND pluginGUID = @p1", userID, pluginGUID).Rows)
            {
                // The GUID key is added only once a row exists, so with no settings the result is
                // an empty dictionary.
                if (!config.ContainsKey(pluginGUID))
                    config[pluginGUID] = new Dictionary<string, string>();
                // Column 0 is configKey and column 1 is value; a repeated key keeps the last row
                // read.
                config[pluginGUID][Text(row[0])] = Text(row[1]);
            }
            return config;
        }

        public bool SetPluginUserConfig(ulong userID, string pluginGUID, Dictionary<string, string> keysValues)
        {
            // Each pair is upserted on its own; an empty dictionary writes nothing, and the result
            // is true in every case.
            foreach (KeyValuePair<string, string> pair in keysValues)
                if (Execute("UPDATE PluginUserConfig SET value = @p3 WHERE userID = @p0 AND pluginGUID = @p1 AND configKey = @p2", userID, pluginGUID, pair.Key, pair.Value) == 0)
                    Execute("INSERT INTO PluginUserConfig (userID, pluginGUID, configKey, value) VALUES (@p0, @p1, @p2, @p3)", userID, pluginGUID, pair.Key, pair.Value);
            return true;
        }

        #endregion
    }
}
