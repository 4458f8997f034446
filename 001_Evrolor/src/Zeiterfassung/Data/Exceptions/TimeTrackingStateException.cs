/*
 * Declares TimeTrackingStateException, an Exception subclass with no fields. Its four constructors
 * cover an empty exception, a message, a message with an inner exception, and runtime
 * deserialization.
 */
using System;
using System.Runtime.Serialization;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Overtime;


namespace Evrolor.Zeiterfassung.Data.Exceptions
{
    [Serializable]
    public class TimeTrackingStateException : Exception
    {
        public TimeTrackingStateException()
        {
        }

        public TimeTrackingStateException(string message)
            : base(message)
        {
        }

        public TimeTrackingStateException(string message, Exception inner)
            : base(message, inner)
        {
        }

        /// <summary>
        /// Used only by serialization; it passes the SerializationInfo straight to Exception.
        /// </summary>
        protected TimeTrackingStateException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }
}
