using System;
using E = Evrolor.Zeiterfassung.Data;
using System.Diagnostics;

using System.Security.Principal;
using Evrolor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;
using EvroLor.Common;
using EvroLor.Utils;


namespace EvroLor.CommonDatabase
{
    /// <summary>
    /// Für Datenbank-Interaktionen des Loginservice.
    /// </summary>
    public class LoginDB
    {
        #region Logger
        /// <summary>
        /// Instance des Loggers.
        /// </summary>
        private static readonly log4net.ILog Log = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        #endregion

        /// <summary>
        /// Prueft via Windows-Authentifizierung, ob der Benutzer eingeloggt ist.
        /// </summary>
        /// <returns>True, falls der aktuelle Nutzer authentifiziert ist. False andernfalls.</returns>
        public static bool authentifiziereAktuellenBenutzer(WindowsIdentity ident)
        {
            string tmpStr = "";
            return SingletoneUM.Instance.am.AuthenticateUserOverWinID(ident, ref tmpStr);
        }

        #region CRUD

        /// <summary>
        /// Ermittelt den eingeloggten Mitarbeiter
        /// </summary>
        public static E.Mitarbeiter ErmittleEingeloggtenMitarbeiter()
        {
            return new E.Mitarbeiter(ObjektKonverter.BenutzerAusOldAbsenceUser(SingletoneUM.Instance.am.LoggedUser));
        }
        /// <summary>
        /// Ermittelt den eingeloggten Benutzer
        /// </summary>
        public static EvroLor.Common.Core.Benutzer ErmittleEingeloggtenBenutzer()
        {
            return ObjektKonverter.BenutzerAusOldAbsenceUser(SingletoneUM.Instance.am.LoggedUser);
        }

        /// <summary>
        /// Ermittelt den eingeloggten User
        /// </summary>
        public static E.User ErmittleEingeloggtenUser()
        {
            AbsenceUser u = SingletoneUM.Instance.am.LoggedUser;
            return new E.User(((EvroLor.UserManagement.User)u).ID, ((EvroLor.UserManagement.User)u).SurName, ((EvroLor.UserManagement.User)u).FirstName);
        }

        #endregion


        /// <summary>
        /// Authentifiziert den Benutzer über dessen ID und Passwort.
        /// </summary>
        /// <param name="uID">BenutzerID des zu authentifizierenden Benutzers</param>
        /// <param name="passwort">Passwort des zu authentifizierenden Benutzers</param>
        /// <returns>True, falls die Authentifizierung erfolgreich war. False andernfalls.</returns>
        public static bool AuthentifiziereBenutzer(UInt64 uID, string passwort, ref string errorMessage)
        {
            Log.Debug("AuthentifiziereBenutzer IN");
            bool result = SingletoneUM.Instance.am.AuthenticateUser(uID, passwort, ref errorMessage);
            Log.Debug("AuthentifiziereBenutzer OUT");
            return result;
        }

    }
}
