#region Imports

using System;
using System.Collections.Generic;

#endregion

namespace PluginInterface
{
    /// <summary>
    ///     Represents the configuration object that gets passed to communication between SelroTor.UM and a plugin.
    /// </summary>
    public class PluginConfiguration
    {
        private string _Language;
        private string _ApplicationPath;
        private string _PluginPath;
        private string _ReportPath;
        private string _TemplatePath;
        /// <summary>
        /// Set by the host to its own version, which a plugin can compare with its
        /// IPlugin.RequiredUMVersion.
        /// </summary>
        private Version _Version;
        /// <summary>
        /// Unsigned, so a user id can never be negative; zero is also the value when nothing is
        /// set.
        /// </summary>
        private ulong _UserID;
        private Dictionary<string, string> _ConfigData;
        private Dictionary<string, object> _Extensions;
        /// <summary>
        /// Both dictionaries start empty so plugins can add entries without null checks; the
        /// setters still accept null, which would undo this.
        /// </summary>
        public PluginConfiguration()
        {
            // String values here are what PluginBase.TryParseValue reads, keyed by the
            // PluginConstants keys.
            this.ConfigData = new Dictionary<string, string>();
            // Holds values that cannot travel as strings; readers must cast entries to the type
            // they expect.
            this.Extensions = new Dictionary<string, object>();
        }

        #region Previous Code

        /// <summary>
        ///     The 2-character iso language code, i.e. en for English
        /// </summary>
        public string Language
        {
            get
            {
                {
                    return _Language;
                }
            }
            set
            {
                {
                    _Language = value;
                }
            }
        }

        /// <summary>
        ///     The SelroTor.UM application's directory path
        /// </summary>
        public string ApplicationPath
        {
            get
            {
                return _ApplicationPath;
            }
            set
            {
                _ApplicationPath = value;
            }
        }

        /// <summary>
        ///     the SelroTor.UM plugin directory path
        /// </summary>
        public string PluginPath
        {
            get
            {
                return _PluginPath;
            }
            set
            {
                _PluginPath = value;
            }
        }

        /// <summary>
        ///     The SelroTor.UM report path
        /// </summary>
        public string ReportPath
        {
            get
            {
                return _ReportPath;
            }
            set
            {
                _ReportPath = value;
            }
        }

        /// <summary>
        ///     The SelroTor.UM template path
        /// </summary>
        public string TemplatePath
        {
            get
            {
                return _TemplatePath;
            }
            set
            {
                _TemplatePath = value;
            }
        }

        /// <summary>
        ///     The current version of SelroTor.UM
        /// </summary>
        public Version Version
        {
            get
            {
                return _Version;
            }
            set
            {
                _Version = value;
            }
        }

        /// <summary>
        ///     A unique id for the user who is using the system.
        /// </summary>
        public ulong UserID
        {
            get
            {
                return _UserID;
            }
            set
            {
                _UserID = value;
            }
        }

        /// <summary>
        ///     A workspace for passing string config data between a plugin and SelroTor.UM.
        ///     For object-based data, use the Extensions property
        /// </summary>
        public Dictionary<string, string> ConfigData
        {
            get
            {
                return _ConfigData;
            }
            set
            {
                _ConfigData = value;
            }
        }

        /// <summary>
        ///     A workspace for passing Object-based config data.
        /// </summary>
        public Dictionary<string, object> Extensions
        {
            get
            {
                return _Extensions;
            }
            set
            {
                _Extensions = value;
            }
        }

        #endregion
    }
}
