// A report plug-in written for the tests on 009's PluginBase: it shows how many employees the
// report asks for in which year, and counts its runs in the configuration that the program keeps
// for the user.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using PluginInterface;

[assembly: Guid("6f1c2a34-8d2e-4b7a-9c51-0e2d3f4a5b6c")]

namespace SamplePlugin
{
    public class AbsenceCountPlugin : PluginBase, IReportPlugin
    {
        private PluginConfiguration configuration;

        /// <summary>
        /// The host reads the members from here down to ReportPluginType to describe the plug-in;
        /// they hold fixed values and have no other effect in this class.
        /// </summary>
        public string DisplayName => "Absence count";
        public PluginType PluginType => PluginType.Report;
        public string Description => "Counts the employees of a report.";
        public string UpdatePath => string.Empty;
        public Version Version => new Version(1, 0, 0, 0);
        public Version RequiredUMVersion => new Version(4, 0, 0, 0);
        public bool SupportsConfiguration => true;
        public bool AutoInstall => false;
        public bool AutoUpdate => false;
        public string RdlcName => "AbsenceCount.rdlc";
        public ReportPluginOptionsType ReportPluginOptions => ReportPluginOptionsType.DefaultOptions;
        public ReportPluginType ReportPluginType => ReportPluginType.Excel;

        /// <summary>
        /// Install and Uninstall do no work and report success for any configuration, even null.
        /// </summary>
        public bool Install(PluginConfiguration config) => true;

        public bool Uninstall(PluginConfiguration config) => true;

        /// <summary>
        /// Keeps the configuration the host passes in. Execute and GetConfiguration(false) read
        /// this stored object, so Initialize has to run before Execute.
        /// </summary>
        public bool Initialize(PluginConfiguration config)
        {
            configuration = config;
            return true;
        }

        /// <summary>Needs the user list and the year; without them the run fails.</summary>
        public PluginResponse Execute(PluginRequest request)
        {
            if (!CheckParameters(request.Parameters.Keys, PluginConstants.PLUGIN_CFG_USERLIST, PluginConstants.PLUGIN_CFG_SETTINGS))
                throw new ArgumentException("The report names no employees or no year.");
            // runs starts as a boxed int 0, so the cast to int still holds when TryParseValue
            // leaves it unchanged. The count is written back as a string: 0 becomes "1", and a
            // stored 4 read back as an int becomes "5".
            object runs = 0;
            TryParseValue(configuration.ConfigData, "Runs", ref runs);
            configuration.ConfigData["Runs"] = ((int)runs + 1).ToString();
            // Only the Count of the user list is used, so the parameter must be an ICollection or
            // the cast throws. For example, three users and a settings value of 2024 give "3
            // employees in 2024".
            int employees = ((ICollection)request.Parameters[PluginConstants.PLUGIN_CFG_USERLIST]).Count;
            return new PluginResponse
            {
                ResponseType = PluginResponseType.Info,
                Message = employees + " employees in " + request.Parameters[PluginConstants.PLUGIN_CFG_SETTINGS]
            };
        }

        public PluginConfiguration GetConfiguration(bool defaultConfig = true)
        {
            // With the default true, the caller gets a new empty configuration. With false, it
            // gets the object from Initialize, including the Runs counter that Execute keeps.
            return defaultConfig ? new PluginConfiguration() : configuration;
        }

        public bool Release() => true;
    }
}
