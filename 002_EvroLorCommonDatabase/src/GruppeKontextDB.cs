/*
 * Reads and writes rows of the Gruppe_Kontext table, which link a group to a context that is
 * either an employee (Mitarbeiter) or a time profile (Zeitprofil). The read methods run one SQL
 * query and walk the reader. For each row they load the referenced context through MitarbeiterDB
 * or ZeitprofilDB and wrap it as a GruppenMitarbeiter or Schicht that carries the link's validity
 * range, active flag, colours, end offset and priority. The write methods insert several links in
 * one transaction, overwrite one link, or mark links as deleted by setting geloescht = 1; no row
 * is physically removed. Every method opens its own connection from
 * SingletoneDBConnection.Instance and closes it in a finally block. Any failure is rethrown as the
 * project's SystemException with a method-specific message key.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using Evrolor.Common;
using Evrolor.Common.Core;
using Evrolor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;


namespace EvroLor.CommonDatabase
{
    /// <summary>
    /// Holds no instance state; every member is static. Derives from BaseDB so the write methods
    /// can use its AddTrackingDataInsert and AddTrackingDataUpdate helpers, which supply the
    /// creator and changer parameters named in the INSERT and UPDATE texts below.
    /// </summary>
    public class GruppeKontextDB : BaseDB
    {
        /// <summary>
        /// Logger named after the declaring type. It records one debug line per written link and
        /// the stack trace of any write that fails.
        /// </summary>
        private static readonly log4net.ILog Log = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Links of one context type in one group that are both not deleted and active, joined to
        /// Gruppe only to add Gruppe.typId. Because only typId is taken from Gruppe, the columns
        /// "id" and "aktiv" in the result belong to Gruppe_Kontext, which is how
        /// ErmittleZugeordneteKontexte reads them.
        /// </summary>
        private static String SQL_SELECT_GRUPPE_ZUGEORDNETE_KONTEXTE = "SELECT Gruppe.typId, Gruppe_Kontext.* FROM Gruppe, Gruppe_Kontext WHERE gruppeId = @GRP_ID AND kontextTypId = @KTXTYP_ID"
                                                                 + " AND [Gruppe_Kontext].geloescht = 0 AND [Gruppe_Kontext].aktiv = 1 AND [Gruppe].id = [Gruppe_Kontext].gruppeId";
        private static String SQL_SELECT_ALLE_GRUPPE_ZUGEORDNETE_KONTEXTE = "SELECT * FROM Gruppe_Kontext WHERE kontextTypId = @KTXTYP_ID AND (geloescht = 0 OR geloescht = @GELOESCHT)";

        /// <summary>
        /// Group id of every non-deleted link, with no type or active filter. A group with three
        /// links appears three times here and is reduced to one entry in code.
        /// </summary>
        private static String SQL_SELECT_GRUPPE_MIT_ZUORDNUNGEN = "SELECT gruppeId FROM Gruppe_Kontext WHERE geloescht = 0";
        /// <summary>
        /// (group, context type) pair of every non-deleted link. Repeated pairs are removed in
        /// code, not by the query.
        /// </summary>
        private static String SQL_SELECT_GRUPPE_MIT_KONTEXTTYP = "SELECT gruppeId, kontextTypId FROM Gruppe_Kontext WHERE geloescht = 0";

        private static String SQL_SELECT_GRUPPE_NICHT_ZUGEORDNETE_KONTEXTE = "SELECT [@KTX_TABELLE].[@KTX_FIELD_ID] AS kontextId FROM [@KTX_TABELLE] "
                                                                           + "WHERE [@KTX_TABELLE].[@KTX_FIELD_ID] > 0 "
                                                                           + "EXCEPT SELECT Gruppe_Kontext.kontextId FROM Gruppe_Kontext WHERE Gruppe_Kontext.gruppeId = @GRP_ID"
                                                                           + " AND Gruppe_Kontext.kontextTypId = @KTXTYP_ID AND Gruppe_Kontext.geloescht = 0";

        /// <summary>
        /// One link by its Gruppe_Kontext id. The aliases gkid and gkaktiv keep the link's id and
        /// aktiv apart from the Gruppe columns of the same names. There is no filter on geloescht
        /// or aktiv, so a deleted or inactive link is still found.
        /// </summary>
        private static string SQL_KONTEXT_GRUPPE_ERMITTELN = "SELECT Gruppe.typId as typId, Gruppe_Kontext.kontextTypId as kontextTypId, Gruppe_Kontext.prioritaet as prioritaet, Gruppe_Kontext.gruppeId as gruppeId, Gruppe_Kontext.kontextId as kontextId, Gruppe_Kontext.id as gkid, Gruppe_Kontext.gueltigVon as gueltigVon, Gruppe_Kontext.gueltigBis as gueltigBis, " +
                                                               "Gruppe_Kontext.aktiv as gkaktiv, Gruppe_Kontext.vFarbe as vFarbe, Gruppe_Kontext.hFarbe as hFarbe, Gruppe_Kontext.versatzEnde as versatzEnde " +
                                                               " FROM Gruppe, Gruppe_Kontext WHERE [Gruppe_Kontext].id = @ID AND [Gruppe].id = [Gruppe_Kontext].gruppeId";

        /// <summary>
        /// Inserts one link and, in the same batch, selects SCOPE_IDENTITY(), so ExecuteScalar
        /// returns the identity of the row just inserted in this scope. The creator and changer
        /// placeholders are not filled by this class directly but by BaseDB.AddTrackingDataInsert.
        /// </summary>
        private static string SQL_KONTEXT_GRUPPE_ZUORDNEN = "INSERT INTO Gruppe_Kontext (gruppeId, kontextTypId, kontextId, gueltigVon, gueltigBis, aktiv, vFarbe, hFarbe, versatzEnde, prioritaet, " +
                                                            "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) VALUES (@GRP_ID, @KTXTYP_ID, @KTX_ID, @GUELTIG_VON, @GUELTIG_BIS, @AKTIV, @VFARBE, @HFARBE, @VERSATZ_ENDE, @PRIORITAET, " +
                                                            "@ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM);SELECT SCOPE_IDENTITY()";

        /// <summary>
        /// Overwrites every editable column of one link, including gruppeId and kontextId, so a
        /// link can be moved. The creator columns are left untouched; only the changer columns are
        /// refreshed.
        /// </summary>
        private static string SQL_KONTEXT_GRUPPE_ZUORDNUNG_AENDERN = "UPDATE Gruppe_Kontext SET gruppeId = @GRP_ID, kontextTypId = @KTXTYP_ID, kontextId = @KTX_ID, gueltigVon = @GUELTIG_VON, " +
                                                                     "gueltigBis = @GUELTIG_BIS, aktiv = @AKTIV, vFarbe = @VFARBE, hFarbe = @HFARBE, versatzEnde = @VERSATZ_ENDE, " +
                                                                     "prioritaet = @PRIORITAET, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM WHERE id = @ID";

        /// <summary>
        /// Logical delete: the row stays in the table with geloescht = 1 and updated changer
        /// columns. Most queries here then skip it; the id lookup and the overload with
        /// auchGeloeschte = true still return it.
        /// </summary>
        private static string SQL_KONTEXT_GRUPPE_ZUORDNUNG_ENTFERNEN = "UPDATE Gruppe_Kontext SET geloescht = 1, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM WHERE id = @ID";

        /// <summary>
        /// Links of one context to groups, keeping only active groups and non-deleted links. The
        /// link's own aktiv flag is not filtered, so inactive links are returned with gkaktiv =
        /// false.
        /// </summary>
        private static string SQL_SELECT_GRUPPEN_DES_KONTEXT = "SELECT Gruppe.typId, Gruppe.id as gid, Gruppe_Kontext.id as gkid, Gruppe_Kontext.gueltigVon as gueltigVon, Gruppe_Kontext.gueltigBis as gueltigBis, " +
                                                               "Gruppe_Kontext.aktiv as gkaktiv, Gruppe_Kontext.vFarbe as vFarbe, Gruppe_Kontext.hFarbe as hFarbe, Gruppe_Kontext.versatzEnde as versatzEnde, Gruppe_Kontext.prioritaet as prioritaet " +
                                                               " FROM Gruppe, Gruppe_Kontext WHERE [Gruppe].aktiv = 1 AND [Gruppe_Kontext].geloescht = 0 AND [Gruppe].id = [Gruppe_Kontext].gruppeId " +
                                                               " AND [Gruppe_Kontext].kontextTypId = @KTXTYP_ID AND [Gruppe_Kontext].kontextId = @KTX_ID";

        /// <summary>
        /// Returns the contexts of the given type that have no non-deleted link to the group. It
        /// first collects ids through the EXCEPT query, then loads each context with its own
        /// database call, one per row. Ids whose context loader returns null are skipped, so the
        /// result can be shorter than the id list.
        /// </summary>
        public static ObservableCollection<IKontext> ErmittleNichtZugeordneteKontexte(ulong gruppenId, KontextTyp ktxTyp)
        {
            ObservableCollection<IKontext> kontexte = new ObservableCollection<IKontext>();    
            SqlCommand myCommand = new SqlCommand();
            // The connection is created before the try block but opened inside it.
            // SqlConnection.Close is allowed on a connection that was never opened, so the finally
            // block works on every path.
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                myCommand.Connection = myConnection;
                String sql = SQL_SELECT_GRUPPE_NICHT_ZUGEORDNETE_KONTEXTE;
                String tableName = null;
                String fieldId = null;

                // The context type chooses the table and id column substituted into the template:
                // users by userID, time profiles by id.
                if (ktxTyp.IsMitarbeiter())
                {
                    tableName = "User";
                    fieldId = "userID";
                    
                }
                else if (ktxTyp.IsZeitprofil())
                {
                    tableName = "Zeitprofil";
                    fieldId = "id";                    
                }

                // The table and column names are replaced before the type id. The three
                // placeholder names do not contain one another, so the order of the Replace calls
                // does not change the result.
                sql = sql.Replace("@KTX_TABELLE", tableName);
                sql = sql.Replace("@KTX_FIELD_ID", fieldId);

                // The type id is written into the text as a number, for example "... kontextTypId
                // = 2 ...", while the group id stays a bound BigInt parameter.
                sql = sql.Replace("@KTXTYP_ID", ktxTyp.id.ToString());
                myCommand.CommandText = sql;
                myCommand.Parameters.Add("@GRP_ID", SqlDbType.BigInt).Value = gruppenId;
                myConnection.Open();

                SqlDataReader reader;

                reader = myCommand.ExecuteReader();
                // When the query returns no rows, the loop is skipped and the empty collection is
                // returned.
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // Unboxing with (long) requires the column to arrive as Int64. Any other
                        // type throws InvalidCastException, which the catch block below wraps.
                        var ktxId = (long)reader["kontextId"];
                        if (ktxTyp.IsMitarbeiter())
                        {
                            // A separate lookup per row. A null result means the employee could
                            // not be loaded, and that id is simply left out.
                            Mitarbeiter ma = MitarbeiterDB.GetMitarbeiter((ulong)ktxId);
                            if (ma != null)
                            {
                                kontexte.Add(ma);
                            }
                        }
                        else if (ktxTyp.IsZeitprofil())
                        {
                            // Same per-row lookup for time profiles; a null result is skipped.
                            Zeitprofil zp = ZeitprofilDB.ErmittleZeitprofil((ulong)ktxId);
                            if (zp != null)
                            {
                                kontexte.Add(zp);                                
                            }
                        }
                    }
                }

                return kontexte;
            }
            catch (Exception e)
            {
                // Every failure, including cast errors while reading, becomes a SystemException
                // carrying this key, with the original exception as inner exception.
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleNichtZugeordneteMitarbeiter", e);
            }
            finally
            {
                myConnection.Close();
            }
        }

        /// <summary>
        /// Returns the distinct ids of groups that have at least one non-deleted link of any type.
        /// Rows 5, 5, 7 give [5, 7], in order of first appearance. Contains on the collection is a
        /// linear scan, so the duplicate check costs time proportional to the entries already
        /// collected.
        /// </summary>
        public static ObservableCollection<ulong> ErmittleGruppenMitZuordnung()
        {
            ObservableCollection<ulong> gruppen = new ObservableCollection<ulong>();

            SqlCommand myCommand = new SqlCommand();
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString); 

            try
            {
                myCommand.Connection = myConnection;
                myCommand.CommandText = SQL_SELECT_GRUPPE_MIT_ZUORDNUNGEN;
                myConnection.Open();

                SqlDataReader reader = myCommand.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // The boxed value is first unboxed as long, then converted to ulong. A
                        // direct (ulong) cast from object would fail, because the boxed type is
                        // Int64.
                        ulong gruppenId = (ulong)((long)reader["gruppeId"]);
                         
                        if (!gruppen.Contains(gruppenId))
                        {
                            gruppen.Add(gruppenId);
                        }
                    }
                }
                return gruppen;
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleGruppenMitZuordnung", e);
            }
            finally
            {
                myConnection.Close();
            }
        }


        /// <summary>
        /// Returns each distinct (group id, context type id) pair found among non-deleted links.
        /// KeyValuePair uses the default struct equality, which compares both key and value, so
        /// rows (5,1), (5,1), (5,2) give two entries.
        /// </summary>
        public static List<KeyValuePair<ulong, int>> ErmittleGruppenMitKontextTyp()
        {
            List<KeyValuePair<ulong, int>> gruppenMitKontexttyp = new List<KeyValuePair<ulong, int>>();

            SqlCommand myCommand = new SqlCommand();
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                myCommand.Connection = myConnection;
                myCommand.CommandText = SQL_SELECT_GRUPPE_MIT_KONTEXTTYP;
                myConnection.Open();

                SqlDataReader reader = myCommand.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        ulong gruppenId = (ulong)((long)reader["gruppeId"]);

                        // kontextTypId is unboxed as int, so the column must be a SQL int. This
                        // matches the Int parameter type used when links are inserted.
                        int kontextTyp_id = (int)reader["kontextTypId"];

                        KeyValuePair<ulong, int> kvp = new KeyValuePair<ulong,int>(gruppenId, kontextTyp_id);

                        if (!gruppenMitKontexttyp.Contains(kvp))
                        {
                            gruppenMitKontexttyp.Add(kvp);
                        }
                    }
                }
                return gruppenMitKontexttyp;
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleGruppenMitKOntextTyp", e);
            }
            finally
            {
                myConnection.Close();
            }
        }


        /// <summary>
        /// Loads one link by its Gruppe_Kontext id and returns it as a GruppenMitarbeiter or
        /// Schicht. It returns null when no row exists, when the context type is neither employee
        /// nor time profile, or when the referenced context cannot be loaded. Deleted and inactive
        /// links are returned too, because the query does not filter on them.
        /// </summary>
        public static IGruppenKontext ErmittleGruppenkontext(ulong id)
        {
            IGruppenKontext gruppenKontext =null;
            SqlCommand myCommand = new SqlCommand();
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                myCommand.Connection = myConnection;
                myCommand.CommandText = SQL_KONTEXT_GRUPPE_ERMITTELN;
                myCommand.Parameters.Add("@ID", SqlDbType.BigInt).Value = id;
                myConnection.Open();

                SqlDataReader reader;

                reader = myCommand.ExecuteReader();
                if (reader.HasRows)
                {                   
                        while (reader.Read())
                        {
                            long ktxId = (long)reader["kontextId"];

                            long gruppeId = (long)reader["gruppeId"];

                            int prioritaet = (int)reader["prioritaet"];

                            int ktxTypId = (int)reader["kontextTypId"];
                            // The stored type id is converted to KontextTyp with an explicit cast,
                            // so that the same IsMitarbeiter and IsZeitprofil checks can be used
                            // as in the other methods.
                            KontextTyp ktxTyp = (KontextTyp)ktxTypId;
                            if (ktxTyp.IsMitarbeiter())
                            {
                                var mitarbeiter = (Mitarbeiter)MitarbeiterDB.GetMitarbeiter((ulong)ktxId);
                                if (mitarbeiter != null)
                                {
                                    // Id is the link id from the gkid alias, not the employee id.
                                    // GruppeTyp comes from the joined Gruppe.typId.
                                    GruppenMitarbeiter gruppenMitarbeiter = new GruppenMitarbeiter(mitarbeiter) { Id = (ulong)((long)reader["gkid"]), GruppeId = (ulong)gruppeId, GruppeTyp = (GruppenTyp)((int)reader["typId"]) };
                                    // gueltigVon is cast without a DBNull check, so a NULL there
                                    // fails the cast and the call ends in the wrapped exception.
                                    // Only gueltigBis and the two colours are treated as optional.
                                    gruppenMitarbeiter.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                                    var gueltigBis = reader["gueltigBis"];
                                    // Optional columns are assigned only when they are not NULL.
                                    // Otherwise the property keeps whatever the new wrapper object
                                    // starts with.
                                    if (gueltigBis != DBNull.Value)
                                    {
                                        gruppenMitarbeiter.GueltigBis = ((DateTimeOffset)gueltigBis);
                                    }
                                    gruppenMitarbeiter.Aktiv = (bool)reader["gkaktiv"];
                                    var vFarbe = reader["vFarbe"];
                                    if (vFarbe != DBNull.Value)
                                    {
                                        gruppenMitarbeiter.vFarbe = (int)vFarbe;
                                    }
                                    var hFarbe = reader["hFarbe"];
                                    if (hFarbe != DBNull.Value)
                                    {
                                        gruppenMitarbeiter.hFarbe = (int)hFarbe;
                                    }

                                    gruppenKontext = gruppenMitarbeiter;
                                }
                            }
                            else if (ktxTyp.IsZeitprofil())
                            {
                                // Time-profile links are built like employee links, plus the end
                                // offset.
                                Zeitprofil zp = ZeitprofilDB.ErmittleZeitprofil((ulong)ktxId);
                                if (zp != null)
                                {
                                    Schicht schicht = new Schicht(zp) { Id = (ulong)((long)reader["gkid"]), GruppeId = (ulong)gruppeId, GruppeTyp = (GruppenTyp)((int)reader["typId"]) };
                                    schicht.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                                    var gueltigBis = reader["gueltigBis"];
                                    if (gueltigBis != DBNull.Value)
                                    {
                                        schicht.GueltigBis = ((DateTimeOffset)gueltigBis);
                                    }
                                    schicht.Aktiv = (bool)reader["gkaktiv"];
                                    var vFarbe = reader["vFarbe"];
                                    if (vFarbe != DBNull.Value)
                                    {
                                        schicht.vFarbe = (int)vFarbe;
                                    }
                                    var hFarbe = reader["hFarbe"];
                                    if (hFarbe != DBNull.Value)
                                    {
                                        schicht.hFarbe = (int)hFarbe;
                                    }
                                    // versatzEnde is unboxed without a DBNull check, so this
                                    // reader requires the column to be filled.
                                    var versatzEnde = (int)reader["versatzEnde"];
                                    schicht.VersatzAmEnde = versatzEnde;


                                    gruppenKontext = schicht;
                                }
                            }
                            // Priority is set after the type branches and only when an object was
                            // actually built, so a skipped row never touches it.
                            if (gruppenKontext != null)
                            {
                                gruppenKontext.Prioritaet = prioritaet;
                            }
                        }
                    
                }
                // If the query ever returned several rows, each successfully built row would
                // replace the previous one, and the last one would be returned.
                return gruppenKontext;
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleGruppenkontext", e);
            }
            finally
            {
                myConnection.Close();
            }
        }


        /// <summary>
        /// Returns the active, non-deleted links of one context type in one group, each wrapped
        /// around its loaded context. Rows whose context cannot be loaded are left out. The result
        /// is empty for a context type that is neither employee nor time profile.
        /// </summary>
        public static ObservableCollection<IGruppenKontext> ErmittleZugeordneteKontexte(ulong gruppenId, KontextTyp ktxTyp)
        {
            ObservableCollection<IGruppenKontext> gruppenKontexte = new ObservableCollection<IGruppenKontext>();            
            SqlCommand myCommand = new SqlCommand();
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                myCommand.Connection = myConnection;
                myCommand.CommandText = SQL_SELECT_GRUPPE_ZUGEORDNETE_KONTEXTE;
                myCommand.Parameters.Add("@GRP_ID", SqlDbType.BigInt).Value = gruppenId;
                // The type id is bound here as a parameter, unlike in the EXCEPT template, where
                // it is substituted as text.
                myCommand.Parameters.Add("@KTXTYP_ID", SqlDbType.BigInt).Value = ktxTyp.id;
                myConnection.Open();

                SqlDataReader reader;

                reader = myCommand.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        long ktxId = (long)reader["kontextId"];
                        int prio = (int)reader["prioritaet"];

                        if (ktxTyp.IsMitarbeiter())
                        {
                            Mitarbeiter ma = MitarbeiterDB.GetMitarbeiter((ulong)ktxId);
                            if (ma != null)
                            {
                                // "id" here is Gruppe_Kontext.id, the link id, because Gruppe
                                // contributes only typId to this query.
                                GruppenMitarbeiter gruppenMitarbeiter = new GruppenMitarbeiter(ma) { Id = (ulong)((long)reader["id"]) };
                                gruppenMitarbeiter.GruppeTyp = (GruppenTyp)((int)reader["typId"]); 
                                // GruppeId is taken from the argument rather than the row; the
                                // WHERE clause makes both the same.
                                gruppenMitarbeiter.GruppeId = gruppenId;
                                gruppenMitarbeiter.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                                var gueltigBis = reader["gueltigBis"];
                                if (gueltigBis != DBNull.Value)
                                {
                                    gruppenMitarbeiter.GueltigBis = ((DateTimeOffset)gueltigBis);
                                }
                                // "aktiv" is the link's flag. With the query's aktiv = 1 filter,
                                // it is true for every row read here.
                                gruppenMitarbeiter.Aktiv = (bool)reader["aktiv"];
                                var vFarbe = reader["vFarbe"];
                                if (vFarbe != DBNull.Value)
                                {
                                    gruppenMitarbeiter.vFarbe = (int)vFarbe;
                                }
                                var hFarbe = reader["hFarbe"];
                                if (hFarbe != DBNull.Value)
                                {
                                    gruppenMitarbeiter.hFarbe = (int)hFarbe;
                                }
                                gruppenMitarbeiter.Prioritaet = prio;
                                gruppenKontexte.Add(gruppenMitarbeiter);
                            }
                        }
                        else if (ktxTyp.IsZeitprofil())
                        {
                            Zeitprofil zp = ZeitprofilDB.ErmittleZeitprofil((ulong)ktxId);
                            if (zp != null)
                            {
                                // The same mapping as for employees, applied to a time profile and
                                // extended by the required versatzEnde column.
                                Schicht schicht = new Schicht(zp) { Id = (ulong)((long)reader["id"]) };
                                schicht.GruppeTyp = (GruppenTyp)((int)reader["typId"]);
                                schicht.GruppeId = gruppenId;
                                schicht.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                                var gueltigBis = reader["gueltigBis"];
                                if (gueltigBis != DBNull.Value)
                                {
                                    schicht.GueltigBis = ((DateTimeOffset)gueltigBis);
                                }
                                schicht.Aktiv = (bool)reader["aktiv"];
                                var vFarbe = reader["vFarbe"];
                                if (vFarbe != DBNull.Value)
                                {
                                    schicht.vFarbe = (int)vFarbe;
                                }
                                var hFarbe = reader["hFarbe"];
                                if (hFarbe != DBNull.Value)
                                {
                                    schicht.hFarbe = (int)hFarbe;
                                }
                                var versatzEnde = (int)reader["versatzEnde"];
                                schicht.VersatzAmEnde = versatzEnde;
                                // Priority is copied last, from the value read at the start of the
                                // row.
                                schicht.Prioritaet = prio;
                                

                                gruppenKontexte.Add(schicht);
                            }
                        }

                    }                    
                }
                return gruppenKontexte;
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleZugeordneteKontexte", e);
            }
            finally
            {
                myConnection.Close();
            }
        }

        /// <summary>
        /// Ermittelt alle Zuordnungen zu Kontexten, auch die geloeschten.
        /// </summary>
        /// <param name="ktxTyp"></param>
        /// <param name="auchGeloeschte"></param>
        /// <returns></returns>
        public static ObservableCollection<IGruppenKontext> ErmittleZugeordneteKontexte(KontextTyp ktxTyp, bool auchGeloeschte)
        {
            // Unlike the group-specific overload, this query has no join to Gruppe. GruppeTyp is
            // therefore never set here, while KtxId and GruppeId are filled from each row, because
            // the result spans all groups.
            ObservableCollection<IGruppenKontext> gruppenKontexte = new ObservableCollection<IGruppenKontext>();
            SqlCommand myCommand = new SqlCommand();
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                myCommand.Connection = myConnection;
                myCommand.CommandText = SQL_SELECT_ALLE_GRUPPE_ZUGEORDNETE_KONTEXTE;
                // The bool is mapped to 1 or 0 for the bit parameter. The effect on the WHERE
                // clause is described at the query text.
                myCommand.Parameters.Add("@GELOESCHT", SqlDbType.Bit).Value = auchGeloeschte ? 1 : 0;
                myCommand.Parameters.Add("@KTXTYP_ID", SqlDbType.BigInt).Value = ktxTyp.id;
                myConnection.Open();

                SqlDataReader reader;

                reader = myCommand.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // The context id is read once and reused both for loading the context and
                        // for KtxId.
                        long ktxId = (long)reader["kontextId"];
                        int prio = (int)reader["prioritaet"];

                        if (ktxTyp.IsMitarbeiter())
                        {
                            Mitarbeiter ma = MitarbeiterDB.GetMitarbeiter((ulong)ktxId);
                            if (ma != null)
                            {
                                GruppenMitarbeiter gruppenMitarbeiter = new GruppenMitarbeiter(ma);
                                gruppenMitarbeiter.Id = (ulong)((long)reader["id"]);
                                // ktxId is already a long, so the inner cast changes nothing; the
                                // value is only converted to ulong.
                                gruppenMitarbeiter.KtxId = (ulong)((long)ktxId);
                                // Each link keeps its own group id from the row, because links
                                // from many groups are mixed in one result.
                                gruppenMitarbeiter.GruppeId = (ulong)((long)reader["gruppeId"]);
                                gruppenMitarbeiter.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                                var gueltigBis = reader["gueltigBis"];
                                if (gueltigBis != DBNull.Value)
                                {
                                    gruppenMitarbeiter.GueltigBis = ((DateTimeOffset)gueltigBis);
                                }
                                gruppenMitarbeiter.Aktiv = (bool)reader["aktiv"];
                                var vFarbe = reader["vFarbe"];
                                if (vFarbe != DBNull.Value)
                                {
                                    gruppenMitarbeiter.vFarbe = (int)vFarbe;
                                }
                                var hFarbe = reader["hFarbe"];
                                if (hFarbe != DBNull.Value)
                                {
                                    gruppenMitarbeiter.hFarbe = (int)hFarbe;
                                }
                                gruppenMitarbeiter.Prioritaet = prio;

                                gruppenKontexte.Add(gruppenMitarbeiter);
                            }
                        }
                        else if (ktxTyp.IsZeitprofil())
                        {
                            // For a time profile, the same fields are copied as for an employee,
                            // plus the required versatzEnde.
                            Zeitprofil zp = ZeitprofilDB.ErmittleZeitprofil((ulong)ktxId);
                            if (zp != null)
                            {
                                Schicht schicht = new Schicht(zp);
                                schicht.Id = (ulong)((long)reader["id"]);
                                schicht.KtxId  = (ulong)((long)ktxId);
                                long gruppe_id = (long)reader["gruppeId"];
                                schicht.GruppeId = (ulong)gruppe_id;
                                schicht.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                                var gueltigBis = reader["gueltigBis"];
                                if (gueltigBis != DBNull.Value)
                                {
                                    schicht.GueltigBis = ((DateTimeOffset)gueltigBis);
                                }
                                schicht.Aktiv = (bool)reader["aktiv"];
                                var vFarbe = reader["vFarbe"];
                                if (vFarbe != DBNull.Value)
                                {
                                    schicht.vFarbe = (int)vFarbe;
                                }
                                var hFarbe = reader["hFarbe"];
                                if (hFarbe != DBNull.Value)
                                {
                                    schicht.hFarbe = (int)hFarbe;
                                }
                                var versatzEnde = (int)reader["versatzEnde"];
                                schicht.VersatzAmEnde = versatzEnde;
                                // Priority is applied last. Without it, the object keeps its
                                // starting priority value.
                                schicht.Prioritaet = prio;

                                gruppenKontexte.Add(schicht);
                            }
                        }
                    }
                }
                return gruppenKontexte;
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleZugeordneteKontexte", e);
            }
            finally
            {
                myConnection.Close();
            }
        }


        /// <summary>
        /// Inserts one link per context into the given group, all sharing the same validity, flag,
        /// colours, offset and priority, inside a single transaction. It returns the new link ids
        /// in input order. An empty collection returns an empty list without opening a connection.
        /// When any insert fails, everything is rolled back, the id list is cleared, and a
        /// SystemException is thrown.
        /// </summary>
        public static List<ulong> KontexteGruppeZuordnen(ulong gruppenId, ObservableCollection<IKontext> kontexte, DateTimeOffset von, DateTimeOffset? bis, bool aktiv, int? vFarbe, int? hFarbe, int versatzEnde, int prioritaet)
        {
            List<ulong> neueZuordnungIds = new List<UInt64>();

            if (kontexte.Count > 0)
            {
                using (SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
                {
                    myConnection.Open();

                    SqlCommand myCommand = new SqlCommand();
                    // The transaction is opened on the connection before any command runs. It
                    // receives a fixed name that nothing else in this class refers to.
                    SqlTransaction myTransaction = myConnection.BeginTransaction("X");
                    myCommand.Connection = myConnection;
                    // SqlClient rejects commands on a connection with a pending local transaction
                    // unless the command's Transaction property is set, so this assignment is
                    // required before the loop.
                    myCommand.Transaction = myTransaction;
                    try
                    {
                        foreach (IKontext ktx in kontexte)
                        {
                            // One command object is reused for every context. Clearing the
                            // parameters removes the previous iteration's values; otherwise adding
                            // the same names again would give duplicate parameters.
                            myCommand.CommandText = SQL_KONTEXT_GRUPPE_ZUORDNEN;
                            myCommand.Parameters.Clear();
                            myCommand.Parameters.Add("@GRP_ID", SqlDbType.BigInt).Value = gruppenId;
                            // The type comes from each context itself, so a mixed collection
                            // inserts links of different types into the same group.
                            myCommand.Parameters.Add("@KTXTYP_ID", SqlDbType.Int).Value = ktx.KtxTyp.id;
                            myCommand.Parameters.Add("@KTX_ID", SqlDbType.BigInt).Value = ktx.KtxId;
                            myCommand.Parameters.Add("@GUELTIG_VON", SqlDbType.DateTimeOffset).Value = von;
                            // A parameter whose Value is null counts as not supplied in ADO.NET,
                            // so an absent end date has to be sent as DBNull.Value. The colour
                            // parameters below follow the same rule.
                            if (bis != null)
                            {
                                myCommand.Parameters.Add("@GUELTIG_BIS", SqlDbType.DateTimeOffset).Value = bis;
                            }
                            else
                            {
                                myCommand.Parameters.Add("@GUELTIG_BIS", SqlDbType.DateTimeOffset).Value = DBNull.Value;
                            }
                            myCommand.Parameters.Add("@AKTIV", SqlDbType.Bit).Value = aktiv;
                            if (vFarbe != null)
                            {
                                myCommand.Parameters.Add("@VFARBE", SqlDbType.Int).Value = vFarbe;
                            }
                            else
                            {
                                myCommand.Parameters.Add("@VFARBE", SqlDbType.Int).Value = DBNull.Value;
                            }
                            if (hFarbe != null)
                            {
                                myCommand.Parameters.Add("@HFARBE", SqlDbType.Int).Value = hFarbe;
                            }
                            else
                            {
                                myCommand.Parameters.Add("@HFARBE", SqlDbType.Int).Value = DBNull.Value;
                            }
                            myCommand.Parameters.Add("@VERSATZ_ENDE", SqlDbType.Int).Value = versatzEnde;
                            myCommand.Parameters.Add("@PRIORITAET", SqlDbType.Int).Value = prioritaet;
                            
                            
                            // Called after the loop-specific parameters are added and after
                            // Parameters.Clear, so the tracking parameters for this insert are not
                            // wiped.
                            BaseDB.AddTrackingDataInsert(myCommand, null);
                            var objNeueZuordnung = myCommand.ExecuteScalar();
                            // If no identity is returned, the context gets no entry in the id list
                            // and no log line, and the loop continues.
                            if (objNeueZuordnung != DBNull.Value)
                            {
                                // SCOPE_IDENTITY() is returned as a decimal, so Convert.ToInt64 is
                                // used instead of unboxing; a result of 42m becomes 42L and then
                                // 42UL.
                                ulong ngkNeueZuordnungId = (ulong)Convert.ToInt64(objNeueZuordnung);
                                neueZuordnungIds.Add(ngkNeueZuordnungId);

                                Log.Debug("Kontextzuordnung '" + ktx.KtxId + "' an der Gruppe '" + gruppenId + "' erstellt.");
                            }
                        }
                        // Commit happens only after every insert has succeeded. An exception from
                        // any insert jumps to the catch block with nothing committed.
                        myTransaction.Commit();
                        return neueZuordnungIds;

                    }
                    catch (Exception e)
                    {
                        Log.Error(e.StackTrace);

                        // The rollback has its own try block. If it also fails, its details go to
                        // the console, and the original exception is still the one wrapped and
                        // thrown.
                        try
                        {
                            Log.Error("Rollback aller Mitarbeiterzuordnungen an der Gruppe '" + gruppenId + "' ...");
                            myTransaction.Rollback();
                            // Clearing the list keeps any caller that inspects the same list from
                            // seeing ids of rows that were rolled back.
                            neueZuordnungIds.Clear();
                            Log.Error("Rollback ausgeführt.");
                        }
                        catch (Exception ex)
                        {
                            Console.WriteLine("Rollback Exception Type: {0}", ex.GetType());
                            Console.WriteLine("  Message: {0}", ex.Message);
                        }
                        throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbMitarbeiterGruppeZuordnen", e);
                    }
                    finally
                    {
                        myConnection.Close();
                    }
                }
            }

            // Reached only for an empty collection. A successful run returns inside the try block,
            // and a failed one throws.
            return neueZuordnungIds;
        }

        /// <summary>
        /// Löscht den durch gruppenkontextId gegebenen Gruppenkontextzuordnung.
        /// Hinweis: Es wird ein logischer Löschvorgang ausgeführt, indem der Status dieser Zuordnung auf 'geloescht' gesetzt wird.
        /// </summary>
        /// <param name="gruppenkontextId">Die eindeutige ID der Gruppenkontextzuordnung.</param>
        /// <returns>'true' wenn der Vorgang erfolgreich ausgeführt wurde, sonst 'false'.</returns>
        public static bool GruppenkontextLoeschen(ulong gruppenkontextId)
        {
            // The method either returns true or throws. The row count of the UPDATE is not
            // checked, so an id that matches no row still yields true.
            bool erfolg = false;

            using (SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                myConnection.Open();

                SqlCommand myCommand = new SqlCommand();
                myCommand.Connection = myConnection;
                try
                {
                    myCommand.CommandText = SQL_KONTEXT_GRUPPE_ZUORDNUNG_ENTFERNEN;
                    myCommand.Parameters.Clear();

                    myCommand.Parameters.Add("@ID", SqlDbType.BigInt).Value = gruppenkontextId;

                    // Adds the changer user and timestamp parameters that the soft-delete
                    // statement expects, after the id parameter is set.
                    BaseDB.AddTrackingDataUpdate(myCommand, null);
                    myCommand.ExecuteNonQuery();

                    Log.Debug("Gruppenkontext '" + gruppenkontextId + "' gelöscht.");
                    erfolg = true;
                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);
                    throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGruppenkontextLoeschen", e); 
                }
                finally
                {
                    myConnection.Close();
                }
            }

            return erfolg;
        }

        /// <summary>
        /// Marks each given link as deleted, by its Id, inside one transaction, so either all of
        /// them or none are marked. An empty collection commits an empty transaction and returns
        /// true. On failure the method throws instead of returning false.
        /// </summary>
        public static bool GruppenkontexteLoeschen(ObservableCollection<IGruppenKontext> gruppenkontexte)
        {
            bool erfolg = false;

            using (SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                myConnection.Open();

                SqlCommand myCommand = new SqlCommand();
                SqlTransaction myTransaction = myConnection.BeginTransaction("X");
                myCommand.Connection = myConnection;
                // The reused command must be enlisted in the transaction, as in the insert method,
                // or SqlClient refuses to execute it.
                myCommand.Transaction = myTransaction;
                try
                {
                    foreach (IGruppenKontext gruppenkontext in gruppenkontexte)
                    {
                        myCommand.CommandText = SQL_KONTEXT_GRUPPE_ZUORDNUNG_ENTFERNEN;
                        // Parameters are cleared on every pass so each update binds only the
                        // current link id and a fresh set of tracking values.
                        myCommand.Parameters.Clear();

                        myCommand.Parameters.Add("@ID", SqlDbType.BigInt).Value = gruppenkontext.Id;
                        BaseDB.AddTrackingDataUpdate(myCommand, null);
                        myCommand.ExecuteNonQuery();

                        Log.Debug("Gruppenkontext '" + gruppenkontext.Id + "' gelöscht.");
                    }
                    // Commit follows the last update. A failure on any link leaves every link of
                    // this call unchanged after the rollback.
                    myTransaction.Commit();
                    erfolg = true;

                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);

                    // A failed rollback is only written to the console; the original error is
                    // still the one rethrown.
                    try
                    {
                        Log.Error("Rollback der Löschung aller überg. Gruppenkontexte ...");
                        myTransaction.Rollback();
                        Log.Error("Rollback ausgeführt.");
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("Rollback Exception Type: {0}", ex.GetType());
                        Console.WriteLine("  Message: {0}", ex.Message);
                    }
                    throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGruppenkontexteLoeschen", e);
                }
                finally
                {
                    myConnection.Close();
                }
            }

            return erfolg;
        }

        /// <summary>
        /// Writes all editable fields of the given object to the link row with the same Id,
        /// including GruppeId, KtxTyp and KtxId. Returns true after the UPDATE runs and throws on
        /// any error. A missing row is not detected, because the affected row count is ignored.
        /// </summary>
        public static bool GruppenkontextAendern(IGruppenKontext gruppenkontext)
        {
            bool erfolg = false;

            using (SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString))
            {
                myConnection.Open();

                SqlCommand myCommand = new SqlCommand();
                myCommand.Connection = myConnection;
                try
                {
                    myCommand.CommandText = SQL_KONTEXT_GRUPPE_ZUORDNUNG_AENDERN;
                    myCommand.Parameters.Clear();
                
                    myCommand.Parameters.Add("@ID", SqlDbType.BigInt).Value = gruppenkontext.Id;
                    myCommand.Parameters.Add("@GRP_ID", SqlDbType.BigInt).Value = gruppenkontext.GruppeId;
                    myCommand.Parameters.Add("@KTXTYP_ID", SqlDbType.Int).Value = gruppenkontext.KtxTyp.id;
                    myCommand.Parameters.Add("@KTX_ID", SqlDbType.BigInt).Value = gruppenkontext.KtxId;

                    // The bool is sent as 1 or 0 for the bit column.
                    myCommand.Parameters.Add("@AKTIV", SqlDbType.Bit).Value = (gruppenkontext.Aktiv ? 1 : 0);
                    myCommand.Parameters.Add("@GUELTIG_VON", SqlDbType.DateTimeOffset).Value = gruppenkontext.GueltigVon;
                    // A null end date or colour is stored as SQL NULL through DBNull.Value,
                    // mirroring the insert method.
                    if (gruppenkontext.GueltigBis != null)
                    {
                        myCommand.Parameters.Add("@GUELTIG_BIS", SqlDbType.DateTimeOffset).Value = gruppenkontext.GueltigBis;
                    }
                    else
                    {
                        myCommand.Parameters.Add("@GUELTIG_BIS", SqlDbType.DateTimeOffset).Value = DBNull.Value;
                    }
                    if (gruppenkontext.vFarbe != null)
                    {
                        myCommand.Parameters.Add("@VFARBE", SqlDbType.Int).Value = gruppenkontext.vFarbe;
                    }
                    else
                    {
                        myCommand.Parameters.Add("@VFARBE", SqlDbType.Int).Value = DBNull.Value;
                    }
                    if (gruppenkontext.hFarbe != null)
                    {
                        myCommand.Parameters.Add("@HFARBE", SqlDbType.Int).Value = gruppenkontext.hFarbe;
                    }
                    else
                    {
                        myCommand.Parameters.Add("@HFARBE", SqlDbType.Int).Value = DBNull.Value;
                    }
                    // VersatzAmEnde is written for every link type, so employee links also get the
                    // value their object holds.
                    myCommand.Parameters.Add("@VERSATZ_ENDE", SqlDbType.Int).Value = gruppenkontext.VersatzAmEnde;
                    myCommand.Parameters.Add("@PRIORITAET", SqlDbType.Int).Value = gruppenkontext.Prioritaet;

                    // Changer tracking is added last, after the Clear at the start, so the
                    // UPDATE's geaendert parameters are present.
                    BaseDB.AddTrackingDataUpdate(myCommand, null);
                    myCommand.ExecuteNonQuery();

                    Log.Debug("Gruppenkontext '" + gruppenkontext.Id + "' an der Gruppe '" + gruppenkontext.GruppeId + "' geändert.");
                    erfolg = true;

                }
                catch (Exception e)
                {
                    Log.Error(e.StackTrace);
                    throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbGruppenkontextAendern", e);
                }
                finally
                {
                    myConnection.Close();
                }
            }

            return erfolg;
        }

        /// <summary>
        /// Returns every non-deleted link of the given context to an active group, one wrapper
        /// object per link. Each wrapper is built around the same ktx instance that was passed in.
        /// Unlike the other readers in this class, it does not return the stored dates unchanged:
        /// it passes them through DateTimeUtil before returning them.
        /// </summary>
        public static ObservableCollection<IGruppenKontext> ErmittleGruppenkontexte(IKontext ktx)
        {
            ObservableCollection<IGruppenKontext> gruppenkontexte = new ObservableCollection<IGruppenKontext>();
            SqlCommand myCommand = new SqlCommand();
            SqlConnection myConnection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                myCommand.Connection = myConnection;
                myCommand.CommandText = SQL_SELECT_GRUPPEN_DES_KONTEXT;
                myCommand.Parameters.Clear();
                // The context's own type and id select its links; the group is not restricted.
                myCommand.Parameters.Add("@KTXTYP_ID", SqlDbType.Int).Value = ktx.KtxTyp.id;
                myCommand.Parameters.Add("@KTX_ID", SqlDbType.BigInt).Value = ktx.KtxId;
                myConnection.Open();

                SqlDataReader reader;

                reader = myCommand.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        IGruppenKontext gkTemp = null;

                        if (ktx.KtxTyp.IsMitarbeiter())
                        {
                            // The passed context is cast to the concrete class matching its type.
                            // An object of another class fails the cast, and the call ends in the
                            // wrapped exception.
                            gkTemp = new GruppenMitarbeiter((Mitarbeiter)ktx);
                        }
                        else if (ktx.KtxTyp.IsZeitprofil())
                        {
                            gkTemp = new Schicht((Zeitprofil)ktx);
                        }

                        // gkid is the link id and gid is Gruppe.id. The aliases keep the two id
                        // columns of the join apart.
                        gkTemp.Id = (ulong)((long)reader["gkid"]);
                        gkTemp.GruppeId = (ulong)((long)reader["gid"]);
                        gkTemp.GruppeTyp = (GruppenTyp)((int)reader["typId"]);
                        gkTemp.GueltigVon = ((DateTimeOffset)reader["gueltigVon"]);
                        // GueltigVon is passed through GetStartOfDateWithOffset and then
                        // TruncateToMilliseconds, so the value returned can differ from the stored
                        // one.
                        gkTemp.GueltigVon = DateTimeUtil.GetStartOfDateWithOffset(gkTemp.GueltigVon);
                        gkTemp.GueltigVon = DateTimeUtil.TruncateToMilliseconds(gkTemp.GueltigVon);
                        var gueltigBis = reader["gueltigBis"];
                        if (gueltigBis != DBNull.Value)
                        {
                            gkTemp.GueltigBis = ((DateTimeOffset)gueltigBis);
                            // A present GueltigBis goes through GetEndOfDateWithOffset and then
                            // TruncateToMilliseconds. A NULL end date stays unset.
                            gkTemp.GueltigBis = DateTimeUtil.GetEndOfDateWithOffset((DateTimeOffset)gkTemp.GueltigBis);
                            gkTemp.GueltigBis = DateTimeUtil.TruncateToMilliseconds((DateTimeOffset)gkTemp.GueltigBis);
                        }
                        // gkaktiv is the link's own flag; it is not filtered by the query, so both
                        // true and false can appear.
                        gkTemp.Aktiv = (bool)reader["gkaktiv"];
                        var vFarbe = reader["vFarbe"];
                        if (vFarbe != DBNull.Value)
                        {
                            gkTemp.vFarbe = (int)vFarbe;
                        }
                        var hFarbe = reader["hFarbe"];
                        if (hFarbe != DBNull.Value)
                        {
                            gkTemp.hFarbe = (int)hFarbe;
                        }
                        // versatzEnde and prioritaet are read without DBNull checks, so both
                        // columns must be filled for every link returned here.
                        var versatzEnde = (int)reader["versatzEnde"];
                        gkTemp.VersatzAmEnde = versatzEnde;
                        var prio = (int)reader["prioritaet"];
                        gkTemp.Prioritaet = prio;

                            // One wrapper is added per row, so a context linked twice to the same
                            // group yields two entries with different link ids.
                            gruppenkontexte.Add(gkTemp);
                        

                    }
                }
                return gruppenkontexte;
            }
            catch (Exception e)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleGruppenkontexte", e);
            }
            finally
            {
                myConnection.Close();
            }
        }
    }
}
