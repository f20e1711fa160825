using System.Security.Cryptography.X509Certificates;

namespace GSTAPIUtility.Authentication
{
    /// <summary>Signing for ClsSignature with the chosen certificate's private key (DSCUtility.Sign).</summary>
    public static class Data
    {
        public static byte[] SignData(string text, X509Certificate2 cert)
        {
            return DSCUtility.Sign(text, cert);
        }
    }
}
