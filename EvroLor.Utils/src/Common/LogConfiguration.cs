using System;
using System.IO;

namespace EvroLor.Common
{
    public static class LogConfiguration
    {
        /// <summary>
        /// The log4net configuration file beside the program: "log4net.config".
        /// </summary>
        public static string GetLogConfigurationPath()
        {
            return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log4net.config");
        }
    }
}
