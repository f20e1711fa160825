namespace ELDABEX.API
{
    /// <summary>The public IP of a session, as GSTR6ApiClient asks for it (ELDABEXAuthClient.GetPublicIP).</summary>
    public static class IpResolver
    {
        public static string GetPublicIp(ELDABEXAuthClient provider)
        {
            return provider.GetPublicIP();
        }
    }
}
