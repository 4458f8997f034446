using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using Evrolor.CommonDatabase;
using Evrolor.Common.Core;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Exceptions;
using log4net;
using EvroLor.Utils;
using System.Linq;

namespace EvroLor.CommonDatabase
{
    public class ZeitprofilDB : BaseDB
    {
        #region Members

        private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private static DateTime STANDARD_DATUM = new DateTime(2018, 01, 01, 0, 0, 0, 0);


        // Zeitprofil
        private const string SQL_ZEITPROFIL_ERSTELLEN = "INSERT INTO Zeitprofil (bezeichnung, kurzbezeichnung, kommentar, aktiv, arbeitszeit, vorrangFeiertage, vorrangSonntag, vFarbe, hFarbe, " +
            "vonArbeitZeitMo, bisArbeitZeitMo, vonArbeitZeitDi, bisArbeitZeitDi, vonArbeitZeitMi, bisArbeitZeitMi, vonArbeitZeitDo, bisArbeitZeitDo, vonArbeitZeitFr, bisArbeitZeitFr, " +
            "vonArbeitZeitSa, bisArbeitZeitSa, vonArbeitZeitSo, bisArbeitZeitSo, vonPauseZeit, bisPauseZeit, vonPause2Zeit, bisPause2Zeit, dauer, prioritaet, " +
            "erstelltUserID, erstelltAm, geaendertUserID, geaendertAm) " +
                                                            "VALUES (@BEZEICHNUNG, @KURZBEZEICHNUNG, @KOMMENTAR, @AKTIV, @ARBEITSZEIT, @VORRANG_FEIERTAGE, @VORRANG_SONNTAG, @VFARBE, @HFARBE, " +
                                                            "@VON_AZ_MO, @BIS_AZ_MO, @VON_AZ_DI, @BIS_AZ_DI, @VON_AZ_MI, @BIS_AZ_MI, @VON_AZ_DO, @BIS_AZ_DO, @VON_AZ_FR, @BIS_AZ_FR, " +
                                                            "@VON_AZ_SA, @BIS_AZ_SA, @VON_AZ_SO, @BIS_AZ_SO, @VON_PAUSE_ZEIT, @BIS_PAUSE_ZEIT, @VON_PAUSE2_ZEIT, @BIS_PAUSE2_ZEIT, @DAUER, @PRIORITAET, " +
                                                            "@ERSTELLT_USER_ID, @ERSTELLT_DATUM, @GEAENDERT_USER_ID, @GEAENDERT_DATUM);SELECT SCOPE_IDENTITY()";

        private const string SQL_ZEITPROFIL_AENDERN = "UPDATE Zeitprofil SET bezeichnung = @BEZEICHNUNG, kurzbezeichnung = @KURZBEZEICHNUNG, kommentar = @KOMMENTAR, aktiv = @AKTIV, arbeitszeit = @ARBEITSZEIT, " +
            "vorrangFeiertage = @VORRANG_FEIERTAGE, vorrangSonntag = @VORRANG_SONNTAG, vFarbe = @VFARBE, hFarbe = @HFARBE, " +
            "vonArbeitZeitMo = @VON_AZ_MO, bisArbeitZeitMo = @BIS_AZ_MO, vonArbeitZeitDi = @VON_AZ_DI, bisArbeitZeitDi = @BIS_AZ_DI, vonArbeitZeitMi = @VON_AZ_MI, " +
            "bisArbeitZeitMi = @BIS_AZ_MI, vonArbeitZeitDo = @VON_AZ_DO, bisArbeitZeitDo = @BIS_AZ_DO, vonArbeitZeitFr = @VON_AZ_FR, bisArbeitZeitFr = @BIS_AZ_FR, " +
            "vonArbeitZeitSa = @VON_AZ_SA, bisArbeitZeitSa = @BIS_AZ_SA, vonArbeitZeitSo = @VON_AZ_SO, bisArbeitZeitSo = @BIS_AZ_SO, " +
            "vonPauseZeit = @VON_PAUSE_ZEIT, bisPauseZeit = @BIS_PAUSE_ZEIT, vonPause2Zeit = @VON_PAUSE2_ZEIT, bisPause2Zeit = @BIS_PAUSE2_ZEIT, " +
            "dauer = @DAUER, prioritaet = @PRIORITAET, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM WHERE id = @ID";

        private const string SQL_ZEITPROFIL_LOESCHEN = "UPDATE Zeitprofil SET geloescht = 1, geaendertUserID = @GEAENDERT_USER_ID, geaendertAm = @GEAENDERT_DATUM WHERE id = @ID";

        private const string SQL_SELECT_ALLE_ZEITPROFILE_AUCH_GELOESCHTE = "SELECT * FROM Zeitprofil WHERE id > 0";

        private const string SQL_SELECT_ALLE_ZEITPROFILE = "SELECT * FROM Zeitprofil WHERE id > 0 AND geloescht = 0";

        private const string SQL_SELECT_KONTEXT_MIT_ZUORDNUNGEN = "SELECT kontextId FROM Gruppe_Kontext WHERE kontextTypId = @KTXTYP_ID AND geloescht = 0";

        #endregion


        #region public static methods

        public static ulong ZeitprofilErstellenAendern(Zeitprofil zeitprofil)
        {
            ulong retVal = 0;

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = conn;

                if (zeitprofil.ZeitprofilId > 0)
                {
                    cmd.CommandText = SQL_ZEITPROFIL_AENDERN;
                    cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = zeitprofil.ZeitprofilId;
                }
                else
                {
                    cmd.CommandText = SQL_ZEITPROFIL_ERSTELLEN;
                }

                cmd.Parameters.Add("@BEZEICHNUNG", SqlDbType.NVarChar).Value = zeitprofil.Bezeichnung;
                cmd.Parameters.Add("@KURZBEZEICHNUNG", SqlDbType.NVarChar).Value = zeitprofil.Kurzbezeichnung;
                cmd.Parameters.Add("@KOMMENTAR", SqlDbType.NVarChar).Value = zeitprofil.Kommentar;
                cmd.Parameters.Add("@AKTIV", SqlDbType.Bit).Value = zeitprofil.Aktiv;
                cmd.Parameters.Add("@ARBEITSZEIT", SqlDbType.Bit).Value = zeitprofil.Arbeitszeit;
                cmd.Parameters.Add("@VORRANG_FEIERTAGE", SqlDbType.Bit).Value = zeitprofil.VorrangFeiertage;
                cmd.Parameters.Add("@VORRANG_SONNTAG", SqlDbType.Bit).Value = zeitprofil.VorrangSonntag;
                cmd.Parameters.Add("@VFARBE", SqlDbType.Int).Value = 0;
                cmd.Parameters.Add("@HFARBE", SqlDbType.Int).Value = 0;

                if (zeitprofil.AZMontag != null && zeitprofil.AZMontag.Von != null && zeitprofil.AZMontag.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_MO", SqlDbType.DateTime).Value = zeitprofil.AZMontag.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_MO", SqlDbType.DateTime).Value = zeitprofil.AZMontag.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_MO", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_MO", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.AZDienstag != null && zeitprofil.AZDienstag.Von != null && zeitprofil.AZDienstag.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_DI", SqlDbType.DateTime).Value = zeitprofil.AZDienstag.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_DI", SqlDbType.DateTime).Value = zeitprofil.AZDienstag.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_DI", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_DI", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.AZMittwoch != null && zeitprofil.AZMittwoch.Von != null && zeitprofil.AZMittwoch.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_MI", SqlDbType.DateTime).Value = zeitprofil.AZMittwoch.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_MI", SqlDbType.DateTime).Value = zeitprofil.AZMittwoch.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_MI", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_MI", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.AZDonnerstag != null && zeitprofil.AZDonnerstag.Von != null && zeitprofil.AZDonnerstag.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_DO", SqlDbType.DateTime).Value = zeitprofil.AZDonnerstag.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_DO", SqlDbType.DateTime).Value = zeitprofil.AZDonnerstag.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_DO", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_DO", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.AZFreitag != null && zeitprofil.AZFreitag.Von != null && zeitprofil.AZFreitag.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_FR", SqlDbType.DateTime).Value = zeitprofil.AZFreitag.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_FR", SqlDbType.DateTime).Value = zeitprofil.AZFreitag.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_FR", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_FR", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.AZSamstag != null && zeitprofil.AZSamstag.Von != null && zeitprofil.AZSamstag.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_SA", SqlDbType.DateTime).Value = zeitprofil.AZSamstag.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_SA", SqlDbType.DateTime).Value = zeitprofil.AZSamstag.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_SA", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_SA", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.AZSonntag != null && zeitprofil.AZSonntag.Von != null && zeitprofil.AZSonntag.Bis != null)
                {
                    cmd.Parameters.Add("@VON_AZ_SO", SqlDbType.DateTime).Value = zeitprofil.AZSonntag.Von.Value;
                    cmd.Parameters.Add("@BIS_AZ_SO", SqlDbType.DateTime).Value = zeitprofil.AZSonntag.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_AZ_SO", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_AZ_SO", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.Pause != null && zeitprofil.Pause.Von != null && zeitprofil.Pause.Bis != null)
                {
                    cmd.Parameters.Add("@VON_PAUSE_ZEIT", SqlDbType.DateTime).Value = zeitprofil.Pause.Von.Value;
                    cmd.Parameters.Add("@BIS_PAUSE_ZEIT", SqlDbType.DateTime).Value = zeitprofil.Pause.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_PAUSE_ZEIT", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_PAUSE_ZEIT", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.Pause2 != null && zeitprofil.Pause2.Von != null && zeitprofil.Pause2.Bis != null)
                {
                    cmd.Parameters.Add("@VON_PAUSE2_ZEIT", SqlDbType.DateTime).Value = zeitprofil.Pause2.Von.Value;
                    cmd.Parameters.Add("@BIS_PAUSE2_ZEIT", SqlDbType.DateTime).Value = zeitprofil.Pause2.Bis.Value;
                }
                else
                {
                    cmd.Parameters.Add("@VON_PAUSE2_ZEIT", SqlDbType.DateTime).Value = DBNull.Value;
                    cmd.Parameters.Add("@BIS_PAUSE2_ZEIT", SqlDbType.DateTime).Value = DBNull.Value;
                }

                if (zeitprofil.Dauer != null)
                {
                    cmd.Parameters.Add("@DAUER", SqlDbType.Int).Value = zeitprofil.Dauer.Value;
                }
                else
                {
                    cmd.Parameters.Add("@DAUER", SqlDbType.Int).Value = DBNull.Value;
                }

                cmd.Parameters.Add("@PRIORITAET", SqlDbType.Int).Value = zeitprofil.ZeitprofilPrio;


                if (zeitprofil.ZeitprofilId > 0)
                {
                    AddTrackingDataUpdate(cmd, null);
                }
                else
                {
                    AddTrackingDataInsert(cmd, null);
                }

                conn.Open();

                if (zeitprofil.ZeitprofilId > 0)
                {
                    cmd.ExecuteNonQuery();
                    retVal = zeitprofil.ZeitprofilId;

                    Log.Debug("Gruppe '" + zeitprofil.Bezeichnung + "' geaendert [id:" + retVal + "].");
                }
                else
                {
                    object newId = cmd.ExecuteScalar();
                    if (newId != DBNull.Value)
                    {
                        retVal = (ulong)Convert.ToInt64(newId);
                        Log.Debug("Gruppe '" + zeitprofil.Bezeichnung + "' erstellt [id:" + retVal + "].");
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbZeitprofilErstellenAendern", ex);
            }
            finally
            {
                conn.Close();
            }

            return retVal;
        }
        #endregion



        public static ulong ZeitprofilLoeschen(ulong zeitprofilId)
        {
            ulong retVal = 0;

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = conn;
                cmd.CommandText = SQL_ZEITPROFIL_LOESCHEN;
                cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = zeitprofilId;

                AddTrackingDataUpdate(cmd, null);

                conn.Open();
                cmd.ExecuteNonQuery();
                retVal = zeitprofilId;
                Log.Debug("Zeitprofil geloescht [id:" + retVal + "].");
            }
            catch (Exception ex)
            {
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbZeitprofilLoeschen", ex);
            }
            finally
            {
                conn.Close();
            }

            return retVal;
        }


        public static ObservableCollection<Zeitprofil> ErmittleAlleZeitprofile(bool AuchGeloeschte = false)
        {
            ObservableCollection<Zeitprofil> retVal = new ObservableCollection<Zeitprofil>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = conn;
                if (AuchGeloeschte)
                {
                    cmd.CommandText = SQL_SELECT_ALLE_ZEITPROFILE_AUCH_GELOESCHTE;
                }
                else
                {
                    cmd.CommandText = SQL_SELECT_ALLE_ZEITPROFILE;
                }
                conn.Open();

                SqlDataReader readerAlle = cmd.ExecuteReader();
                if (readerAlle.HasRows)
                {
                    while (readerAlle.Read())
                    {
                        Zeitprofil zeitprofil = new Zeitprofil();
                        long id = (long)readerAlle["id"];
                        zeitprofil.ZeitprofilId = (ulong)id;


                        zeitprofil.KtxId = (ulong)id;
                        ErmittleZeitprofilAusReader(readerAlle, ref zeitprofil);

                        retVal.Add(zeitprofil);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("FehlerDbErmittleAlleZeitprofile", ex);
            }
            finally
            {
                conn.Close();
            }

            return retVal;
        }

        public static Zeitprofil ErmittleZeitprofil(ulong zpId)
        {
            return ArbeitszeitUtil.ErmittleZeitprofil(zpId, SingletoneDBConnection.Instance.connectionString);
        }

        public static ObservableCollection<ulong> ErmittleZeitprofileMitZuordnung()
        {
            ObservableCollection<ulong> retVal = new ObservableCollection<ulong>();

            SqlCommand cmd = new SqlCommand();
            SqlConnection conn = new SqlConnection(SingletoneDBConnection.Instance.connectionString);

            try
            {
                cmd.Connection = conn;

                cmd.CommandText = SQL_SELECT_KONTEXT_MIT_ZUORDNUNGEN;
                cmd.Parameters.Add("@KTXTYP_ID", SqlDbType.Int).Value = KontextTyp.Zeitprofil.id;

                conn.Open();

                SqlDataReader readerAlle = cmd.ExecuteReader();
                if (readerAlle.HasRows)
                {
                    while (readerAlle.Read())
                    {
                        ulong zeitprofilId = (ulong)(long)readerAlle["kontextId"];

                        if (!retVal.Contains(zeitprofilId))
                        {
                            retVal.Add(zeitprofilId);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Evrolor.Zeiterfassung.Data.Exceptions.SystemException("ErmittleZeitprofileMitZuordnung", ex);
            }
            finally
            {
                conn.Close();
            }

            return retVal;
        }


        internal static void ErmittleZeitprofilAusReader(SqlDataReader reader, ref Zeitprofil zp)
        {
            zp.Bezeichnung = (string)reader["bezeichnung"];
            zp.Kurzbezeichnung = (string)reader["kurzbezeichnung"];
            zp.Kommentar = (string)reader["kommentar"];
            zp.Aktiv = (bool)(reader["aktiv"]);
            zp.Arbeitszeit = (bool)(reader["arbeitszeit"]);
            zp.VorrangFeiertage = (bool)(reader["vorrangFeiertage"]);
            zp.VorrangSonntag = (bool)(reader["vorrangSonntag"]);

            object azMoVon = reader["vonArbeitZeitMo"];
            object azMoBis = reader["bisArbeitZeitMo"];
            UhrzeitPaar azMo = new UhrzeitPaar(null, null);
            if (azMoVon != DBNull.Value && azMoBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azMoVon;
                DateTime azBis = (DateTime)azMoBis;
                azMo = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZMontag = azMo;

            object azDiVon = reader["vonArbeitZeitDi"];
            object azDiBis = reader["bisArbeitZeitDi"];
            UhrzeitPaar azDi = new UhrzeitPaar(null, null);
            if (azDiVon != DBNull.Value && azDiBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azDiVon;
                DateTime azBis = (DateTime)azDiBis;
                azDi = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZDienstag = azDi;

            object azMiVon = reader["vonArbeitZeitMi"];
            object azMiBis = reader["bisArbeitZeitMi"];
            UhrzeitPaar azMi = new UhrzeitPaar(null, null);
            if (azMiVon != DBNull.Value && azMiBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azMiVon;
                DateTime azBis = (DateTime)azMiBis;
                azMi = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZMittwoch = azMi;

            object azDoVon = reader["vonArbeitZeitDo"];
            object azDoBis = reader["bisArbeitZeitDo"];
            UhrzeitPaar azDo = new UhrzeitPaar(null, null);
            if (azDoVon != DBNull.Value && azDoBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azDoVon;
                DateTime azBis = (DateTime)azDoBis;
                azDo = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZDonnerstag = azDo;

            object azFrVon = reader["vonArbeitZeitFr"];
            object azFrBis = reader["bisArbeitZeitFr"];
            UhrzeitPaar azFr = new UhrzeitPaar(null, null);
            if (azFrVon != DBNull.Value && azFrBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azFrVon;
                DateTime azBis = (DateTime)azFrBis;
                azFr = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZFreitag = azFr;

            object azSaVon = reader["vonArbeitZeitSa"];
            object azSaBis = reader["bisArbeitZeitSa"];
            UhrzeitPaar azSa = new UhrzeitPaar(null, null);
            if (azSaVon != DBNull.Value && azSaBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azSaVon;
                DateTime azBis = (DateTime)azSaBis;
                azSa = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZSamstag = azSa;

            object azSoVon = reader["vonArbeitZeitSo"];
            object azSoBis = reader["bisArbeitZeitSo"];
            UhrzeitPaar azSo = new UhrzeitPaar(null, null);
            if (azSoVon != DBNull.Value && azSoBis != DBNull.Value)
            {
                DateTime azVon = (DateTime)azSoVon;
                DateTime azBis = (DateTime)azSoBis;
                azSo = new UhrzeitPaar(azVon, azBis);
            }
            zp.AZSonntag = azSo;

            object pauseVon = reader["vonPauseZeit"];
            object pauseBis = reader["bisPauseZeit"];
            UhrzeitPaar pause = new UhrzeitPaar(null, null);
            if (pauseVon != DBNull.Value && pauseBis != DBNull.Value)
            {
                DateTime pauseVonZeit = (DateTime)pauseVon;
                DateTime pauseBisZeit = (DateTime)pauseBis;
                pause = new UhrzeitPaar(pauseVonZeit, pauseBisZeit);
            }
            zp.Pause = pause;


            object pause2Von = reader["vonPause2Zeit"];
            object pause2Bis = reader["bisPause2Zeit"];
            UhrzeitPaar pause2 = new UhrzeitPaar(null, null);
            if (pause2Von != DBNull.Value && pause2Bis != DBNull.Value)
            {
                DateTime pause2VonZeit = (DateTime)pause2Von;
                DateTime pause2BisZeit = (DateTime)pause2Bis;
                pause2 = new UhrzeitPaar(pause2VonZeit, pause2BisZeit);
            }
            zp.Pause2 = pause2;

            object dauer = reader["dauer"];
            if (dauer != DBNull.Value)
            {
                int dauerInt = (int)dauer;
                zp.Dauer = dauerInt;
            }

            int prioritaet = (int)reader["prioritaet"];
            zp.ZeitprofilPrio = prioritaet;
        }


        public static Zeitprofil ErmittleStandardZeitprofil()
        {
            int azMoVonHH = 8;
            int azMoVonMM = 0;
            int azMoVonSS = 0;

            int azMoBisHH = 16;
            int azMoBisMM = 30;
            int azMoBisSS = 0;

            int pauseVonHH = 12;
            int pauseVonMM = 0;
            int pauseVonSS = 0;

            int pauseBisHH = 12;
            int pauseBisMM = 30;
            int pauseBisSS = 0;

            int? dauer = null;
            int zeitprofilPrio = 0;


            Zeitprofil zp = new Zeitprofil()
            {
                ZeitprofilId = 0,
                KtxId = 0,
                Bezeichnung = "",
                Kurzbezeichnung = "",
                Kommentar = "",
                Aktiv = true,
                Arbeitszeit = true,
                VorrangFeiertage = false,
                VorrangSonntag = false,
            };

            DateTime azMoVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azMoBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azMo = new UhrzeitPaar(azMoVon, azMoBis);
            zp.AZMontag = azMo;

            DateTime azDiVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azDiBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azDi = new UhrzeitPaar(azDiVon, azDiBis);
            zp.AZDienstag = azDi;

            DateTime azMiVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azMiBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azMi = new UhrzeitPaar(azMiVon, azMiBis);
            zp.AZMittwoch = azMi;

            DateTime azDoVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azDoBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azDo = new UhrzeitPaar(azDoVon, azDoBis);
            zp.AZDonnerstag = azDo;

            DateTime azFrVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azFrBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azFr = new UhrzeitPaar(azFrVon, azFrBis);
            zp.AZFreitag = azFr;

            DateTime azSaVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azSaBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azSa = new UhrzeitPaar(azSaVon, azSaBis);
            zp.AZSamstag = azSa;

            DateTime azSoVon = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoVonHH, azMoVonMM, azMoVonSS, 0);
            DateTime azSoBis = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, azMoBisHH, azMoBisMM, azMoBisSS, 0);
            UhrzeitPaar azSo = new UhrzeitPaar(azSoVon, azSoBis);
            zp.AZSonntag = azSo;

            DateTime pauseVonDT = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, pauseVonHH, pauseVonMM, pauseVonSS, 0);
            DateTime pauseBisDT = new DateTime(STANDARD_DATUM.Year, STANDARD_DATUM.Month, STANDARD_DATUM.Day, pauseBisHH, pauseBisMM, pauseBisSS, 0);
            UhrzeitPaar pause = new UhrzeitPaar(pauseVonDT, pauseBisDT);
            zp.Pause = pause;


            zp.Dauer = dauer;
            zp.ZeitprofilPrio = zeitprofilPrio;

            return zp;
        }

        public static DateTime GetStandardDatumTeilDesZeitprofils()
        {
            return STANDARD_DATUM;
        }


    }
}
