using System.Windows.Forms;
using System.Xml;

namespace TBUtility.Oracle
{
    internal static class clslog4net
    {
        /// <summary>A new document for the settings file.</summary>
        public static XmlDocument ExeConfigInfo()
        {
            return new XmlDocument();
        }

        /// <summary>Logs the message and shows it.</summary>
        public static DialogResult trapmsg(string message)
        {
            CLog.AppendToFile("Oracle : " + message);
            return MessageBox.Show(message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }
    }
}
