using System.Configuration;

namespace ELDABEX.API
{
    /// <summary>
    /// Reads the portal client's settings from appSettings under "ELDABEX.&lt;name&gt;" (for example
    /// ELDABEX.base_url, ELDABEX.client_id, ELDABEX.GSTR3B). End points, addresses and keys have no
    /// default: unset, they are empty.
    /// </summary>
    public static class ELDABEXSettings
    {
        public static string Get(string name, string fallback = "")
        {
            string value = ConfigurationManager.AppSettings["ELDABEX." + name];
            return value ?? fallback;
        }
    }
}
