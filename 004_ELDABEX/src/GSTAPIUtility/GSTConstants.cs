namespace GSTAPIUtility
{
    /// <summary>
    /// PEM markers for the e-way bill public key file (ewayBillEncryption.RsaEncryptBC). The key file
    /// may hold its header run together with the key text; the header is put on a line of its own
    /// so that the PEM reader finds it.
    /// </summary>
    public static class GSTConstants
    {
        public const string SP_RSAPUBLICKEY_BEGIN = "-----BEGIN PUBLIC KEY-----";
        public const string SP_RSAPUBLICKEY_BEGIN_NEW = "-----BEGIN PUBLIC KEY-----\n";
    }
}
