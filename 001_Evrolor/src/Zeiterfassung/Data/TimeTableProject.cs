/*
 * Serializable data-contract class describing a project for time entries: id, name, several
 * nullable flags, colours, and enabled and visible switches. Each stored property wraps a private
 * field and carries [DataMember], so all eleven values travel through DataContract serialization.
 * IsEmptyProject has no DataMember and is derived from ID. ToString returns the name, so string
 * formatting shows it.
 */
using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    [Serializable]
    [DataContract]
    public class TimeTableProject
    {
        /// <summary>
        /// The [Serializable] path stores private fields by their names, so renaming a field breaks
        /// reading data serialized earlier. The DataContract path uses the property names instead.
        /// </summary>
        private int _id;
        private string _name;
        /// <summary>
        /// Nullable flags keep "not set" (null) apart from false; in TimeTableType, absence and
        /// out-of-office are plain bools instead.
        /// </summary>
        private bool? _isAbscence;
        private bool? _isOutOfOffice;
        private bool _isEnabled;
        private bool _isVisible;
        private bool? _isCustom;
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
        public bool? IsAbsence
        {
            get { return _isAbscence; }
            set { _isAbscence = value; }
        }

        [DataMember]
        public bool? IsOutOfOffice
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
        public bool? IsCustom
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
        /// Not a DataMember, so it is recomputed from ID after deserialization. ID 0 marks the
        /// empty project, the same test UserStatus.IsProjectActive applies.
        /// </summary>
        public bool IsEmptyProject
        {
            get
            {
                return this.ID == 0;
            }
        }

        /// <summary>
        /// Returns null while Name is unset, so callers displaying or concatenating it must allow
        /// for that.
        /// </summary>
        public override string ToString()
        {
            return _name;
        }

        /// <summary>
        /// Leaves every field at its default. A new instance has ID 0 and so counts as empty until
        /// ID is set.
        /// </summary>
        public TimeTableProject()
        {
        }
    }
}
