using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Evrolor.CommonDatabase;
using System.Data;
using System.Data.SqlClient;
using Evrolor.Common;
using Evrolor.Common.Core;
using Evrolor.Zeiterfassung.Data.Exceptions;
using System.Diagnostics;
using Evrolor.Zeiterfassung.Data;

namespace EvroLor.CommonDatabase
{
    public class GruppenDB : GruppeKontextDB
    {
        #region Logger
        /// <summary>
        /// Instance des Loggers.
        /// </summary>
        private static readonly log4net.ILog Log = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        #endregion

        #region Datenbankbefehle und -felder

        #region Gruppen
        private const string SQL_GRUPPE_ERSTELLEN =
            "INSERT INTO Gruppe " +
            "(typId, bezeichnung, kommentar, vFarbe, hFarbe, " +
            "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
            "VALUES (@TYPID, @BEZEICHNUNG, @KOMMENTAR, @VFARBE, @HFARBE, " +
            "@ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM)" +
            ";SELECT SCOPE_IDENTITY()";
        private const string SQL_GRUPPE_AENDERN =
            "UPDATE Gruppe SET " +
            "typId = @TYPID, bezeichnung = @BEZEICHNUNG, kommentar = @KOMMENTAR, vFarbe = @VFARBE, hFarbe = @HFARBE, " +
            "geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
            "WHERE id = @GRP_ID";
        private const string SQL_GRUPPE_LOESCHEN =
            "UPDATE Gruppe SET geloescht = 1, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM " +
            "WHERE id = @GRP_ID";

        private const string SQL_SELECT_ALLE_GRUPPEN =
            "SELECT * FROM Gruppe WHERE id > 0 AND geloescht = 0";
        private const string SQL_SELECT_ALLE_GRUPPEN_AUCH_GELOESCHTE =
            "SELECT * FROM Gruppe WHERE id > 0";
        private const string SQL_SELECT_GRUPPE =
            "SELECT * FROM Gruppe WHERE id = @ID";

        #endregion

        #endregion

        #region CRUD
        /// <summary>
        /// Erstellt oder aendert eine Gruppe
        /// </summary>
        /// <param name="gruppe">Die zu erstellende oder zu aendernde Gruppe.</param>
        /// <returns>Die ID der erstellten Gruppe. Falls eine Gruppe geaendert wurde, wird die ID der bereits existierenden Gruppe zurueckgegeben</returns>
        public static ulong GruppeErstellenAendern(Gruppe gruppe)
        {
            ulong id = 0;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = connection;
                if (gruppe.Id > 0)
                {
                    //Gruppe aendern
                    command.CommandText = SQL_GRUPPE_AENDERN;
                }
                else
                {
                    //Gruppe erstellen
                    command.CommandText = SQL_GRUPPE_ERSTELLEN;
                }
                command.Parameters.Add("@GRP_ID", System.Data.SqlDbType.BigInt).Value = gruppe.Id;
                command.Parameters.Add("@TYPID", System.Data.SqlDbType.Int).Value = (Int32)gruppe.Typ;
                command.Parameters.Add("@BEZEICHNUNG", System.Data.SqlDbType.NVarChar).Value = gruppe.Bezeichnung;
                command.Parameters.Add("@KOMMENTAR", System.Data.SqlDbType.NVarChar).Value = gruppe.Kommentar;
                command.Parameters.Add("@VFARBE", System.Data.SqlDbType.Int).Value = 0;
                command.Parameters.Add("@HFARBE", System.Data.SqlDbType.Int).Value = 0;
                if (gruppe.Id > 0)
                {
                    BaseDB.AddTrackingDataUpdate(command, null);
                }
                else
                {
                    BaseDB.AddTrackingDataInsert(command, null);
                }
                connection.Open();
                if (gruppe.Id > 0)
                {
                    command.ExecuteNonQuery();
                    id = gruppe.Id;
                    Log.Debug("Gruppe '" + gruppe.Bezeichnung + "' geaendert [id:" + id + "].");
                }
                else
                {
                    var result = command.ExecuteScalar();
                    if (result != DBNull.Value)
                    {
                        id = (UInt64)Convert.ToInt64(result);
                    }
                    Log.Debug("Gruppe '" + gruppe.Bezeichnung + "' erstellt [id:" + id + "].");
                }
            }
            catch (Exception ex)
            {
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGruppeErstellen", ex);
            }
            finally
            {
                connection.Close();
            }
            return id;
        }
        /// <summary>
        /// Loescht die Gruppe mit der angegebenen Id.
        /// </summary>
        /// <param name="gruppeId">Die Gruppen-Identifikationsnummer.</param>
        public static ulong GruppeLoeschen(ulong gruppeId)
        {
            ulong result = 0;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = connection;
                command.CommandText = SQL_GRUPPE_LOESCHEN;
                command.Parameters.Add("@GRP_ID", System.Data.SqlDbType.BigInt).Value = gruppeId;

                BaseDB.AddTrackingDataUpdate(command, null);

                connection.Open();
                command.ExecuteNonQuery();
                result = gruppeId;
                Log.Debug("Gruppe geloescht [id:" + result + "].");
            }
            catch (Exception ex)
            {
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGruppeLoeschen", ex);
            }
            finally
            {
                connection.Close();
            }
            return result;
        }
        #endregion

        #region SELECT

        /// <summary>
        /// Gibt alle Gruppen zurueck.
        /// Optional auch noch gleichzeitig geloeschte.
        /// </summary>
        /// <param name="AuchGeloeschte">Gibt an, ob auch geloeschte Gruppen zurueck gegeben werden sollen.</param>
        /// <returns>eine ObservableCollection mit zur Verfügung stehenden Gruppen.</returns>
        public static ObservableCollection<Gruppe> ErmittleAlleGruppen(bool AuchGeloeschte = false)
        {
            DateTime methodStart = DateTime.Now;

            ObservableCollection<Gruppe> list = new ObservableCollection<Gruppe>();

            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = connection;

                //welche Gruppen sollen ermittelt werden sollen
                if (AuchGeloeschte)
                {
                    command.CommandText = SQL_SELECT_ALLE_GRUPPEN_AUCH_GELOESCHTE;
                }
                else
                {
                    command.CommandText = SQL_SELECT_ALLE_GRUPPEN;
                }

                connection.Open();

                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        Gruppe s = new Gruppe();
                        long id = (long)reader["id"];
                        s.Id = (UInt64)id;
                        s.Typ = (GruppenTyp)(int)reader["typId"];
                        s.Aktiv = (bool)reader["aktiv"];
                        s.Bezeichnung = (string)reader["bezeichnung"];
                        s.Kommentar = (string)reader["kommentar"];
                        list.Add(s);
                    }
                }
                if ((int)(DateTime.Now - methodStart).TotalMilliseconds > EvroLor.Common.Core.GlobalConstants.ARBEITSZEIT_SQL_METHODE)
                {
                    Log.Warn("Methode ist langsam und muss verbessert werden!!!");
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleAlleGruppen", ex);
            }
            finally
            {
                connection.Close();
            }

            return list;
        }

        /// <summary>
        /// Ermittelt je nach gId die Gruppe, die zu der ID passt.
        /// </summary>
        /// <param name="gId">Die Gruppen-Identifikationsnummer.</param>
        /// <returns>Die entsprechende Gruppe. Wenn die Gruppe nicht gefunden werden konnte wird NULL zurueckgegeben.</returns>
        public static Gruppe ErmittleGruppe(UInt64 gId)
        {
            Gruppe result = null;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = connection;
                command.CommandText = SQL_SELECT_GRUPPE;
                command.Parameters.Add("@ID", System.Data.SqlDbType.BigInt).Value = gId;
                connection.Open();

                SqlDataReader reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        result = new Gruppe();
                        result.Id = gId;
                        result.Typ = (GruppenTyp)(int)reader["typId"];
                        result.Aktiv = (bool)reader["aktiv"];
                        result.Bezeichnung = (string)reader["bezeichnung"];
                        result.Kommentar = (string)reader["kommentar"];
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleGruppe", ex);
            }
            finally
            {
                connection.Close();
            }
            return result;
        }


        #region Mitarbeiter

        /// <summary>
        /// Ermittelt die Mitarbeiter, die nicht der Gruppe mit der angegebenen Id zugeordnet sind.
        /// </summary>
        /// <param name="gruppenId">Die ID der Gruppe identifiziert.</param>
        /// <returns>Liste der Mitarbeiter.</returns>
        public static ObservableCollection<Mitarbeiter> ErmittleNichtZugeordneteMitarbeiter(ulong gruppenId)
        {
            ObservableCollection<Mitarbeiter> mitarbeiterList = new ObservableCollection<Mitarbeiter>();

            ObservableCollection<IKontext> kontexte = ErmittleNichtZugeordneteKontexte(gruppenId, KontextTyp.Mitarbeiter);

            foreach (var item in kontexte)
            {
                mitarbeiterList.Add((Mitarbeiter)item);
            }

            return mitarbeiterList;
        }


        /// <summary>
        /// Gibt eine Liste von Mitarbeitern zurueck, die in der Gruppe der Gruppenid zugeordnet sind.
        /// </summary>
        public static ObservableCollection<GruppenMitarbeiter> ErmittleZugeordneteMitarbeiter(ulong gruppenId)
        {
            ObservableCollection<GruppenMitarbeiter> mitarbeiterList = new ObservableCollection<GruppenMitarbeiter>();

            ObservableCollection<IGruppenKontext> kontexte = ErmittleZugeordneteKontexte(gruppenId, KontextTyp.Mitarbeiter);

            foreach (var item in kontexte)
            {
                mitarbeiterList.Add((GruppenMitarbeiter)item);
            }

            return mitarbeiterList;
        }

        /// <summary>
        /// Weist den angegebenen Mitarbeiter der Gruppe zu.
        /// <para> gruppenId   Die ID der Gruppe.</para>
        /// <para> kontexte    Die Kontexte, die der Gruppe zugeordnet werden sollen. </para>
        /// <para> von         Gibt an, ab wann der Mitarbeiter der Gruppe zugeordnet wird.</para>
        /// <para> bis         Gibt an, bis wann der Mitarbeiter der Gruppe zugeordnet wird. Erwartet NULL für unbegrenzte Zuordnung.</para>
        /// <para> aktiv       Gibt an, ob die Zuordnung aktuell aktiv ist. </para>
        /// <para> vFarbe      Die Vordergrundfarbe dieser Zuordnung. Erwartet NULL für keine Einfärbung.</para>
        /// <para> hFarbe      Die Hintergrundfarbe dieser Zuordnung. Erwartet NULL für keine Einfärbung.</para>
        /// <para> versatzEnde Gibt den Gruppen-Zeitbereich-Versatz für diese Zuordnung am Ende an.</para>
        /// <para> prioritaet  Gibt die Priorität dieser Zuordnung an.</para>
        /// </summary>     
        public static List<ulong> MitarbeiterGruppeZuordnen(ulong gruppenId, ObservableCollection<IKontext> kontexte, DateTimeOffset von, DateTimeOffset? bis, bool aktiv, int? vFarbe, int? hFarbe, int versatzEnde, int prioritaet)
        {
            return KontexteGruppeZuordnen(gruppenId, kontexte, von, bis, aktiv, vFarbe, hFarbe, versatzEnde, prioritaet);
        }
        /// <summary>
        /// Entfernt den angegebenen Mitarbeiter von der Gruppe.
        /// </summary>
        /// <param name="mitarbeiterNichtZuordnen">Die Gruppenzuordnungen, die entfernt werden sollen.</param>
        public static bool MitarbeiterGruppeNichtZuordnen(ObservableCollection<GruppenMitarbeiter> mitarbeiterNichtZuordnen)
        {
            ObservableCollection<IGruppenKontext> mitarbeiter = new ObservableCollection<IGruppenKontext>();

            foreach (var ma in mitarbeiterNichtZuordnen)
            {
                mitarbeiter.Add(ma);
            }

            return GruppenkontexteLoeschen(mitarbeiter);
        }
        public static bool MitarbeiterGruppeAendern(GruppenMitarbeiter gruppenMitarbeiter)
        {
            return GruppenkontextAendern(gruppenMitarbeiter);
        }

        public static List<GruppenMitarbeiter> ErmittleGruppenDesMitarbeiters(Mitarbeiter ma)
        {
            List<GruppenMitarbeiter> gruppenMitarbeiterList = new List<GruppenMitarbeiter>();

            ObservableCollection<IGruppenKontext> gruppenkontextList = ErmittleGruppenkontexte(ma);

            foreach (var item in gruppenkontextList)
            {
                gruppenMitarbeiterList.Add((GruppenMitarbeiter)item);
            }

            return gruppenMitarbeiterList;
        }

        #endregion
        #endregion
    }

}
