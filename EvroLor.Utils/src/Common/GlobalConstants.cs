using System;

namespace EvroLor.Common.Core
{
    /// <summary>
    /// Names and limits shared by the suite's programs.
    /// </summary>
    public static class GlobalConstants
    {
        /// <summary>
        /// Keys of EvrolorException.ExceptionData: resource key, its format parameters and the
        /// message of the original exception.
        /// </summary>
        public const string ERROR_KEY = "ERROR_KEY";
        public const string ERROR_PARAM_1 = "ERROR_PARAM_1";
        public const string ERROR_PARAM_2 = "ERROR_PARAM_2";
        public const string ERROR_PARAM_3 = "ERROR_PARAM_3";
        public const string ERROR_ORG_MSG = "ERROR_ORG_MSG";

        /// <summary>
        /// Resource key of the application name.
        /// </summary>
        public const string RES_WERT_APPLICATION = "WertApplication";

        /// <summary>
        /// Milliseconds after which a time-tracking query is logged as slow.
        /// </summary>
        public const int ARBEITSZEIT_SQL_METHODE = 1000;
    }
}
