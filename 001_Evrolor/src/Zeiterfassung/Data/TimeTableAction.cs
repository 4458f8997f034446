/*
 * Holds one requested change to a time-table entry: who started it and when, who decided it and
 * when, the entry's old and new value, and where the request came from. The display properties
 * choose between the initiating and the deciding side based on whether the state is still Pending.
 * The extension methods sort action states into executed, pending and deleted groups for counting.
 * GetBaseUri turns the ID into an internal object link.
 */
using System;
using System.Runtime.Serialization;
using Evrolor.Zeiterfassung.Data.Interfaces;
using Evrolor.Common;
using System.Net;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    public class TimeTableAction : IAction, IHyperlinkObject
    {
        [DataMember]
        public long ID { get; set; }

        [DataMember]
        public TimeTableActionTypes ActionType { get; set; }

        [DataMember]
        public TimeTableActionStates ActionState { get; set; }

        [DataMember]
        public long ActionInitiatedUserID { get; set; }

        [DataMember]
        public DateTimeOffset ActionInitiatedTimeStamp { get; set; }

        [DataMember]
        public long ActionDecidedUserID { get; set; }

        [DataMember]
        public DateTimeOffset? ActionDecidedDateTime { get; set; }

        /// <summary>
        /// Returns the user responsible for the current state of the action. Depending on the current ActionState, this is either the initiating or the deciding user. 
        /// </summary>
        /// 
        public long DisplayUserID
        {
            // While the state is Pending there is no decision yet, so the initiator is shown;
            // every other state returns the deciding user, whatever value ActionDecidedUserID
            // holds.
            get { return this.ActionState == TimeTableActionStates.Pending ? this.ActionInitiatedUserID : this.ActionDecidedUserID; }
        }

        /// <summary>
        /// Returns the date of the last event concerning the current state of the action. Depending on the current ActionState, this is either the initiation or the decision date.
        /// </summary>
        /// 
        public DateTimeOffset? DisplayDateTime
        {
            // The cast gives both branches the type DateTimeOffset?; for non-pending states the
            // result is null whenever ActionDecidedDateTime was not set.
            get { return this.ActionState == TimeTableActionStates.Pending ? (DateTimeOffset?)this.ActionInitiatedTimeStamp : this.ActionDecidedDateTime; }
        }

        [DataMember]
        public long TimeTableEntryID { get; set; }

        [DataMember]
        public long TargetUserID { get; set; }

        [DataMember]
        public DateTimeOffset? OldEntryValue { get; set; }

        [DataMember]
        public DateTimeOffset? NewEntryValue { get; set; }

        [DataMember]
        public string Comment { get; set; } = string.Empty;

        [DataMember]
        public long SourceIPData { get; set; }

        public IPAddress SourceIPAddress
        {
            // IPAddress(long) reads the number as an IPv4 address and throws
            // ArgumentOutOfRangeException when SourceIPData lies outside 0 to 0xFFFFFFFF.
            get { return new IPAddress(this.SourceIPData); }
        }

        [DataMember]
        public string SourceApplicationInfo { get; set; }

        public System.Uri GetBaseUri()
        {
            string path = "object/entryaction/" + Evrolor.Common.SerializationUtil.SerializeForUrl(this.ID, "g");
            return (new UriBuilder("aze", "local", -1, path, "")).Uri;
        }
    }

    public static class ActionStatesExtensions
    {
        public static bool IsCountedAsExecuted(this TimeTableActionStates state)
        {
            return state == TimeTableActionStates.Executed;
        }

        /// <summary>
        /// The ApprovedAL and ApprovedHR stages still count as pending; only Executed counts as
        /// executed, and a state that none of the three methods names returns false from all of
        /// them.
        /// </summary>
        public static bool IsCountedAsPending(this TimeTableActionStates state)
        {
            return state == TimeTableActionStates.ApprovedAL ||
                state == TimeTableActionStates.ApprovedHR ||
                state == TimeTableActionStates.Pending;
        }

        /// <summary>
        /// Rejected and CancelledByRequester count as deleted.
        /// </summary>
        public static bool IsCountedAsDeleted(this TimeTableActionStates state)
        {
            return state == TimeTableActionStates.Rejected ||
                state == TimeTableActionStates.CancelledByRequester;
        }
    }
}
