using System;
using System.Security.Cryptography;
using System.Text;

namespace EvroLor.Utils
{
    /// <summary>
    /// Checks a licence text against its signature with the RSA public key that comes with it
    /// (key as RSA key XML, signature as Base64 of an RSA-SHA1 signature over the UTF-8 text).
    /// It only verifies; it cannot sign.
    /// </summary>
    public class EvrolorRSAVerifier
    {
        private readonly string _publicKey;

        public EvrolorRSAVerifier(string publicKey)
        {
            _publicKey = publicKey;
        }

        public bool VerifyText(string text, string signature)
        {
            try
            {
                using (RSACryptoServiceProvider rsa = new RSACryptoServiceProvider())
                {
                    rsa.FromXmlString(_publicKey);
                    return rsa.VerifyData(Encoding.UTF8.GetBytes(text), new SHA1CryptoServiceProvider(), Convert.FromBase64String(signature.Trim()));
                }
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
