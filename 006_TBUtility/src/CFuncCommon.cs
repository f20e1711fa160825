using Microsoft.Win32;

namespace TBUtility
{
    public static class CFuncCommon
    {
        /// <summary>
        /// A value the program keeps in the current user's registry under Software\appName;
        /// "" when the key or the value is not there. (Mono keeps this registry in the user's
        /// home folder.)
        /// </summary>
        public static string GetRegistryValue(string appName, string valueName)
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(@"Software\" + appName))
            {
                if (key == null)
                {
                    return "";
                }
                object value = key.GetValue(valueName);
                return value == null ? "" : value.ToString();
            }
        }
    }
}
