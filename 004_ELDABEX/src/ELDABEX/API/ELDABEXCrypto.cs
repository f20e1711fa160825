using System;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace ELDABEX.API
{
    /// <summary>
    /// The portal's encryption: AES-256-ECB with PKCS7 padding for payloads and keys, HMAC-SHA256
    /// for payload checks, and RSA (PKCS#1 v1.5) with the portal's public key for the app key. The
    /// public key certificate is the file named by the setting ELDABEX.public_key_file, a relative
    /// name taken from the folder of this library.
    /// </summary>
    public static class ELDABEXCrypto
    {
        public static byte[] AES_Encrypt(byte[] plain, byte[] key)
        {
            using (AesManaged aes = NewAes(key))
            using (ICryptoTransform enc = aes.CreateEncryptor())
            {
                return enc.TransformFinalBlock(plain, 0, plain.Length);
            }
        }

        public static byte[] AES_Decrypt(byte[] cipher, byte[] key)
        {
            using (AesManaged aes = NewAes(key))
            using (ICryptoTransform dec = aes.CreateDecryptor())
            {
                return dec.TransformFinalBlock(cipher, 0, cipher.Length);
            }
        }

        /// <summary>Encrypts the UTF-8 text with the key; the result in Base64.</summary>
        public static string Encrypt_AES_ECB_Base64(string plainText, byte[] key)
        {
            return Convert.ToBase64String(AES_Encrypt(Encoding.UTF8.GetBytes(plainText), key));
        }

        /// <summary>Opens a key the portal sent encrypted (the session key, a response key).</summary>
        public static byte[] AES_Decrypt_Token(string encryptedKey, byte[] key)
        {
            return AES_Decrypt(Convert.FromBase64String(encryptedKey), key);
        }

        /// <summary>The app key encrypted with the portal's public key, in Base64.</summary>
        public static string RSA_Encryption(byte[] appKey)
        {
            string file = ELDABEXSettings.Get("public_key_file");
            if (file.Length > 0) file = Path.Combine(Path.GetDirectoryName(typeof(ELDABEXCrypto).Assembly.Location), file);
            if (string.IsNullOrEmpty(file) || !File.Exists(file))
                throw new FileNotFoundException("The portal's public key certificate (setting ELDABEX.public_key_file) is not there.", file);
            X509Certificate2 cert = new X509Certificate2(file);
            RSA rsa = (RSA)cert.PublicKey.Key;
            return Convert.ToBase64String(rsa.Encrypt(appKey, RSAEncryptionPadding.Pkcs1));
        }

        public static string HMAC_SHA256_Base64(string text, byte[] key)
        {
            using (HMACSHA256 hmac = new HMACSHA256(key))
            {
                return Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes(text)));
            }
        }

        private static AesManaged NewAes(byte[] key)
        {
            AesManaged aes = new AesManaged();
            aes.KeySize = 256;
            aes.BlockSize = 128;
            aes.Key = key;
            aes.Mode = CipherMode.ECB;
            aes.Padding = PaddingMode.PKCS7;
            return aes;
        }
    }
}
