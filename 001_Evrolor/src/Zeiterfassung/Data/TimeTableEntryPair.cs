/*
 * Joins a start and an end TimeTableEntry into one interval; either side may be null for an
 * interval that is still open or has lost its start. UserID, Type and Comment come from StartEntry
 * when present and otherwise from EndEntry, so a pair with both sides null throws on these reads.
 * Length stays null unless both times exist.
 */
using System;
using System.Linq;
using System.Runtime.Serialization;
using Evrolor.Common;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    public class TimeTableEntryPair
    {
        [DataMember]
        public TimeTableEntry StartEntry { get; set; }

        [DataMember]
        public TimeTableEntry EndEntry { get; set; }

        public long UserID
        {
            // Falls back to EndEntry when StartEntry is null.
            get { return (this.StartEntry ?? this.EndEntry).UserID; }
        }

        public TimeTableType Type
        {
            get { return (this.StartEntry != null) ? this.StartEntry.Type : this.EndEntry.Type; }
        }

        public string Comment
        {
            get { return (this.StartEntry ?? this.EndEntry).Comment; }
        }

        public DateTimeOffset? StartTime
        {
            get { return this.StartEntry == null ? null : (DateTimeOffset?)this.StartEntry.TimeStamp; }
        }

        public DateTimeOffset? EndTime
        {
            get { return this.EndEntry == null ? null : (DateTimeOffset?)this.EndEntry.TimeStamp; }
        }

        public TimeSpan? Length
        {
            // Null when either end is missing, so an open interval has no length here.
            get { return ((this.StartTime.HasValue == false) || (this.EndTime.HasValue == false)) ? null : ((TimeSpan?)(this.EndTime.Value - this.StartTime.Value)); }
        }



        public TimeSpan LengthOrWithGivenEnd(DateTimeOffset GivenEnd)
        {
            // Substitutes GivenEnd for a missing end and needs StartEntry: start 08:00, no end,
            // GivenEnd 12:30 gives 4:30.
            return this.EndTime.HasValue ? (this.EndTime.Value - this.StartTime.Value) : (GivenEnd - this.StartTime.Value);
        }

        public override string ToString()
        {
            // Missing times appear as "N/A" instead of throwing.
            return this.Type.ToString() + " from " + (this.StartTime.HasValue ? this.StartTime.Value.ToString("u") : "N/A") + " to " + (this.EndTime.HasValue ? this.EndTime.Value.ToString("u") : "N/A");
        }
    }
}
