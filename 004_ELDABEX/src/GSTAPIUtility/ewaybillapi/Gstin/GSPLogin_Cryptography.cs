namespace GSTAPIUtility.ewaybillapi.Gstin
{
    /// <summary>
    /// Session-key (sek) encryption as the bill-list and consolidated-bill clients call it; the AES
    /// work is that of ewayBillEncryption.
    /// </summary>
    public static class GSPLogin_Cryptography
    {
        public static string doEncryptForSek(string plainText, byte[] sek)
        {
            return ewayBillEncryption.EncryptBySymmerticKey(plainText, sek);
        }

        public static string doDecryptForSek(string encryptedText, byte[] key)
        {
            return ewayBillEncryption.DecryptBySymmerticKey(encryptedText, key);
        }

        public static byte[] DecryptBySymmetricKey(string encryptedKey, byte[] sek)
        {
            return ewayBillEncryption.DecryptBySymmerticKeyByte(encryptedKey, sek);
        }
    }
}
