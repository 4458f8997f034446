using System;
using System.Runtime.Serialization;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// A user of the time tracking: the user ID of the absence manager with the name.
    /// </summary>
    [Serializable]
    [DataContract]
    public class User
    {
        public User()
        {
        }

        public User(ulong id, string surName, string firstName)
        {
            this.ID = id;
            this.SurName = surName;
            this.FirstName = firstName;
        }

        [DataMember]
        public ulong ID { get; set; }

        [DataMember]
        public string SurName { get; set; }

        [DataMember]
        public string FirstName { get; set; }

        [DataMember]
        public bool IsActive { get; set; }

        /// <summary>
        /// First name and surname, as the absence manager's UserFullName.
        /// </summary>
        public string FullName
        {
            get { return FirstName + " " + SurName; }
        }
    }
}
