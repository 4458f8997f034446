/*
 * Helpers that plugin classes inheriting from this base use to read typed values out of string
 * configuration data, to check that required parameter names are present, and to store lists as
 * one string. ListToDbString joins a list with PluginConstants.DB_LIST_SEPARATOR and
 * DbStringToList splits such a string back into a typed list, dropping any item that fails to
 * convert.
 */
#region Imports
using System;
using System.Collections.Generic;
using System.Linq;
#endregion
namespace PluginInterface
{
    public class PluginBase
    {
        #region Support Methods

        /// <summary>
        /// The target type is taken from the runtime type of the current obj, so obj must be
        /// non-null and is replaced only when conversion succeeds; for example obj = 0 and value
        /// "42" give obj = 42 as an int and true, while a missing key, a null obj or a failed
        /// conversion returns false and leaves obj unchanged.
        /// </summary>
        protected bool TryParseValue(Dictionary<string, string> keysValues, string parameterName, ref object obj)
        {
            bool returnValue = default(bool);
            string value = string.Empty;
            if (keysValues.TryGetValue(parameterName, out value) && !Microsoft.VisualBasic.Information.IsNothing(obj))
            {
                var type = obj.GetType();
                try
                {
                    obj = Convert.ChangeType(value, type);
                }
                catch (Exception ex)
                {
                    return false;
                }
                if (Microsoft.VisualBasic.Information.IsNothing(obj))
                {
                    returnValue = false;
                }
                else
                {
                    returnValue = true;
                }
            }
            else
            {
                returnValue = false;
            }
            return returnValue;
        }

        protected bool CheckParameterValues(Dictionary<string, object> parameters, params string[] names)
        {
            // The names are forwarded, so this returns true only when every name is a key.
            return this.CheckParameters(parameters.Keys, names);
        }

        /// <summary>
        /// Returns false at the first name that is not among the keys; with no names given it
        /// returns true.
        /// </summary>
        protected bool CheckParameters(ICollection<string> parameterKeys, params string[] names)
        {
            bool returnValue = default(bool);
            foreach (string k in names)
            {
                if (!parameterKeys.Contains(k))
                {
                    returnValue = false;
                    return returnValue;
                }
            }
            returnValue = true;
            return returnValue;
        }

        /// <summary>
        /// A null list gives an empty string; a list of 1, 2, 3 gives "1|2|3".
        /// </summary>
        protected string ListToDbString<T>(List<T> list)
        {
            string returnValue = default(string);
            if (Microsoft.VisualBasic.Information.IsNothing(list))
            {
                returnValue = string.Empty;
            }
            else
            {
                returnValue = string.Join<T>(PluginConstants.DB_LIST_SEPARATOR, list.ToArray());
            }
            return returnValue;
        }

        protected List<T> DbStringToList<T>(string listString)
        {
            List<T> returnValue = default(List<T>);
            var retList = new List<T>();
            // Null or empty input yields a new empty list rather than null.
            if (string.IsNullOrEmpty(listString))
            {
                returnValue = retList;
            }
            else
            {
                T obj;
                // Convert.ToChar needs the separator to be exactly one character; empty pieces
                // such as the middle of "1||2" are removed.
                var words = listString.Split(new char[] { Convert.ToChar(PluginConstants.DB_LIST_SEPARATOR) }, StringSplitOptions.RemoveEmptyEntries);
                foreach (string word in words)
                {
                    // A word that cannot be converted to T is skipped, so reading "1|x|3" as int
                    // gives [1, 3].
                    try
                    {

                        obj = (T)Convert.ChangeType(word, typeof(T));
                        if (!Microsoft.VisualBasic.Information.IsNothing(obj))
                        {
                            retList.Add(obj);
                        }
                    }
                    catch (Exception ex)
                    {
                    }
                }
                returnValue = retList;
            }
            return returnValue;
        }

        #endregion
    }
}
