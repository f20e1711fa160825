/*
 * Produces a signature for a JSON string. The text is encoded and hashed with SHA-256 by
 * GetHash256, and the hex hash is signed with the certificate returned by
 * Authentication.Types.SelectCertificate. The result comes back as Base64.
 */
using System;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Windows.Forms;
using Newtonsoft.Json;
using System.IO;

namespace GSTAPIUtility
{
    public class ClsSignature
    {
        public ClsSignature()
        {

        }

        /// <summary>
        /// Sign request/response JSON
        /// And With HAsh SHA 256
        /// </summary>
        /// <returns></returns>
        public static string SignJsonWithDSC(string JsonData)
        {
            string SignedValue = "";
            // Empty input returns an empty string without choosing a certificate; a null JsonData
            // throws at the Length check.
            if (JsonData.Length > 0)
            {
                byte[] Data = Encoding.UTF8.GetBytes(JsonData);
                // The hash is taken over the Base64 text of the UTF-8 bytes, not over the bytes
                // themselves, and SignData receives the 64-character hex string.
                string DataHash = ClsSignature.GetHash256(Convert.ToBase64String(Data));
                X509Certificate2 cert = Authentication.Types.SelectCertificate();
                if (cert != null)
                {
                    byte[] signedHash = Authentication.Data.SignData(DataHash, cert);
                    // A missing certificate or an empty signature also yields an empty string, so
                    // callers cannot tell these cases apart from empty input.
                    if (signedHash != null && signedHash.Length > 0)
                    {
                        SignedValue = Convert.ToBase64String(signedHash);
                    }
                }
            }

            return SignedValue;
        }

        /// <summary>
        /// Returns the SHA-256 hash of the specified string
        /// as a lowercase hexadecimal string.
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static string GetHash256(string value)
        {
            StringBuilder stringBuilder = new StringBuilder();
            // This is one implementation of the abstract class SHA256.
            using (SHA256 SHA256 = SHA256.Create())
            {
                byte[] result = SHA256.ComputeHash(Encoding.UTF8.GetBytes(value));

                for (int i = 0; i < result.Length; i += 1)
                {
                    byte x = result[i];
                    // "x2" pads each byte to two lowercase hex digits, so 10 becomes "0a" and the
                    // 32-byte digest always gives 64 characters.
                    stringBuilder.Append(x.ToString("x2"));
                }
            }
            return stringBuilder.ToString();
        }
    }
}
