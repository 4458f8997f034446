/*
 * Turns stored strings into Base64 AES ciphertext and back. Both methods build their cipher
 * through CreateAes, so they always derive the same 32-byte key from the fixed passphrase and
 * salt. Encrypt puts a fresh random IV in front of each ciphertext, and Decrypt takes that IV back
 * from the front of the decoded bytes before it decrypts the rest. Null or empty input gives an
 * empty string in both directions.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace EvroLor.Common
{
    /// <summary>
    /// Encrypts the connection strings and passwords that the programs store (AES with the
    /// program's own key, a fresh IV per value, Base64 text). Decrypt reverses Encrypt; an empty
    /// text stays empty.
    /// </summary>
    public class Cryptor
    {
        private static readonly byte[] Salt = Encoding.UTF8.GetBytes("EvroLor.Common.Cryptor");
        private const string Passphrase = "UrlaubsManager4 stored settings";

        private static Aes CreateAes()
        {
            Aes aes = Aes.Create();
            // PBKDF2 with 1000 iterations gives 32 bytes, an AES-256 key. Passphrase, salt and
            // count are all constant, so every call yields the same key, which Decrypt depends on.
            using (Rfc2898DeriveBytes derive = new Rfc2898DeriveBytes(Passphrase, Salt, 1000))
                aes.Key = derive.GetBytes(32);
            return aes;
        }

        public string Encrypt(string plainText)
        {
            if (string.IsNullOrEmpty(plainText))
                return string.Empty;
            using (Aes aes = CreateAes())
            {
                aes.GenerateIV();
                using (MemoryStream ms = new MemoryStream())
                {
                    // The IV is written unencrypted ahead of the ciphertext. Decrypt reads its
                    // first BlockSize/8 bytes, 16 for AES, as the IV.
                    ms.Write(aes.IV, 0, aes.IV.Length);
                    using (CryptoStream cs = new CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write))
                    {
                        byte[] data = Encoding.UTF8.GetBytes(plainText);
                        cs.Write(data, 0, data.Length);
                    }
                    // ms is read only after the CryptoStream has been disposed, because disposing
                    // writes the final padded block. Example: 5 UTF-8 bytes give 16 IV bytes plus
                    // 16 cipher bytes, 32 bytes in all, which is 44 Base64 characters.
                    return Convert.ToBase64String(ms.ToArray());
                }
            }
        }

        /// <summary>
        /// Throws FormatException or CryptographicException for a text that Encrypt did not make.
        /// </summary>
        public string Decrypt(string cipherText)
        {
            if (string.IsNullOrEmpty(cipherText))
                return string.Empty;
            byte[] data = Convert.FromBase64String(cipherText);
            using (Aes aes = CreateAes())
            {
                byte[] iv = new byte[aes.BlockSize / 8];
                // A text from Encrypt holds the IV plus at least one 16-byte block. Anything of 16
                // bytes or fewer is rejected here.
                if (data.Length <= iv.Length)
                    throw new CryptographicException("The text is not encrypted.");
                Array.Copy(data, iv, iv.Length);
                aes.IV = iv;
                using (MemoryStream ms = new MemoryStream())
                {
                    using (CryptoStream cs = new CryptoStream(ms, aes.CreateDecryptor(), CryptoStreamMode.Write))
                        cs.Write(data, iv.Length, data.Length - iv.Length);
                    // Read after the using ends, once disposal has flushed the last block and
                    // removed the padding. A wrong key or damaged data throws
                    // CryptographicException at that point.
                    return Encoding.UTF8.GetString(ms.ToArray());
                }
            }
        }
    }
}
