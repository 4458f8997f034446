/*
 * Defines TimeTrackingAuthorizationException, an Exception subclass with no state of its own; it
 * has the standard message, inner-exception and serialization constructors.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Exceptions
{
    [Serializable]
    public class TimeTrackingAuthorizationException : Exception
    {
        public TimeTrackingAuthorizationException()
        {
        }

        public TimeTrackingAuthorizationException(string message)
            : base(message)
        {
        }

        public TimeTrackingAuthorizationException(string message, Exception inner)
            : base(message, inner)
        {
        }

        /// <summary>
        /// Pairs with [Serializable] so the runtime can rebuild the exception when deserializing.
        /// </summary>
        protected TimeTrackingAuthorizationException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }
}
