namespace Evrolor.Common.Resources
{
    /// <summary>
    /// Category of a log entry, stored as its number in TimeLog.kategorieID.
    /// </summary>
    public enum LogKategorie
    {
        INFO = 0,
        WARN = 1
    }

    /// <summary>
    /// Kind of context a log entry is about, stored as its number in TimeLog.kontextTypID.
    /// </summary>
    public enum LogKontextTyp
    {
    }
}
