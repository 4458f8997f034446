namespace Evrolor.Common.Utils
{
    /// <summary>
    /// A presence or absence type as offered for selection in a report's options.
    /// </summary>
    public class EvrolorAnAbwesenheitPresentationElement
    {
    }
}
