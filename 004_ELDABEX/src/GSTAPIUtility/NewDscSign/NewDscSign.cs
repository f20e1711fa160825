/*
 * Signs a string as an attached CMS message with a certificate the user picks from the current
 * user's personal store, after replacing the data with the uppercase hex text of its SHA-256
 * digest. Sign calls SHA256Checksum for the content and Verify to check the encoded result against
 * the chosen certificate, and it returns Base64, or "" if no certificate is selected.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Security;
using System.Net.Http;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Net.Http.Headers;
using System.Security.Cryptography.Pkcs;
using System.Security.Cryptography.X509Certificates;
using System.Data;
using System.Data.SqlClient;

namespace GSTAPIUtility.NewDscSign
{
    public class NewDscSign
    {

        public static string Sign(string signData)
        {
            string base64String = "";
            X509Certificate2 certificate = null;
            X509Store store = new X509Store(StoreLocation.CurrentUser);
            // OpenExistingOnly makes the open fail instead of creating the store if it does not
            // exist.
            store.Open(OpenFlags.ReadOnly | OpenFlags.OpenExistingOnly);
            X509CertificateCollection signerCert = X509Certificate2UI.SelectFromCollection(store.Certificates, "Test_Certificate", "Select Certificate", X509SelectionFlag.SingleSelection);
            store.Close();

            if (signerCert.Count != 0)
            {
                certificate = (X509Certificate2)signerCert[0];

                string encSHA256Data = SHA256Checksum(signData);                
                byte[] byteArr = Encoding.UTF8.GetBytes(encSHA256Data);             
                SignedCms signedCms = new SignedCms(new ContentInfo(byteArr));

                CmsSigner cmsSigner = new CmsSigner(certificate);
                cmsSigner.DigestAlgorithm = new Oid("SHA256");

                cmsSigner.IncludeOption = X509IncludeOption.EndCertOnly;

                // Passing false lets the key provider prompt the user, for example for a PIN,
                // during signing.
                signedCms.ComputeSignature(cmsSigner, false);

                bool verifyStatus = Verify(signedCms.Encode(), certificate);

                base64String = Convert.ToBase64String(signedCms.Encode());
            }
            return base64String;
        }
        /// <summary>
        /// Returns the SHA-256 digest of the UTF-8 text as 64 uppercase hex characters with the
        /// dashes removed.
        /// </summary>
        public static string SHA256Checksum(string plainText)
        {
            using (SHA256 sha256Hash = SHA256.Create())
            {
                var dat = Encoding.UTF8.GetBytes(plainText);
                return BitConverter.ToString(sha256Hash.ComputeHash(dat)).Replace("-", String.Empty);
            }
        }

        /// <summary>
        /// Decodes an encoded CMS message and checks its signature using the given certificate as
        /// an extra source; a null argument throws, and so does a message that cannot be decoded.
        /// </summary>
        public static bool Verify(byte[] signature, X509Certificate2 certificate)
        {
            if (signature == null)
            {
                throw new ArgumentNullException("signature");
            }

            if (certificate == null)
            {
                throw new ArgumentNullException("certificate");
            }
            SignedCms signedCms = new SignedCms();
            signedCms.Decode(signature);

            try
            {
                // With true, only the signature is checked, not the certificate's chain or usage,
                // and a failed check returns false.
                signedCms.CheckSignature(new X509Certificate2Collection(certificate), true);
                return true;
            }
            catch (CryptographicException)
            {
                return false;
            }
        }

    }
}
