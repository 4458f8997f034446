using System;
using System.ComponentModel;

namespace Evrolor.Common
{
    /// <summary>
    /// Reads the Description attribute of enum members (the keys of UM4GlobaleEinstellung and
    /// the rights).
    /// </summary>
    public static class EnumUtil
    {
        /// <summary>
        /// The Description text, or the member name when it has none.
        /// </summary>
        public static string Description(Enum value)
        {
            var field = value.GetType().GetField(value.ToString());
            var attribute = field == null ? null : (DescriptionAttribute)Attribute.GetCustomAttribute(field, typeof(DescriptionAttribute));
            return attribute == null ? value.ToString() : attribute.Description;
        }
    }
}
