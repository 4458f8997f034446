namespace Evrolor.Common
{
    /// <summary>
    /// Rights of the absence manager (table Authorisation); the Description text of a member is
    /// its authorisationID, as RechteDB.HatRecht looks it up. No caller names a member yet.
    /// </summary>
    public enum UM4Right
    {
    }
}
