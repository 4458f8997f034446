using System;
using System.Collections.Generic;
using EvroLor.Common.Core;

namespace Evrolor.Zeiterfassung.Data.Exceptions
{
    /// <summary>
    /// Error raised via a message key with up to three parameters, with or without an inner
    /// exception. ExceptionData holds the key, the parameters and the inner exception's message
    /// under the GlobalConstants.ERROR_* names that the exception handler reads.
    /// </summary>
    public class EvrolorException : Exception
    {
        public Dictionary<string, object> ExceptionData { get; } = new Dictionary<string, object>();

        public EvrolorException(string key, Exception exception, params string[] parameters)
            : base(key, exception)
        {
            if (key != null)
                ExceptionData[GlobalConstants.ERROR_KEY] = key;
            if (exception != null)
                ExceptionData[GlobalConstants.ERROR_ORG_MSG] = exception.Message;
            string[] names = { GlobalConstants.ERROR_PARAM_1, GlobalConstants.ERROR_PARAM_2, GlobalConstants.ERROR_PARAM_3 };
            for (int i = 0; i < parameters.Length && i < names.Length; i++)
                ExceptionData[names[i]] = parameters[i];
        }

        public EvrolorException(string key, params string[] parameters)
            : this(key, null, parameters)
        {
        }
    }

    /// <summary>
    /// Error the user can act on (wrong input, a rule of the program); shown as a warning.
    /// </summary>
    public class ApplicationException : EvrolorException
    {
        public ApplicationException(string key, Exception exception, params string[] parameters)
            : base(key, exception, parameters)
        {
        }

        public ApplicationException(string key, params string[] parameters)
            : base(key, parameters)
        {
        }
    }

    /// <summary>
    /// Error of the system (database, network); shown as an error.
    /// </summary>
    public class SystemException : EvrolorException
    {
        public SystemException(string key, Exception exception, params string[] parameters)
            : base(key, exception, parameters)
        {
        }

        public SystemException(string key, params string[] parameters)
            : base(key, parameters)
        {
        }
    }
}
