/*
 * A message between two parties, linked to an object and carrying an urgency level. Its lifecycle
 * is kept in nullable dates, and each Is flag is true once its date is set. The flags are data
 * members with empty private setters, so they go out with the message but incoming values are
 * discarded and the dates stay the source of truth.
 */
using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    public class TimeTableMessage
    {
        [DataMember]
        public long ID { get; set; }

        [DataMember]
        public MessageType Type { get; set; }

        [DataMember]
        public MessageParty RecipientParty { get; set; }

        [DataMember]
        public MessageParty SenderParty { get; set; }

        /// <summary>
        /// Still a data member, so it stays part of the serialized contract despite [Obsolete].
        /// </summary>
        [DataMember]
        [Obsolete]
        public string MessageText { get; set; }

        [DataMember]
        [Obsolete]
        public string MessageSubject { get; set; }

        [DataMember]
        public MessageLinkedObject LinkedObject { get; set; }

        [DataMember]
        public MessageUrgencyLevel UrgencyLevel { get; set; }

        /// <summary>
        /// Unlike the lifecycle dates, CreationDate is not nullable.
        /// </summary>
        [DataMember]
        public DateTimeOffset CreationDate { get; set; }


        /// <summary>
        /// Derived from SentDate; the setter ignores the value received on
        /// deserialization.
        /// </summary>
        [DataMember]
        public bool IsSent { get { return this.SentDate != null; } private set { } }

        [DataMember]
        public DateTimeOffset? SentDate { get; set; }


        [DataMember]
        public bool IsRead { get { return this.ReadDate != null; } private set { } }

        [DataMember]
        public DateTimeOffset? ReadDate { get; set; }


        [DataMember]
        public bool IsActedOn { get { return this.ActedOnDate != null; } private set { } }

        [DataMember]
        public DateTimeOffset? ActedOnDate { get; set; }


        [DataMember]
        public bool IsObsolete { get { return this.ObsoletionDate != null; } private set { } }

        [DataMember]
        public DateTimeOffset? ObsoletionDate { get; set; }
    }
}
