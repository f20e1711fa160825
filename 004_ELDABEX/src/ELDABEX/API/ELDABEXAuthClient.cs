using System;

namespace ELDABEX.API
{
    /// <summary>
    /// The taxpayer's portal session that the return clients send their calls under: user name,
    /// GSTIN, auth token and session key (set once the user has signed in), and the public IP
    /// address of this machine. The IP getter stands under the names the clients call it by
    /// (GetIP, GetPublicIP, get_ip, IpResolver.GetPublicIp); all are Util.GetExternalIPAddress.
    /// </summary>
    [Serializable]
    public class ELDABEXAuthClient : IGSTNAuthProvider
    {
        private string _publicIp;

        public ELDABEXAuthClient(string username, string gstin)
        {
            Username = username;
            Gstin = gstin;
        }

        public string Username { get; set; }
        public string Gstin { get; set; }
        public string AuthToken { get; set; }
        public byte[] DecryptedKey { get; set; }

        /// <summary>The state code: the first two digits of the GSTIN.</summary>
        public string StateCode
        {
            get { return Gstin != null && Gstin.Length >= 2 ? Gstin.Substring(0, 2) : string.Empty; }
        }

        public string GetPublicIP()
        {
            if (string.IsNullOrEmpty(_publicIp))
                _publicIp = global::Util.GetExternalIPAddress();
            return _publicIp;
        }

        public string GetIP()
        {
            return GetPublicIP();
        }

        public string get_ip()
        {
            return GetPublicIP();
        }
    }
}
