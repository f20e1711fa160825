/*
 * Produces the signatures that accompany submitted data, either as an HMAC-SHA256 tag keyed by a
 * PAN and OTP or as an attached CMS (PKCS#7) signature made with a certificate the user picks from
 * a Windows dialog. The CMS methods never sign raw data: they sign the UTF-8 bytes of an uppercase
 * hex SHA-256 digest, and the two-part variants hash each part, concatenate the two digests as
 * text and hash that again. The wrapper methods turn the result into a status flag and an error
 * message, and the helpers split a GSTR3B JSON string into its two parts and Base64-encode text.
 */
using System;
using System.Security;
using System.Net.Http;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Net.Http.Headers;
using System.Security.Cryptography;
using System.Security.Cryptography.Pkcs;
using System.Security.Cryptography.X509Certificates;

using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace GSTAPIUtility
{
	public class DSCUtility
	{
        /// <summary>
        /// Computes a two-part HMAC-SHA256 tag: each part is HMACed on its own, the two Base64 tags
        /// are joined, and the join is HMACed again with the same key, so the result depends on the
        /// order of the parts.
        /// </summary>
        public static string SignFileWithEVC_GSTR3B(string PAN, string OTP, byte[] dataToSign_PARTA, byte[] dataToSign_PARTB)
        {
            // The key is the UTF-8 text of PAN, the literal "GSP" and OTP joined, and it is reused
            // for all three HMAC passes; null PAN or OTP become empty text.
            byte[] keybytes_PARTA = Encoding.UTF8.GetBytes(PAN + "GSP" + OTP);  //For PART-A

            string GetBase64Dataa = Convert.ToBase64String(dataToSign_PARTA);  //For PART-A
            // The HMAC input is the Base64 text of the data, not the raw bytes, so a verifier must
            // Base64-encode the same bytes the same way.
            byte[] GetBase64Data = Encoding.UTF8.GetBytes(GetBase64Dataa);  //For PART-A

            string encryptedPart_PartA = "";
            using (var hmacsha256 = new HMACSHA256(keybytes_PARTA))
            {
                encryptedPart_PartA = Convert.ToBase64String(hmacsha256.ComputeHash(GetBase64Data));
            }

            //End Part A

            string GetBase64DataaPA = Convert.ToBase64String(dataToSign_PARTB); //For PART-B           
            byte[] GetBase64DataPA = Encoding.UTF8.GetBytes(GetBase64DataaPA);

            string encryptedPart_PartB = "";
            using (var hmacsha256 = new HMACSHA256(keybytes_PARTA))
            {
                encryptedPart_PartB = Convert.ToBase64String(hmacsha256.ComputeHash(GetBase64DataPA));
            }
            //End PART_B
            string encryptedPart_A_B_Conttenated = encryptedPart_PartA + encryptedPart_PartB; 
            // Each HMAC-SHA256 tag is 32 bytes, so 44 Base64 characters; the 88-character join
            // re-encodes to 120 Base64 characters, whose UTF-8 bytes are HMACed for the final tag.
            string encryptedPart_A_B_Conttenat_B64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(encryptedPart_A_B_Conttenated));

            byte[] keybytesData_PART_A_B = Encoding.UTF8.GetBytes(encryptedPart_A_B_Conttenat_B64);

            string encryptedPartData_A_B = "";
            using (var hmacsha256 = new HMACSHA256(keybytes_PARTA))
            {
                encryptedPartData_A_B = Convert.ToBase64String(hmacsha256.ComputeHash(keybytesData_PART_A_B));
            }

            return encryptedPartData_A_B;
        }
        /// <summary>
        /// Single-part form of the HMAC tag: HMAC-SHA256 over the Base64 text of the data, with the
        /// same PAN + "GSP" + OTP key, returned as a 44-character Base64 string.
        /// </summary>
        public static string SignFileWithEVC(string PAN, string OTP, byte[] json)
		{
            byte[] keybytes = Encoding.UTF8.GetBytes(PAN + "GSP" + OTP);

            string GetBase64Dataa = Convert.ToBase64String(json);
			byte[] GetBase64Data = Encoding.UTF8.GetBytes(GetBase64Dataa);

            string encrypted = "";
            using (var hmacsha256 = new HMACSHA256(keybytes))
            {
                encrypted = Convert.ToBase64String(hmacsha256.ComputeHash(GetBase64Data));
            }
           
            return encrypted;
        }
		/// <summary>
		/// Searches the current user's TrustedPublisher store for a certificate whose subject
		/// contains the given text; it returns null when nothing matches.
		/// </summary>
		public static X509Certificate2 getCertificate(string subject)
		{
			X509Store store = new X509Store(StoreName.TrustedPublisher, StoreLocation.CurrentUser);
			store.Open(OpenFlags.ReadOnly);			
			X509Certificate2 cert = null;
			X509Certificate2Enumerator en = store.Certificates.GetEnumerator();
			while (en.MoveNext())
			{
				X509Certificate2 c = en.Current;
				// This is a substring test with no break, so when several subjects match, the last
				// one enumerated is returned.
				if(c.Subject.Contains(subject))
				{
					cert = c;
				}
			}
			return cert;
		}
        /// <summary>
        /// Builds an attached CMS signature over a hash chain: uppercase hex SHA-256 of each part,
        /// the two 64-character hex strings joined into 128 characters, and the hex SHA-256 of that
        /// join as the signed content. It returns "" if no certificate is chosen.
        /// </summary>
        public static string SignData3_GSTR3B(byte[] dataToSign_PARTA, byte[] dataToSign_PARTB)
        {
            string PKSPath = "";
            string dataToSignHash_PARTA;
            string dataToSignHash_PARTB;
            using (SHA256Managed sha = new SHA256Managed())
            {
                dataToSignHash_PARTA = BitConverter.ToString(sha.ComputeHash(dataToSign_PARTA)).Replace("-", String.Empty);
            }
            using (SHA256Managed sha = new SHA256Managed())
            {
                dataToSignHash_PARTB = BitConverter.ToString(sha.ComputeHash(dataToSign_PARTB)).Replace("-", String.Empty);
            }

            string dataToSignHash = "";
            using (SHA256Managed sha = new SHA256Managed())
            {
                var dat = Encoding.UTF8.GetBytes(dataToSignHash_PARTA + dataToSignHash_PARTB);
                dataToSignHash = BitConverter.ToString(sha.ComputeHash(dat)).Replace("-", String.Empty);
            }
            byte[] dataToSignHash_byteArr = Encoding.UTF8.GetBytes(dataToSignHash);

            X509Store store = new X509Store(StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadOnly);
            // The store constructor with only a location opens the current user's personal (My)
            // store, and the Windows picker shows its certificates, allowing a single choice.
            X509CertificateCollection signerCert = X509Certificate2UI.SelectFromCollection(store.Certificates, "Test_Certificate", "Select Certificate", X509SelectionFlag.SingleSelection);
            store.Close();

            if (signerCert.Count != 0)
            {
                X509Certificate2 certificate = (X509Certificate2)signerCert[0];

                // The content is embedded in the signed message, so the encoded output carries the
                // 64-character hex digest as well as the signature.
                ContentInfo contentInformation = new ContentInfo(dataToSignHash_byteArr);
                SignedCms signedCms = new SignedCms(contentInformation);
                CmsSigner cmsSigner = new CmsSigner(certificate);
                cmsSigner.DigestAlgorithm = new Oid("SHA256");

                GSTAPIUtility.Log.LogData("", "Reading time n?", "CreateCMS");
                // Only the signer's own certificate is embedded, not its issuing chain.
                cmsSigner.IncludeOption = X509IncludeOption.EndCertOnly;
                try
                {
                    // Passing true signs silently, so a key that would need to prompt the user
                    // makes this throw instead; the exception is logged here rather than passed to
                    // the caller.
                    signedCms.ComputeSignature(cmsSigner, true);
                }
                catch (Exception Ex)
                {
                    GSTAPIUtility.Log.LogData("", "Signing exception occured", "CreateCMS");
                    GSTAPIUtility.Log.LogData("", "Exception" + Ex.Message, "CreateCMS");
                }
                GSTAPIUtility.Log.LogData("", "After signing", "CreateCMS");

                PKSPath = Convert.ToBase64String(signedCms.Encode());
                GSTAPIUtility.Log.LogData("", "Starting time n?", "CreateCMS");
            }

            return PKSPath;
        }
        /// <summary>
        /// Shows the same picker over the current user's personal store and returns the chosen
        /// certificate, or null when the dialog yields nothing.
        /// </summary>
        public static X509Certificate2 getCertificate()
		{
			X509Store store = new X509Store(StoreLocation.CurrentUser);
			store.Open(OpenFlags.ReadOnly);
			X509CertificateCollection signerCert = X509Certificate2UI.SelectFromCollection(store.Certificates, "Test_Certificate", "Select Certificate", X509SelectionFlag.SingleSelection);
			store.Close();
			X509Certificate2 cert = null;
			if(signerCert.Count!=0)
			{
				cert = (X509Certificate2)signerCert[0];
			}
			return cert;
		}
		/// <summary>
		/// Produces a raw PKCS#1 RSA signature, not a CMS message, over the SHA-1 hash of the UTF-8
		/// text. Any failure, such as a missing key or a key that is not a CSP key, is swallowed
		/// and returns null.
		/// </summary>
		public static byte[] Sign(string text, X509Certificate2 cert)
		{
		byte[] encodedSignedCms = null;
			try
			{
				 X509Store store = new X509Store(StoreName.TrustedPublisher,StoreLocation.CurrentUser);
				store.Open(OpenFlags.ReadOnly);
				// The direct cast throws for keys not held as RSACryptoServiceProvider; that
				// exception is caught below and the method returns null.
				RSACryptoServiceProvider key = (RSACryptoServiceProvider) cert.PrivateKey;
			 
				if(key == null)
				throw new Exception("Private Key not found");
				SHA1Managed sha1 = new SHA1Managed();
				byte[] data = Encoding.UTF8.GetBytes(text);
				byte[] hash = sha1.ComputeHash(data);
				encodedSignedCms = key.SignHash(hash,CryptoConfig.MapNameToOID("SHA1"));
			} 
			catch(Exception)
			{
			} 
			return encodedSignedCms;
		}
 
		/// <summary>
		/// Counterpart of Sign: it loads the certificate from a file, hashes the text with SHA-1
		/// and checks the raw RSA signature against its public key. Exceptions from loading or
		/// casting are not caught here.
		/// </summary>
		public static bool Verify(string text, byte[] signature, string certPath)
		{
		X509Certificate2 cert = new X509Certificate2(certPath);
		RSACryptoServiceProvider rsa = (RSACryptoServiceProvider) cert.PublicKey.Key;
		SHA1Managed sha1 = new SHA1Managed();
		byte[] data = Encoding.UTF8.GetBytes(text);
		byte[] hash = sha1.ComputeHash(data);
		return rsa.VerifyHash(hash, CryptoConfig.MapNameToOID("SHA1"), signature);
		}

		/// <summary>
		/// Takes a hash the caller has already computed (SHA-256) rather than the data, and checks
		/// a PKCS#1 v1.5 RSA signature over it with the certificate's public key.
		/// </summary>
		public static bool VerifySignatureLanrorio(byte[] hashOfDataToSign, byte[] signature, X509Certificate2 cert)
		{
			RSAPKCS1SignatureDeformatter RSADeformatter = new RSAPKCS1SignatureDeformatter((RSACryptoServiceProvider) cert.PublicKey.Key);
			RSADeformatter.SetHashAlgorithm("SHA256");
			return RSADeformatter.VerifySignature(hashOfDataToSign,signature);                       
		}
		
		/// <summary>
		/// Wraps SignData3 for callers that want status codes: Status is 1 only for a non-empty
		/// signature.
		/// </summary>
		public static string SignFileWithDSC(string JSNData, out int Status, out string errmsg)
        {
            Status = 0;
            errmsg = "";
            string EncPKSPath = "";
            try
            {
                EncPKSPath = DSCUtility.SignData3(JSNData);
                // An empty result, such as a cancelled picker, leaves Status 0 with an empty
                // errmsg, which tells it apart from an exception, where errmsg holds the full
                // exception text.
                if (EncPKSPath.Length > 0)
                {
                    Status = 1;
                }
                else
                {
                    errmsg = "";
                }
            }
            catch (Exception ex)
            {
                errmsg = ex.ToString();
            }
            return EncPKSPath;
        }
        /// <summary>
        /// Same status wrapping as SignFileWithDSC, but the text signed is the PAN itself.
        /// </summary>
        public static string GetDSCSign(string PAN, out int Status, out string errmsg)
        {
            Status = 0;
            errmsg = "";
            string EncPKSPath = "";
            try
            {
                EncPKSPath = DSCUtility.SignData3(PAN);
                if (EncPKSPath.Length > 0)
                {
                    Status = 1;
                }
                else
                {
                    errmsg = "";
                }
            }
            catch (Exception ex)
            {
                errmsg = ex.ToString();
            }
            return EncPKSPath;
        }
		/// <summary>
		/// Signs one string: its UTF-8 bytes are hashed with SHA-256, and the 64-character
		/// uppercase hex digest becomes the attached CMS content. Exceptions from signing propagate
		/// to the caller.
		/// </summary>
		public static string SignData3(string dataToSign)
		{
		  string base64String = "";

		  string dataToSignHash1;
		  
		  using (SHA256Managed sha = new SHA256Managed())
		  {
			  dataToSignHash1 = BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(dataToSign))).Replace("-", String.Empty);
		  }
		  byte[] byteArr = Encoding.UTF8.GetBytes(dataToSignHash1);

		  X509Store store = new X509Store(StoreLocation.CurrentUser);
		  {
		      store.Open(OpenFlags.ReadOnly);
		      X509CertificateCollection signerCert = X509Certificate2UI.SelectFromCollection(store.Certificates, "Test_Certificate", "Select Certificate", X509SelectionFlag.SingleSelection);
		      store.Close();

		      if (signerCert.Count != 0)
		      {
		          X509Certificate2 certificate = (X509Certificate2)signerCert[0];

		          ContentInfo contentInformation = new ContentInfo(byteArr);
		          SignedCms signedCms = new SignedCms(contentInformation);
		          CmsSigner cmsSigner = new CmsSigner(certificate);
		          cmsSigner.DigestAlgorithm = new Oid("SHA256");
		          cmsSigner.IncludeOption = X509IncludeOption.EndCertOnly;
		          signedCms.ComputeSignature(cmsSigner);

		          base64String = Convert.ToBase64String(signedCms.Encode());
		      }
		  }

			return base64String;
		}
        /// <summary>
        /// Byte-array counterpart of SignFileWithDSC, delegating to SignData3_Byte with the same
        /// Status and errmsg rules.
        /// </summary>
        public static string SignFileWithDSC_Byte(byte[] JSNData, out int Status, out string errmsg)
        {
            Status = 0;
            errmsg = "";
            string EncPKSPath = "";
            try
            {
                EncPKSPath = DSCUtility.SignData3_Byte(JSNData);
                if (EncPKSPath.Length > 0)
                {
                    Status = 1;
                }
                else
                {
                    errmsg = "";
                }
            }
            catch (Exception ex)
            {
                errmsg = ex.ToString();
            }
            return EncPKSPath;
        }
        /// <summary>
        /// Same as SignData3, but it hashes the given bytes directly instead of UTF-8-encoding a
        /// string first.
        /// </summary>
        public static string SignData3_Byte(Byte[] dataToSign)
        {
            string base64String = "";

            string dataToSignHash1;
            using (SHA256Managed sha = new SHA256Managed())
            {
                dataToSignHash1 = BitConverter.ToString(sha.ComputeHash(dataToSign)).Replace("-", String.Empty);
            }
            byte[] byteArr = Encoding.UTF8.GetBytes(dataToSignHash1);

            X509Store store = new X509Store(StoreLocation.CurrentUser);
            {
                store.Open(OpenFlags.ReadOnly);
                X509CertificateCollection signerCert = X509Certificate2UI.SelectFromCollection(store.Certificates, "Test_Certificate", "Select Certificate", X509SelectionFlag.SingleSelection);
                store.Close();

                if (signerCert.Count != 0)
                {
                    X509Certificate2 certificate = (X509Certificate2)signerCert[0];

                    ContentInfo contentInformation = new ContentInfo(byteArr);
                    SignedCms signedCms = new SignedCms(contentInformation);
                    CmsSigner cmsSigner = new CmsSigner(certificate);
                    cmsSigner.DigestAlgorithm = new Oid("SHA256");
                    cmsSigner.IncludeOption = X509IncludeOption.EndCertOnly;
                    signedCms.ComputeSignature(cmsSigner);

                    base64String = Convert.ToBase64String(signedCms.Encode());
                }
            }

            return base64String;
        }
        /// <summary>
        /// Two-part CMS signing without logging or exception handling; a null second part is
        /// allowed.
        /// </summary>
        public static string SignData3_Byte3B(Byte[] dataPartA, Byte[] dataPartB)
        {
            string base64String = "";
            string DataAHash = "";
            string DataBHash = "";
            string concatDataAB = "";

            using (SHA256Managed sha = new SHA256Managed())
            {
                DataAHash = BitConverter.ToString(sha.ComputeHash(dataPartA)).Replace("-", String.Empty);
                // With no part B, only A's hex digest goes forward, but it is still hashed a
                // second time, so the content is hex(SHA-256(hexA)), not hexA.
                if (dataPartB != null)
                {
                    DataBHash = BitConverter.ToString(sha.ComputeHash(dataPartB)).Replace("-", String.Empty);
                }
            }
            concatDataAB = "";
            if (dataPartB != null)
            {
                concatDataAB = DataAHash + DataBHash;
            }
            else
            {
                concatDataAB = DataAHash;
            }
            // With both parts this is 128 ASCII hex characters; the second SHA-256 turns it into
            // the 64-character hex string that is signed.
            Byte[] dataToSignHashConcat = Encoding.UTF8.GetBytes(concatDataAB);
            string dataToSignHashString = "";
            using (SHA256Managed sha = new SHA256Managed())
            {
                dataToSignHashString = BitConverter.ToString(sha.ComputeHash(dataToSignHashConcat)).Replace("-", String.Empty);
            }
            Byte[] dataSignHash_Byte = Encoding.UTF8.GetBytes(dataToSignHashString);
            X509Store store = new X509Store(StoreLocation.CurrentUser);
            {
                store.Open(OpenFlags.ReadOnly);
                X509CertificateCollection signerCert = X509Certificate2UI.SelectFromCollection(store.Certificates, "Test_Certificate", "Select Certificate", X509SelectionFlag.SingleSelection);
                store.Close();

                if (signerCert.Count != 0)
                {
                    X509Certificate2 certificate = (X509Certificate2)signerCert[0];

                    ContentInfo contentInformation = new ContentInfo(dataSignHash_Byte);
                    SignedCms signedCms = new SignedCms(contentInformation);
                    CmsSigner cmsSigner = new CmsSigner(certificate);
                    cmsSigner.DigestAlgorithm = new Oid("SHA256");
                    cmsSigner.IncludeOption = X509IncludeOption.EndCertOnly;
                    signedCms.ComputeSignature(cmsSigner);

                    base64String = Convert.ToBase64String(signedCms.Encode());
                }
            }
            return base64String;
        }

        /// <summary>
        /// Returns the UTF-8 bytes of the Base64 text of the string; for example "ab" becomes
        /// "YWI=", so 4 bytes.
        /// </summary>
        public static byte[] ConvertBase64(String jsn)
        {       
            string AddSignedData = Convert.ToBase64String(Encoding.UTF8.GetBytes(jsn));
            return Encoding.UTF8.GetBytes(AddSignedData);          
        }
        /// <summary>
        /// Splits a GSTR3B JSON string at the first "});": part A is returned and part B comes back
        /// through the out parameter.
        /// </summary>
        public static string GSTR3BDetailParts(string jsn, out string strpartB)
        {
            strpartB = "";
            // If "});" is absent, IndexOf gives -1 and the Substring length below is negative, so
            // the call throws ArgumentOutOfRangeException.
            int AddSecClaimStrRef = jsn.IndexOf(@"});");
            // This takes the characters from index 26 up to three before "});" and adds a closing
            // brace; with "});" at index 100 it takes characters 26 to 96 (71 characters) and then
            // "}".
            string strpartA = jsn.Substring(26, AddSecClaimStrRef - 29) + @"}";
            // Part B is a fixed opening with the usr_gstin key followed by everything from "});"
            // to the end.
            strpartB = @"{""usr_gstin"": """ + jsn.Substring(AddSecClaimStrRef);
            return strpartA;
        }
	}
}
