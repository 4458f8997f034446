using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Kind of a time-table message.
    /// </summary>
    public enum MessageType
    {
    }

    /// <summary>
    /// Sender or recipient side of a time-table message.
    /// </summary>
    public enum MessageParty
    {
    }

    /// <summary>
    /// Urgency of a time-table message.
    /// </summary>
    public enum MessageUrgencyLevel
    {
    }

    /// <summary>
    /// The object (entry, action, day) that a time-table message is about.
    /// </summary>
    [DataContract]
    public class MessageLinkedObject
    {
    }
}
