using System.Collections.Generic;

namespace Evrolor.Common
{
    /// <summary>
    /// Values by name. The first value added under a name stays: readers add the rows that apply
    /// first (the newest setting valid at a date, the first matching account row).
    /// </summary>
    public class StringHashMap
    {
        private readonly Dictionary<string, object> values = new Dictionary<string, object>();

        public void Add(string key, object value)
        {
            if (!values.ContainsKey(key))
                values.Add(key, value);
        }

        public bool ContainsKey(string key)
        {
            return values.ContainsKey(key);
        }

        /// <summary>
        /// Null when nothing is stored under the name.
        /// </summary>
        public object Value(string key)
        {
            object value;
            return values.TryGetValue(key, out value) ? value : null;
        }
    }
}
