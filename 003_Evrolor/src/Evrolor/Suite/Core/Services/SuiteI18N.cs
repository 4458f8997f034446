/*
 * Reads translated text by element name from the XML document behind the application resource
 * "ResourceLanguage", loading that document synchronously on first use; on any failure it logs the
 * name and returns null, so callers can fall back with ??.
 */
using System;
using System.Windows;
using System.Windows.Data;
using System.Windows.Media.Animation;
using log4net;

namespace Evrolor.Suite.Core.Services
{
    public static class SuiteI18N
    {
        private static readonly ILog Log = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);


        /// <summary>Gibt den übergebenen Resourcenamen aus den angegebenen Ressouredateien zurück.</summary>
        ///
        /// <param name="resName">Name der angeforderten Ressource.</param>
        /// <returns> Der Ressourcen-String in der Arbeitssprache, den angegebenen ResourceNamen.</returns>
        public static string Res(string resName)
        {
            string resValue = null;

            try
            {
                XmlDataProvider commonResource = (XmlDataProvider) Application.Current.FindResource("ResourceLanguage");

                // Until the provider has a document, loading is forced to be synchronous so that
                // Document is filled before the lookup below; once loaded, later refreshes may run
                // asynchronously.
                if (commonResource.Document == null)
                {
                    commonResource.IsAsynchronous = false;
                    commonResource.Refresh();
                }
                else
                {
                    commonResource.IsAsynchronous = true;
                }
                // For resName "WertFehler" this selects /Lang/WertFehler; a missing element gives
                // a null node, and reading InnerText then throws into the catch.
                resValue = commonResource.Document.SelectSingleNode("/Lang/" + resName).InnerText;
            }
            catch (Exception)
            {
                string msg = "ERROR: loading resource string (" + resName + ")";
                Log.Error(msg);
            }

            return resValue;
        }
    }
}
