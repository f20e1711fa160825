using GSTAPIUtility.ewaybillapi.Clients;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>
    /// Session-key helpers of the e-way bill detail and vehicle clients; the AES work is that of
    /// ewayBillEncryption.
    /// </summary>
    public static class utility
    {
        /// <summary>The session key that the given AuthClient got at sign-in.</summary>
        public static byte[] GetSek(AuthClient client)
        {
            return client.DecryptedKey;
        }

        public static byte[] DecryptBySymmetricKey(string encryptedKey, byte[] key)
        {
            return ewayBillEncryption.DecryptBySymmerticKeyByte(encryptedKey, key);
        }

        public static string decrypt(string encryptedText, byte[] key)
        {
            return ewayBillEncryption.DecryptBySymmerticKey(encryptedText, key);
        }

        public static string encrypt(string plainText, byte[] key)
        {
            return ewayBillEncryption.EncryptBySymmerticKey(plainText, key);
        }
    }
}
