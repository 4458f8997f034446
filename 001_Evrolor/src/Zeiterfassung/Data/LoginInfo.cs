using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Login state of a user, part of UserStatus.
    /// </summary>
    [Serializable]
    [DataContract]
    public class LoginInfo
    {
    }
}
