namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>
    /// Key handling of the e-way bill sign-in, under the names AuthClient and the clients call; the
    /// work is that of ewaybillConstants.CreateAesKeyBC and ewayBillEncryption.
    /// </summary>
    public static class UtilityCryptography
    {
        /// <summary>A fresh random 256-bit app key.</summary>
        public static byte[] GenerateSecureKey()
        {
            return ewaybillConstants.CreateAesKeyBC();
        }

        /// <summary>Decrypts the session key (sek) of the sign-in reply with the app key.</summary>
        public static byte[] AESDecryption(string encryptedSek, byte[] appKey)
        {
            return ewayBillEncryption.AesDecrypt(encryptedSek, appKey);
        }

        /// <summary>Decrypts a response key (rek) with the session key.</summary>
        public static byte[] DecryptBySymmetricKey(string encryptedKey, byte[] key)
        {
            return ewayBillEncryption.DecryptBySymmerticKeyByte(encryptedKey, key);
        }
    }
}
