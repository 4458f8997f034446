/*
 * Defines a small hierarchy for login failures: LoginException as the common base and three
 * subclasses, UnknownNtsidException, WrongPasswordException and UnknownUserException. A caller can
 * catch LoginException to handle any login failure, or catch a single subclass to react to one
 * cause. Each type offers only the standard empty, message, message-with-inner and serialization
 * constructors, and none adds fields.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Exceptions
{
    /// <summary>
    /// Allgemeine Exception bei Fehlern beim Einloggen.
    /// Diese Exception soll nicht geworfen werden, statt dessen die drei Unterklassen benutzen / abfangen.
    /// </summary>
    [Serializable]
    public class LoginException : Exception
    {
        public LoginException()
        {
        }

        public LoginException(string message)
            : base(message)
        {
        }

        public LoginException(string message, Exception inner)
            : base(message, inner)
        {
        }

        /// <summary>
        /// Protected so that only the serialization runtime and subclasses reach it; each of the
        /// three subclasses chains its own serialization constructor to this one.
        /// </summary>
        protected LoginException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }

    /// <summary>
    /// Follows the same pattern as every type in this file: both the attribute and the protected
    /// serialization constructor are needed for runtime serialization.
    /// </summary>
    [Serializable]
    public class UnknownNtsidException : LoginException
    {
        public UnknownNtsidException()
        {
        }

        public UnknownNtsidException(string message)
            : base(message)
        {
        }

        public UnknownNtsidException(string message, Exception inner)
            : base(message, inner)
        {
        }

        protected UnknownNtsidException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }

    /// <summary>
    /// When catching, list this clause before any catch for LoginException. A catch for the base
    /// placed first would also take this case.
    /// </summary>
    [Serializable]
    public class WrongPasswordException : LoginException
    {
        public WrongPasswordException()
        {
        }

        public WrongPasswordException(string message)
            : base(message)
        {
        }

        public WrongPasswordException(string message, Exception inner)
            : base(message, inner)
        {
        }

        protected WrongPasswordException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }

    /// <summary>
    /// Like its siblings it carries no extra data. The cause can be told apart only by the type
    /// itself and by whatever message the thrower supplies.
    /// </summary>
    [Serializable]
    public class UnknownUserException : LoginException
    {
        public UnknownUserException()
        {
        }

        public UnknownUserException(string message)
            : base(message)
        {
        }

        public UnknownUserException(string message, Exception inner)
            : base(message, inner)
        {
        }

        protected UnknownUserException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }
}
