/*
 * Holds one user-defined field of an entry type as a serializable object. The constructor starts
 * every string empty and the class as TEXT. ClassDisplayName turns the stored class code into a
 * label. CustomFieldList is a plain serializable list of these fields.
 */
using System;
using System.Collections.Generic;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// A user-defined field of an entry type: TEXT, NUMERIC or LISTVALUE (UDFClass), the list's
    /// values one per line.
    /// </summary>
    [Serializable]
    public class CustomField
    {
        public CustomField()
        {
            Name = string.Empty;
            Description = string.Empty;
            ListOfValues = string.Empty;
            UDFClass = "TEXT";
        }

        public int ID { get; set; }
        public int CalendarEntryTypeID { get; set; }
        public string Name { get; set; }
        public string Description { get; set; }
        public string UDFClass { get; set; }
        public string ListOfValues { get; set; }
        public bool IsMandatory { get; set; }

        public string ClassDisplayName
        {
            get
            {
                switch (UDFClass)
                {
                    case "NUMERIC": return "Number";
                    case "LISTVALUE": return "List";
                    // Covers TEXT and also null or any code it does not recognise.
                    default: return "Text";
                }
            }
        }

        public override string ToString()
        {
            return Name;
        }
    }

    [Serializable]
    public class CustomFieldList : List<CustomField>
    {
    }
}
