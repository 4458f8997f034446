/*
 * A request to create a time-table entry that refers to its type by TypeID. DBTimeStamp shifts the
 * millisecond-truncated TimeStamp by a small delta so entries at the same millisecond sort in a
 * fixed order. Writing DBTimeStamp rounds back to whole milliseconds, which drops the delta.
 */
using System;
using System.Runtime.Serialization;
using Evrolor.Common;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    public class TimeTableEntryRequest
    {
        [DataMember]
        public long UserID { get; set; }

        [DataMember]
        public int TypeID { get; set; }

        [DataMember]
        public DateTimeOffset TimeStamp { get; set; }

        public DateTimeOffset DBTimeStamp
        {
            get
            {
                return DateTimeUtil.TruncateToMilliseconds(this.TimeStamp).AddTicks(this.GetSortingDeltaInTicks());
            }

            set
            {
                // The delta is below half a millisecond, so rounding a value read from the getter
                // gives back the millisecond it came from.
                this.TimeStamp = DateTimeUtil.RoundToMilliseconds(value);
            }
        }

        private long GetSortingDeltaInTicks()
        {
            int divisor;

            // With 10000 ticks per millisecond, a Work start gets -2000 ticks and a Work end
            // +2000; other types get +1000 at start and -1000 at end, so within one millisecond
            // another type's interval nests inside the work interval.
            if (this.TypeID == (int)TimeTableTypes.Work)
            {
                divisor = (this.IsStart ? -1 : 1) * 5;
            }
            else
            {
                divisor = (this.IsStart ? 1 : -1) * 10;
            }

            return TimeSpan.TicksPerMillisecond / divisor;
        }

        [DataMember]
        public bool IsStart { get; set; }

        [DataMember]
        public string Comment { get; set; }

        [DataMember]
        public int ProjectID { get; set; }

        [DataMember]
        public bool IsPending { get; set; }

        [DataMember]
        public long KundeID { get; set; }

        [DataMember]
        public bool AutoWorktime { get; set; }

        [DataMember]
        public ulong TimestampRefId { get; set; }
    }
}
