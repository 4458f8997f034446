/*
 * A named holiday whose Multiplier scales a day's week-rule time; TimeTableDay uses the smallest
 * multiplier, and any value above zero still counts as a work day.
 */
using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    [DataContract]
    [Serializable]
    public class TimeTableHoliday
    {
        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public double Multiplier { get; set; }

        public bool IsWorkDay
        {
            get { return this.Multiplier > 0; }
        }
    }
}
