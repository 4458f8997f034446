using Evrolor.Common.Core.Zeiterfassung;

namespace EvroLor.Common.Core
{
    /// <summary>
    /// The time-tracking user under the name that the log-on and user look-ups give it.
    /// </summary>
    public class Benutzer : ZeiterfassungUser
    {
    }
}
