using System;
using System.IO;
using System.Windows.Forms;

namespace GSTUtility
{
    /// <summary>Conversions of database values that may be DBNull, and the MySQL install drive record.</summary>
    public static class UtilityFunction
    {
        /// <summary>"" for null or DBNull, else the value's text.</summary>
        public static string DBNullToStr(object value)
        {
            if (value == null || value == DBNull.Value)
                return "";
            return value.ToString();
        }

        /// <summary>0 for null, DBNull or text that is no whole number, else the value as an int.</summary>
        public static int DBNullToint(object value)
        {
            if (value == null || value == DBNull.Value)
                return 0;
            if (value is int)
                return (int)value;
            int result;
            string text = value.ToString().Trim();
            if (int.TryParse(text, out result))
                return result;
            decimal dec;
            if (decimal.TryParse(text, System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, out dec))
                return (int)dec;
            return 0;
        }

        /// <summary>
        /// Records in Config\MySqlPathDriveWGST.xml (the file frm_DriveList writes when it installs MySQL)
        /// the drive on which the running local MySQL server is installed, when the file is missing.
        /// The drive is the one holding "X:\Program Files\MySQL\MySQL Server 5.5", where the installer puts it;
        /// where no drive holds it, nothing is written.
        /// </summary>
        public static void UpdateMysqlDrive()
        {
            string configFile = Path.Combine(Path.Combine(Application.StartupPath, "Config"), "MySqlPathDriveWGST.xml");
            if (File.Exists(configFile))
                return;
            foreach (DriveInfo drive in DriveInfo.GetDrives())
            {
                if (drive.DriveType != DriveType.Fixed)
                    continue;
                string letter = drive.Name.ToUpper().Substring(0, 1);
                if (!Directory.Exists(letter + @":\Program Files\MySQL\MySQL Server 5.5"))
                    continue;
                Directory.CreateDirectory(Path.GetDirectoryName(configFile));
                string data = "<WEBEGST>" + Environment.NewLine
                    + "<MYSQL>" + letter + "</MYSQL>" + Environment.NewLine
                    + "</WEBEGST>";
                File.WriteAllText(configFile, data);
                return;
            }
        }
    }
}
