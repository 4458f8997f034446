using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Evrolor.Common;
using Evrolor.Zeiterfassung.Data.Interfaces;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    [KnownType(typeof(DateTimeOffset))]
    public class TimeTableEntry : IHyperlinkObject
    {
        [DataMember]
        public long ID { get; set; }

        [DataMember]
        public long UserID { get; set; }

        [DataMember]
        public TimeTableType Type { get; set; }

        /// <summary>
        /// The time stamp is used for all client-side operations - it is automatically rounded
        /// to the nearest millisecond when stored in sub TTE layers.
        /// </summary>
        /// 
        [DataMember]
        public DateTimeOffset TimeStamp { get; set; }

        /// <summary>
        /// The DB time stamp is a bit higher resolution than the time stamp, as it is necessary
        /// to distinguish the order of certain events e.g. whether a 'start' of a work block 
        /// occurred before or after a 'check-in'. 
        /// </summary>
        /// 
        [System.Xml.Serialization.XmlIgnore]
        public DateTimeOffset DBTimeStamp
        {
            // Stored order within one millisecond: check-in start at -0.2 ms, other starts at +0.1
            // ms, other ends at -0.1 ms, check-out end at +0.2 ms.
            get
            {
                return DateTimeUtil.TruncateToMilliseconds(this.TimeStamp).AddTicks(this.GetSortingDeltaInTicks());
            }

            set
            {
                // Rounding drops the sorting delta when the stamp is read back.
                this.TimeStamp = DateTimeUtil.RoundToMilliseconds(value);
            }
        }

        /// <summary>
        /// Gets the amount of ticks to add to this TimeTableEntry's timestamp in the DB so that it is sorted in the right order on the timeline.
        /// </summary>
        /// 
        private long GetSortingDeltaInTicks()
        {
            int divisor;

            if (this.IsCheckInOut)
            {
                divisor = (this.IsStart ? -1 : 1) * 5;
            }
            else
            {
                divisor = (this.IsStart ? 1 : -1) * 10;
            }

            // TicksPerMillisecond is 10000, so the deltas are ±2000 or ±1000 ticks.
            return TimeSpan.TicksPerMillisecond / divisor;
        }

        [DataMember]
        public bool IsStart { get; set; }

        [DataMember]
        public TimeTableProject Project { get; set; }

        [DataMember]
        public int ProcessID { get; set; }

        [DataMember]
        public bool IsProcessed { get; set; }

        [DataMember]
        public bool IsSynchronized { get; set; }

        [DataMember]
        public bool IsDeleted { get; set; }

        [DataMember]
        public bool IsPending { get; set; }

        [DataMember]
        public bool IsValid { get; set; } = true;

        [DataMember]
        public long ManuallySetByID { get; set; }

        [DataMember]
        public DateTimeOffset ManuallySetDate { get; set; }

        [DataMember]
        public string Comment { get; set; }

        [DataMember]
        public long KundeID { get; set; }

        [DataMember]
        public bool AutoWorktime { get; set; }

        public bool IsCheckInOut
        {
            get { return this.Type.IsCheckInOut; }
        }

        public bool IsPause
        {
            get { return this.Type.IsPause; }
        }

        public NettoZeitKorrekturTyp NettoZeitTyp { get; set; }

        public override string ToString()
        {
            return this.Type.ToString() + " (" + (this.IsStart ? "start" : "end") + ") at " + this.TimeStamp.ToString("u");
        }

        #region IHyperlinkObject Members

        public System.Uri GetBaseUri()
        {
            string path = "object/entry/" + Evrolor.Common.SerializationUtil.SerializeForUrl(this.ID, "g");
            return (new UriBuilder("aze", "local", -1, path, "")).Uri;
        }

        #endregion
    }

    public static class TimeTableEntryUtil
    {
        /// <summary>
        /// Pairs start and end stamps of one type in order; repeated starts keep the first, and
        /// ends without a start are skipped.
        /// </summary>
        public static TimeSpan AggregateTimeForType(IEnumerable<TimeTableEntry> timeStamps, long typeID, bool extendToNow)
        {
            var CumulativeTime = new TimeSpan();
            DateTimeOffset? entryStart = null;

            foreach (TimeTableEntry currentEntry in timeStamps.Where(tte => tte.Type.ID == typeID))
            {
                if (currentEntry.IsStart)
                {
                    if (entryStart == null)
                    {
                        entryStart = currentEntry.TimeStamp;
                    }
                }
                else if (entryStart != null)
                {
                    CumulativeTime += currentEntry.TimeStamp - entryStart.Value;
                    entryStart = null;
                }
            }

            // A start left open counts up to now only when asked, e.g. for today.
            if (extendToNow && entryStart != null)
            {
                CumulativeTime += DateTimeUtil.GetCurrentTime() - entryStart.Value;
            }

            return CumulativeTime;
        }
    }
}
