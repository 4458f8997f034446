/*
 * Serializable data-contract class for the type of a time entry, holding id, name, absence and
 * out-of-office flags, enabled, visible and custom switches, nullable sync and mail flags, and
 * colours. Two constants reserve id 0 for check-in/check-out and id 1 for pause, and IsCheckInOut
 * and IsPause test ID against those values. Equality through IEquatable compares only IDs, so two
 * instances with the same ID but different names count as equal.
 */
using System;
using System.Runtime.Serialization;
using System.Windows;

namespace Evrolor.Zeiterfassung.Data
{
    [Serializable]
    [DataContract]
    public class TimeTableType : IEquatable<TimeTableType>
    {
        /// <summary>
        /// IsCheckInOut and IsPause test the literals 0 and 1 rather than these constants, so both
        /// places must change together.
        /// </summary>
        public const int CHECKIN_CHECKOUT_TYPE_VALUE = 0;
        public const int PAUSE_TYPE_VALUE = 1;

        private int _id;
        private string _name;
        private bool _isAbscence;
        private bool _isOutOfOffice;
        /// <summary>
        /// Only sync, mail and colours may be null here; absence and out-of-office always have a
        /// definite value.
        /// </summary>
        private bool? _syncExchange;
        private bool? _sendMail;
        private int? _foreColor;
        private int? _backColor;

        [DataMember]
        public int ID
        {
            get { return _id; }
            set { _id = value; }
        }

        [DataMember]
        public string Name
        {
            get { return _name; }
            set { _name = value; }
        }

        [DataMember]
        public bool IsAbsence
        {
            get { return _isAbscence; }
            set { _isAbscence = value; }
        }

        [DataMember]
        public bool IsOutOfOffice
        {
            get { return _isOutOfOffice; }
            set { _isOutOfOffice = value; }
        }

        [DataMember]
        public bool IsEnabled
        {
            get { return _isEnabled; }
            set { _isEnabled = value; }
        }

        [DataMember]
        public bool IsVisible
        {
            get { return _isVisible; }
            set { _isVisible = value; }
        }

        [DataMember]
        public bool IsCustom
        {
            get { return _isCustom; }
            set { _isCustom = value; }
        }

        [DataMember]
        public bool? SyncExchange
        {
            get { return _syncExchange; }
            set { _syncExchange = value; }
        }

        [DataMember]
        public bool? SendMail
        {
            get { return _sendMail; }
            set { _sendMail = value; }
        }

        [DataMember]
        public int? ForeColor
        {
            get { return _foreColor; }
            set { _foreColor = value; }
        }

        [DataMember]
        public int? BackColor
        {
            get { return _backColor; }
            set { _backColor = value; }
        }

        /// <summary>
        /// ID 0 is CHECKIN_CHECKOUT_TYPE_VALUE; UserStatus.InType ignores stamps of this type.
        /// </summary>
        public bool IsCheckInOut
        {
            get { return this.ID == 0; }
        }

        public bool IsPause
        {
            get { return this.ID == 1; }
        }

        public override string ToString()
        {
            return _name;
        }


        /// <summary>
        /// Initializers make constructed instances enabled, visible and custom by default.
        /// DataContractSerializer does not run field initializers, so a member missing from the
        /// data deserializes as false.
        /// </summary>
        private bool _isEnabled = true;

        private bool _isVisible = true;

        private bool _isCustom = true;

        /// <summary>
        /// Returns false for null and otherwise compares only ID; name, flags and colours are
        /// ignored. Generic comparisons such as List&lt;T&gt;.Contains use this method, while
        /// Equals(object) and GetHashCode are inherited from object.
        /// </summary>
        public bool Equals(TimeTableType other)
        {
            return other != null && this.ID == other.ID;
        }
    }
}
