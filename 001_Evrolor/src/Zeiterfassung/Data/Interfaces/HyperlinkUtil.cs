/*
 * Adds an extension method on Uri that sets the "action" query parameter to the name of a
 * HyperlinkAction value.
 */
using System;
using System.Collections.Specialized;
using System.Windows;
using System.Web;

namespace Evrolor.Zeiterfassung.Data.Interfaces
{
    public static class HyperlinkUtil
    {
        public static Uri AddAction(this Uri uri, HyperlinkAction action)
        {
            UriBuilder b = new UriBuilder(uri);
            // Parsing the existing query keeps all other parameters. Assigning by key then
            // replaces an earlier action value instead of adding a second one.
            NameValueCollection queryStringDictionary = HttpUtility.ParseQueryString(b.Query);
            queryStringDictionary["action"] = action.ToString();
            b.Query = queryStringDictionary.ToString();
            return b.Uri;

        }
    }
}
