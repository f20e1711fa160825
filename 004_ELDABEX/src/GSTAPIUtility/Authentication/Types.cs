using System.Security.Cryptography.X509Certificates;

namespace GSTAPIUtility.Authentication
{
    /// <summary>Certificate choice for ClsSignature: the user picks the DSC (DSCUtility.getCertificate).</summary>
    public static class Types
    {
        public static X509Certificate2 SelectCertificate()
        {
            return DSCUtility.getCertificate();
        }
    }
}
