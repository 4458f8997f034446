#region Imports


#endregion

namespace PluginInterface
{
    /// <summary>
    ///     Contains constant values that may be used throughout the plugin model.
    /// </summary>
    /// <remarks>
    ///     Dependencies: None
    /// </remarks>
    public class PluginConstants
    {
        /// <summary>
        ///     The user list key used in a configuration data dictionary
        /// </summary>
        public const string PLUGIN_CFG_USERLIST = "UserList";

        /// <summary>
        ///     The report start date key used in a configuration data dictionary
        /// </summary>
        public const string PLUGIN_CFG_STARTDATE = "StartDate";

        /// <summary>
        ///     The report end date key used in a configuration data dictionary
        /// </summary>
        public const string PLUGIN_CFG_ENDDATE = "EndDate";

        /// <summary>
        ///     The generic selected settings key used in a configuration data dictionary for a plugin report
        /// </summary>
        public const string PLUGIN_CFG_SETTINGS = "SelectedYear";

        /// <summary>
        ///     The seperator used between list items in the database
        /// </summary>
        public const string DB_LIST_SEPARATOR = "|";
    }
}
