using System;
using System.Globalization;

namespace Evrolor.Common
{
    /// <summary>
    /// Writes values into link paths: culture-invariant and escaped.
    /// </summary>
    public static class SerializationUtil
    {
        public static string SerializeForUrl(IFormattable value, string format)
        {
            return Uri.EscapeDataString(value.ToString(format, CultureInfo.InvariantCulture));
        }
    }
}
