namespace GSTBLL
{
    /// <summary>Reads a general setting of the client program from its application settings (null when it is not set).</summary>
    public class GeneralSettingsBLL
    {
        public string GetPropertyValue(string name) { return System.Configuration.ConfigurationManager.AppSettings[name]; }
    }
}
