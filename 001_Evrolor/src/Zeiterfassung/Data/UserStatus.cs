/*
 * Describes a user's current time-tracking state from the last check and last stamp entries, the
 * running project and pause-interruption data. AtWork, OutOfOffice, InType and IsProjectActive are
 * derived from these values on each read. DBUserState holds the project, interruption and customer
 * values without the login and entry data.
 */
using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    [Serializable]
    [DataContract]
    [KnownType(typeof(DateTimeOffset))]
    public class UserStatus
    {
        [DataMember]
        public LoginInfo LoginStatus { get; set; }
        [DataMember]
        public TimeTableEntry LastCheck { get; set; }
        [DataMember]
        public TimeTableEntry LastStamp { get; set; }

        public TimeTableType InType
        {
            get
            {
                // Yields the last stamp's type only while that stamp is an open start of a type
                // other than check-in/check-out. A finished stamp, a plain check-in or no stamp
                // gives null.
                if (LastStamp != null && LastStamp.Type.ID != Data.TimeTableType.CHECKIN_CHECKOUT_TYPE_VALUE && LastStamp.IsStart)
                    return LastStamp.Type;

                return null;
            }
        }

        [DataMember]
        public TimeTableProject RunningProject { get; set; }
        /// <summary>
        /// Carries no DataMember, so it is dropped by DataContract serialization while the other
        /// stored state is kept.
        /// </summary>
        public long CurrentKundeID { get; set; }

        [DataMember]
        public bool IsPauseInterrupted { get; set; }

        [DataMember]
        public TimeTableType InterruptedType { get; set; }

        public bool AtWork
        {
            get { return LastCheck != null && LastCheck.IsStart; }
        }

        public bool OutOfOffice
        {
            // True when not at work, or when at work with an open stamp whose type is out of
            // office. An open pause whose type has IsOutOfOffice false leaves it false.
            get { return !AtWork || (InType != null && InType.IsOutOfOffice); }
        }

        public bool IsProjectActive
        {
            // ID 0 counts as no project, matching TimeTableProject.IsEmptyProject.
            get { return RunningProject != null && RunningProject.ID != 0; }
        }
    }

    public class DBUserState
    {
        public TimeTableProject RunningProject { get; set; }
        public bool IsPauseInterrupted { get; set; }
        public TimeTableType InterruptedType { get; set; }
        public long CurrentKundeID { get; set; }
    }
}
