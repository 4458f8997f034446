namespace Evrolor.Common.Utils.Option
{
    /// <summary>
    /// Base of the options that a report is started with.
    /// </summary>
    public abstract class BasisBerichtOptionen
    {
    }
}
