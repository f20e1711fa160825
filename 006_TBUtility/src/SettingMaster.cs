using System.Collections;

namespace TBUtility
{
    /// <summary>The account-package settings that DBCommon reads from the program's setting master.</summary>
    public class SettingMaster
    {
        /// <summary>The columns of a setting row that DBCommon reads (connection and query of a package).</summary>
        public ArrayList GetDataField()
        {
            return new ArrayList { "PkgId", "ServerName", "DatabaseName", "UserName", "Password", "Port", "AcctPkgPath", "GSTMonth", "FYFrom" };
        }
    }
}
