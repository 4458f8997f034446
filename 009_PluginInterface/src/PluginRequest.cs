#region Imports

using System.Collections.Generic;

#endregion

namespace PluginInterface
{
    /// <summary>
    ///     Represents a request that SelroTor.UM passes to a plugin's Execute method.
    /// </summary>
    public class PluginRequest
    {
        /// <summary>
        ///     The values handed to the plugin, keyed by name (i.e. UserList, SelectedYear, StartDate, EndDate, Report)
        /// </summary>
        public Dictionary<string, object> Parameters { get; set; }
    }
}
