namespace GSTAPIUtility.ewaybillapi.Clients
{
    /// <summary>
    /// The session as the other clients read it: Sek is the decrypted session key, _AuthToken the
    /// token (both set by ACCESSTOKEN).
    /// </summary>
    public partial class AuthClient
    {
        public byte[] Sek { get { return DecryptedKey; } }

        public string _AuthToken { get { return AuthToken; } }
    }
}
