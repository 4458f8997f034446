/*
 * Exposes one static method that takes a label key, a language and new label text.
 */
using Evrolor.Common.Core;
using Evrolor.Zeiterfassung.Data.Exceptions;
using System.Data.SqlClient;

namespace EvroLor.CommonDatabase
{
    public class LabelHandlerDB
    {
        public static void setChangesLabel(string key, string language, string newLabel)
        {
        }
    }
}
