/*
 * Tests DBCommon.TestConnection against a MySQL server on 127.0.0.1. The constructor writes the
 * registry setting and Dispose deletes it, and xUnit builds a new instance for each test. So each
 * test runs with the setting present, and nothing is left behind. A live server is expected to
 * give 2, and a port with nothing listening is expected to give 0.
 */
using System;
using GSTUtility;
using Microsoft.Win32;
using TBUtility.Database;
using Xunit;

namespace TBUtility.Tests
{
    /// <summary>
    /// TestConnection opens the package database itself when the user's setting
    /// ExcelExportUtil\IsUseConnectionString is set (else it asks the server); these tests set it.
    /// MariaDB runs on 127.0.0.1:3306 with user wgst/wgst.
    /// </summary>
    public class DBCommonTests : IDisposable
    {
        private const string SettingKey = @"Software\ExcelExportUtil";

        public DBCommonTests()
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(SettingKey))
            {
                // Stored as the string "1", not as a DWORD.
                key.SetValue("IsUseConnectionString", "1");
            }
        }

        public void Dispose()
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(SettingKey, true))
            {
                if (key != null)
                {
                    // Passing false means no exception if the value is already gone.
                    key.DeleteValue("IsUseConnectionString", false);
                }
            }
        }

        [Fact]
        public void MySqlPackageDatabaseConnects()
        {
            using (DBCommon db = new DBCommon(AcctPkgDatabaseType.MYSQL, 1, "Server=127.0.0.1;Port=3306;Uid=wgst;Pwd=wgst;Connection Timeout=10;"))
            {
                Assert.Equal(2, db.TestConnection());
            }
        }

        [Fact]
        public void MySqlPackageDatabaseThatDoesNotAnswerGivesZero()
        {
            // Port 1 with a 5-second timeout makes the failure come back quickly.
            using (DBCommon db = new DBCommon(AcctPkgDatabaseType.MYSQL, 1, "Server=127.0.0.1;Port=1;Uid=wgst;Pwd=wgst;Connection Timeout=5;"))
            {
                Assert.Equal(0, db.TestConnection());
            }
        }
    }
}
