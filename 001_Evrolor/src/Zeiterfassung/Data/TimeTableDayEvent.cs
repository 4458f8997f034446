/*
 * One calendar entry of a day, either work or absence; TimeType decides which fields TimeTableDay
 * reads: half-day types, FixedLength, or StartTime and EndTime.
 */
using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    public class TimeTableDayEvent
    {
        [DataMember]
        public string Caption { get; set; }
        
        [DataMember]
        public bool IsWorkTime { get; set; }

        [DataMember]
        public EventTimeTypes TimeType { get; set; }

        /// <summary>
        /// Without [DataMember], data-contract serialization drops Class, so after a round trip it
        /// holds its default value, which affects the ZeDays/ZeTimeFromTo filter in TimeTableDay.
        /// </summary>
        public EventClass Class { get; set; }
        
        [DataMember]
        public DateTimeOffset? StartTime { get; set; }

        [DataMember]
        public DateTimeOffset? EndTime { get; set; }

        [DataMember]
        public TimeSpan? FixedLength { get; set; }

        [DataMember]
        public int? ForeColor { get; set; }

        [DataMember]
        public int? BackColor { get; set; }

        [DataMember]
        public string Comment { get; set; }
    }
}
