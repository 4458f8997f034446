/*
 * Defines two exception types with no state or behaviour of their own.
 * DatabaseEntryNotFoundException is a plain Exception subclass with the usual message,
 * inner-exception and serialization constructors. FatalException derives from EvrolorException and
 * forwards a key, an optional inner exception and up to three string parameters to the matching
 * base constructor.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Exceptions
{
    /// <summary>
    /// [Serializable] and the protected (SerializationInfo, StreamingContext) constructor below
    /// work as a pair: Exception implements ISerializable, so runtime deserialization looks for
    /// that constructor.
    /// </summary>
    [Serializable]
    public class DatabaseEntryNotFoundException : Exception
    {
        public DatabaseEntryNotFoundException()
        {
        }

        public DatabaseEntryNotFoundException(string message)
            : base(message)
        {
        }

        public DatabaseEntryNotFoundException(string message, Exception inner)
            : base(message, inner)
        {
        }

        /// <summary>
        /// Called only by the serialization runtime; the base class restores the message and inner
        /// exception from the SerializationInfo.
        /// </summary>
        protected DatabaseEntryNotFoundException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }

    /// <summary>
    /// Eight overloads mirror the base constructors. Four take an inner exception directly after
    /// the key and four do not, each with zero to three extra string parameters, all passed through
    /// unchanged.
    /// </summary>
    public class FatalException : EvrolorException
    {
        public FatalException(string key, Exception exception)
            : base(key, exception)
        {
        }

        public FatalException(string key, Exception exception, string param1)
            : base(key, exception, param1)
        {
        }

        public FatalException(string key, Exception exception, string param1, string param2)
            : base(key, exception, param1, param2)
        {
        }

        public FatalException(string key, Exception exception, string param1, string param2, string param3)
            : base(key, exception, param1, param2, param3)
        {
        }

        public FatalException(string key)
            : base(key)
        {
        }

        public FatalException(string key, string param1)
            : base(key, param1)
        {
        }

        public FatalException(string key, string param1, string param2)
            : base(key, param1, param2)
        {
        }

        public FatalException(string key, string param1, string param2, string param3)
            : base(key, param1, param2, param3)
        {
        }
    }
}
