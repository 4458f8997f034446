/*
 * Stores, reads and checks the license held in the License table, and counts users for it.
 * UploadLic stores a file's bytes unchanged. DownloadLicAsString reads each stored row as a zip
 * archive, collects the "lic.mu" entry as ASCII text and passes it to Cryptor.Decrypt. ReadLicFile
 * reads the same archive from disk, checks the "lic.mu" text against the "lsv.mu" signature using
 * the "lpk.xu" key, and only then decrypts it. DeleteLic empties the table; uploading does not, so
 * deleting first keeps a single row. Each method opens its own connection from
 * SingletoneDBConnection, closes it in finally and wraps errors in ApplicationException with a
 * message key.
 */
using System;
using System.Text;
using System.Data;
using System.IO;
using Evrolor.Common.Core;
using Evrolor.Common;
using Evrolor.Zeiterfassung.Data.Exceptions;
using ICSharpCode.SharpZipLib.Zip;
using ICSharpCode.SharpZipLib.Core;
using System.Security.Cryptography.X509Certificates;



using Evrolor.CommonDatabase;
// SQL
using System.Data.SqlClient;

namespace EvroLor.CommonDatabase
{
    using EvroLor.Utils;

    public class LizenzDB : BaseDB
    {
        #region Logger

        /// <summary>
        /// Instance des Loggers.
        /// </summary>
        private static readonly log4net.ILog Log = log4net.LogManager.GetLogger(System.Reflection
                                                                                .MethodBase.GetCurrentMethod().DeclaringType);
        #endregion Logger

        #region SQL-Statements

        #region SELECT
        /// <summary>
        /// Has no WHERE clause, so every row of License is returned.
        /// </summary>
        private static string SQL_SELECT_LIZENZ = "SELECT licData FROM License";
        #endregion SELECT

        #region INSERT
        /// <summary>
        /// Adds a row without removing existing ones.
        /// </summary>
        private static string SQL_INSERT_LIZENZ = "INSERT INTO License (licData) VALUES (@LIC_BYTE)";
        #endregion INSERT

        #region DELETE
        /// <summary>
        /// Removes every row, not just one license.
        /// </summary>
        private static string SQL_DELETE_LIZENZ = "DELETE FROM License";
        #endregion DELETE

        #region COUNT
        /// <summary>
        /// Counts visible users with a positive userID that have at least one non-empty login:
        /// password, ntsid or exchange address. SQL Server's LEN ignores trailing blanks, so a
        /// value of only spaces counts as empty.
        /// </summary>
        private static string SQL_SELECT_COUNT_AKTIVE_BENUTZER =
            "SELECT Count(*) AS activeUserCount FROM [User] WHERE " +
            "((loginPassword IS NOT NULL AND LEN(loginPassword) > 0) OR (ntsid IS NOT NULL AND LEN(ntsid) > 0) OR (exchangeAddress IS NOT NULL AND LEN(exchangeAddress) > 0)) " +
            "AND userID > 0 AND visible = '1'";

        /// <summary>
        /// Exact complement of the active count: inside the NOT, IS NOT NULL guards every LEN, so
        /// the condition is never UNKNOWN. Active plus passive therefore equals all visible users
        /// with userID &gt; 0.
        /// </summary>
        private static string SQL_SELECT_COUNT_PASSIVE_BENUTZER =
            "SELECT COUNT(*) AS passiveUserCount FROM [User] WHERE " +
            "NOT((loginPassword IS NOT NULL AND LEN(loginPassword) > 0) OR (ntsid IS NOT NULL AND LEN(ntsid) > 0) OR (exchangeAddress IS NOT NULL AND LEN(exchangeAddress) > 0)) " +
            "AND userID > 0 AND visible = '1'";
        #endregion COUNT

        #endregion SQL-Statements

        public static void DeleteLic()
        {
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                command.Connection = connection;
                command.CommandText = SQL_DELETE_LIZENZ;
                connection.Open();
                command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // Only the stack trace is logged; the exception itself travels on as the inner
                // exception.
                Log.Error(ex.StackTrace);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerBeiEntfernenDerLizenzAusDatenbank", ex);
            }
            finally
            {
                connection.Close();
            }
        }

        /// <summary>
        /// Liest die Lizenz aus der DB und gibt sie als Base64-String zurück.
        /// </summary>
        /// <returns>Lizenz als Base64-String</returns>
        public static string DownloadLicAsString()
        {
            // Stays empty when the table has no rows, licData is NULL, no entry matches or the
            // matched text is empty.
            string licRaw = string.Empty;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {

                EvroLor.Common.Cryptor cry = new EvroLor.Common.Cryptor();
                command.Connection = connection;
                command.CommandText = SQL_SELECT_LIZENZ;
                connection.Open();

                SqlDataReader reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    // Loops over every row; each row that yields non-empty text overwrites licRaw,
                    // so with several rows the last one wins.
                    while (reader.Read())
                    {
                        object binLic = reader["licData"];
                        if (binLic != null && binLic != DBNull.Value)
                        {
                            // Expects licData to be binary; any other column type makes this cast
                            // throw, and the catch wraps the error.
                            MemoryStream memBinLic = new MemoryStream((byte[])binLic);

                            // One output stream serves the whole archive, so the contents of
                            // several matching entries are appended one after another.
                            MemoryStream outStream = new MemoryStream();
                            ZipInputStream zipInStream = new ZipInputStream(memBinLic);
                            ZipEntry entry = zipInStream.GetNextEntry();

                            while (entry != null)
                            {
                                String entryFileName = entry.Name;
                                byte[] buffer = new byte[4096];

                                // Substring match: any entry whose name contains "lic.mu" is
                                // copied, including one inside a folder. Other entries are skipped
                                // by the next GetNextEntry call.
                                if (entryFileName.Contains("lic.mu"))
                                {
                                    StreamUtils.Copy(zipInStream, outStream, buffer);
                                }

                                entry = zipInStream.GetNextEntry();
                            }
                            String strLic = String.Empty;
                            // Copying left the position at the end; without this rewind ReadToEnd
                            // would return an empty string.
                            outStream.Position = 0;

                            // ASCII decoding turns every byte above 127 into '?'.
                            StreamReader strReader = new StreamReader(outStream, Encoding.ASCII);
                            strLic = strReader.ReadToEnd();
                            strReader.Close();

                            // Empty text skips decryption and leaves licRaw as it was.
                            if (strLic != String.Empty)
                            {
                                licRaw = cry.Decrypt(strLic);
                            }

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error(ex.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerBeiDownloadDerLizenzAusDatenbank", ex);
            }
            finally
            {
                connection.Close();
            }
            return licRaw;
        }

        public static int GetActiveUserCount()
        {
            // COUNT(*) without GROUP BY always returns one non-NULL row, so -1 is left only if
            // that row cannot be read.
            int count = -1;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                EvroLor.Common.Cryptor cry = new EvroLor.Common.Cryptor();
                command.Connection = connection;
                command.CommandText = SQL_SELECT_COUNT_AKTIVE_BENUTZER;
                connection.Open();
                SqlDataReader reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        object bin = reader["activeUserCount"];
                        if (bin != null && bin != DBNull.Value)
                        {
                            // COUNT(*) yields an SQL int, which the reader returns as Int32, so
                            // the unboxing cast matches.
                            count = (Int32)bin;
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error(ex.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerBeiZaehlenAktiveBenutzer", ex);
            }
            finally
            {
                connection.Close();
            }
            return count;
        }

        public static int GetPassiveUserCount()
        {
            // Same -1 start value and single-row read as the active count.
            int count = -1;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                EvroLor.Common.Cryptor cry = new EvroLor.Common.Cryptor();
                command.Connection = connection;
                command.CommandText = SQL_SELECT_COUNT_PASSIVE_BENUTZER;
                connection.Open();
                SqlDataReader reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        object bin = reader["passiveUserCount"];
                        if (bin != null && bin != DBNull.Value)
                        {
                            count = (Int32)bin;
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error(ex.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerBeiZaehlenAktiveBenutzer", ex);
            }
            finally
            {
                connection.Close();
            }
            return count;
        }

        /// <summary>
        /// Hochladen der Lizenzdatei in DB
        /// </summary>
        /// <param name="filename">Name der Lizenzdatei</param>
        public static bool UploadLic(string filename)
        {
            // On failure the method throws rather than returning false, so a normal return always
            // gives true.
            bool isUpload = false;
            SqlCommand command = new SqlCommand();
            SqlConnection connection = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
            try
            {
                // The whole file is loaded into memory and stored as is; DownloadLicAsString later
                // opens these bytes as a zip archive.
                byte[] binLicFile = File.ReadAllBytes(filename);
                command.Connection = connection;
                command.CommandText = SQL_INSERT_LIZENZ;
                // No size is given, so the parameter size is taken from the array length.
                command.Parameters.Add("@LIC_BYTE", System.Data.SqlDbType.VarBinary).Value = binLicFile;
                connection.Open();
                command.ExecuteNonQuery();
                isUpload = true;
            }
            catch (Exception ex)
            {
                Log.Error(ex.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerBeiUploadDerLizenzInDatenbank", ex);
            }
            finally
            {
                connection.Close();
            }
            return isUpload;
        }

        /// <summary>
        /// Liest die Lizenzdatei in einen String ein
        /// </summary>
        /// <param name="filename">Name der Lizenzdatei</param>
        /// <returns>String der Lizenzdatei</returns>
        public static string ReadLicFile(string filename)
        {
            // Hold the three archive entries as text: license, key and signature.
            string strLic;
            string strLpk;
            string strLsv;

            FileStream fsLicFile = System.IO.File.OpenRead(filename);
            ZipFile zipFile = new ZipFile(fsLicFile);
            // One buffer is reused for all three copies.
            byte[] buffer = new byte[4096];     // 4K is optimum

            //Lizenzdatei
            ZipEntry entry = zipFile.GetEntry("lic.mu");
            MemoryStream ms = new MemoryStream();
            Stream zipStream = zipFile.GetInputStream(entry);
            try
            {
                // Only the copy is guarded; if it fails, both streams are disposed and the uniform
                // message key is thrown.
                StreamUtils.Copy(zipStream, ms, buffer);
            }
            catch (Exception e)
            {
                ms.Dispose();
                zipStream.Dispose();
                Log.Error(e.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerhafteSignaturOderLizenz", e);
            }
            // Rewinds after the copy so the reader starts at the first byte.
            ms.Seek(0, SeekOrigin.Begin);
            // Unlike the ASCII reading in DownloadLicAsString, StreamReader defaults to UTF-8 here
            // and detects a byte order mark.
            strLic = new StreamReader(ms).ReadToEnd();
            ms.Dispose();

            //Schlüssel
            entry = zipFile.GetEntry("lpk.xu");
            ms = new MemoryStream();
            zipStream = zipFile.GetInputStream(entry);
            try
            {
                StreamUtils.Copy(zipStream, ms, buffer);
            }
            catch (Exception e)
            {
                ms.Dispose();
                zipStream.Dispose();
                Log.Error(e.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerhafteSignaturOderLizenz", e);
            }
            ms.Seek(0, SeekOrigin.Begin);
            strLpk = new StreamReader(ms).ReadToEnd();
            ms.Dispose();

            //Signatur
            entry = zipFile.GetEntry("lsv.mu");
            ms = new MemoryStream();
            zipStream = zipFile.GetInputStream(entry);
            try
            {
                StreamUtils.Copy(zipStream, ms, buffer);
            }
            catch (Exception e)
            {
                ms.Dispose();
                zipStream.Dispose();
                Log.Error(e.Message);
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerhafteSignaturOderLizenz", e);
            }
            ms.Seek(0, SeekOrigin.Begin);
            strLsv = new StreamReader(ms).ReadToEnd();
            ms.Dispose();

            // The verifier is built from the key entry's text; VerifyText gets the license text
            // and the signature text, and false throws before any decryption.
            EvrolorRSAVerifier aw = new EvrolorRSAVerifier(strLpk);
            if (aw.VerifyText(strLic, strLsv) == false)
            {
                Log.Error("FEHLERHAFTE SIGNATUR ODER LIZENZ");
                throw new Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException("MsgFehlerhafteSignaturOderLizenz");
            }

            // Decryption runs only on verified text, and the result is the decrypted license, the
            // same kind of result DownloadLicAsString returns for stored data.
            EvroLor.Common.Cryptor cry = new EvroLor.Common.Cryptor();
            string licFile = cry.Decrypt(strLic);

            fsLicFile.Dispose();
            return licFile;
        }
        
    }
}
