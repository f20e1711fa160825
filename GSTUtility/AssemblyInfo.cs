using System.Reflection;
using System.Windows.Forms;

namespace GSTUtility
{
    /// <summary>The running program's product name.</summary>
    public static class AssemblyInfo
    {
        /// <summary>The entry assembly's AssemblyProduct ("" when it has none).</summary>
        public static string AssemblyProduct
        {
            get
            {
                Assembly entry = Assembly.GetEntryAssembly();
                if (entry == null)
                    return "";
                object[] attributes = entry.GetCustomAttributes(typeof(AssemblyProductAttribute), false);
                return attributes.Length == 0 ? "" : ((AssemblyProductAttribute)attributes[0]).Product;
            }
        }
    }
}
