using System;
using System.IO;
using GSTDALC;
using GSTUtility;
using MySql.Data.MySqlClient;
using Xunit;

namespace GSTDALC.Tests
{
    /// <summary>
    /// The server's start-up through the object it serves (GetRemotClassObject), as WGSTSRV's
    /// CheckOrganisation calls it: check the server, then create the organisation database and
    /// tbl_WGSTORG with the shipped schema when they are missing.
    /// </summary>
    public class RemoteObjectTests : IDisposable
    {
        /// <summary>
        /// The program's connection strings keep a pool of at least 25 connections per database;
        /// closing the idle ones after each test keeps the run under MariaDB's connection limit.
        /// </summary>
        public void Dispose()
        {
            MySqlConnection.ClearAllPools();
        }

        /// <summary>
        /// LocalPath turns the assembly's file URI into a filesystem path, and its folder is where
        /// DataConfig.xml and Setup are looked for.
        /// </summary>
        static readonly string ProgramFolder = Path.GetDirectoryName(new Uri(typeof(RemoteObjectTests).Assembly.CodeBase).LocalPath);

        public RemoteObjectTests()
        {
            // dataconfigpath is static, so it must be set before the remote object is created and
            // reads it.
            GSTApplicatationClass.dataconfigpath = Path.Combine(ProgramFolder, "DataConfig.xml");
            // The path is joined with a backslash, so this builds a Windows path.
            GSTApplicatationClass.AppSetupPath = ProgramFolder + "\\Setup";
        }

        static long Count(string sql, string database)
        {
            using (MySqlConnection con = new MySqlConnection("server=127.0.0.1;port=3306;user id=wgst;password=wgst"))
            {
                con.Open();
                MySqlCommand cmd = new MySqlCommand(sql, con);
                cmd.Parameters.AddWithValue("@d", database);
                return Convert.ToInt64(cmd.ExecuteScalar());
            }
        }

        /// <summary>
        /// Runs one statement on a new connection without a default database, so every table or
        /// procedure name carries its schema.
        /// </summary>
        static void Run(string sql)
        {
            using (MySqlConnection con = new MySqlConnection("server=127.0.0.1;port=3306;user id=wgst;password=wgst"))
            {
                con.Open();
                new MySqlCommand(sql, con).ExecuteNonQuery();
            }
        }

        [Fact]
        public void StartUpCreatesTheOrganisationDatabases()
        {
            // tbl_WGSTORG already stands with a table, as after an earlier start: the missing
            // organisation database must still be created.
            Run("CREATE DATABASE IF NOT EXISTS tbl_WGSTORG");
            Run("CREATE TABLE IF NOT EXISTS tbl_WGSTORG.gstdalc_t_marker (Id INT)");
            // Dropping the organisation database makes CheckOrganisationMaster report it missing,
            // so CreateOrganisationMaster has work to do.
            Run("DROP DATABASE IF EXISTS gstdalc_t_remote_org");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            remote.GSTApplicatationClass_Setdbname("gstdalc_t_remote_org");

            Assert.True(remote.GSTApplicatationClass_CheckMySqlDatabase());
            // False here means the database just dropped is reported missing.
            Assert.False(remote.GSTApplicatationClass_CheckOrganisationMaster(remote.GSTApplicatationClass_Getdbname()));

            Assert.True(remote.GSTApplicatationClass_CreateOrganisationMaster());
            Assert.True(remote.GSTApplicatationClass_Checkwgstorg());
            // Creation still succeeds even though tbl_WGSTORG already holds the marker table.
            Assert.True(remote.GSTApplicatationClass_Createwgstorg());
            // One AssesseeMaster table in each schema shows the schema was applied to both
            // databases.
            Assert.Equal(1, Count("select count(*) from information_schema.TABLES where TABLE_SCHEMA = @d and TABLE_NAME = 'AssesseeMaster'", "gstdalc_t_remote_org"));
            Assert.Equal(1, Count("select count(*) from information_schema.TABLES where TABLE_SCHEMA = @d and TABLE_NAME = 'AssesseeMaster'", "tbl_WGSTORG"));

            // Once the tables stand, a second start finds them and creates nothing.
            Assert.False(remote.GSTApplicatationClass_CreateOrganisationMaster());
        }

        [Fact]
        public void GetDatasetRunsAProcedureOnTheOrganisationDatabase()
        {
            Run("DROP DATABASE IF EXISTS gstdalc_t_remote_ds");
            Run("CREATE DATABASE gstdalc_t_remote_ds");
            // The procedure returns two rows, so the test can check both the count and which value
            // comes second.
            Run("CREATE PROCEDURE gstdalc_t_remote_ds.prc_list() SELECT 'GSTIN1' AS RegNo UNION ALL SELECT 'GSTIN2'");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            remote.GSTApplicatationClass_Setdbname("gstdalc_t_remote_ds");

            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();
            // The procedure is named without a schema, so it is found through the database name
            // set above.
            System.Data.DataSet ds = remote.GetDataset("call prc_list", ref error);

            Assert.Equal(2, ds.Tables[0].Rows.Count);
            Assert.Equal("GSTIN2", ds.Tables[0].Rows[1]["RegNo"]);
            // A statement that fails gives no DataSet, which the callers test for.
            Assert.Null(remote.GetDataset("call prc_missing", ref error));
        }

        [Fact]
        public void ApiLoginDataIsReadAndUpdatedThroughTheShippedProcedures()
        {
            // This test does not drop wgstorganisation; it repairs the database and empties the
            // login table, so reruns start from two known rows.
            Run("CREATE DATABASE IF NOT EXISTS wgstorganisation");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            // RepairDatabase has to bring in Gst_ApiLoginMaster, which the next two statements
            // rely on.
            Assert.True(remote.GSTApplicatationClass_RepairDatabase("wgstorganisation"));
            Run("DELETE FROM wgstorganisation.Gst_ApiLoginMaster");
            Run("INSERT INTO wgstorganisation.Gst_ApiLoginMaster (ID, Userid, FlagC1) VALUES (5, 'user1', 'OLD'), (6, 'user2', 'OLD')");

            System.Data.DataSet ds = remote.GetAPILoginData();
            // The DataSet's table is named after the database table, not left as Table.
            Assert.Equal("user1", ds.Tables["Gst_ApiLoginMaster"].Rows[0]["Userid"]);

            // Only the login of the given id takes the key.
            Assert.Equal(1, remote.UpdateApiLogingDetails("NEWKEY", 5));
            // Count always binds @d, so a query that needs no database compares it with itself and
            // the condition stays true.
            Assert.Equal(1, Count("select count(*) from wgstorganisation.Gst_ApiLoginMaster where FlagC1 = 'NEWKEY' and ID = 5 and @d = @d", "x"));
            // Exactly one OLD row left means login 6 kept its value.
            Assert.Equal(1, Count("select count(*) from wgstorganisation.Gst_ApiLoginMaster where FlagC1 = 'OLD' and @d = @d", "x"));
        }

        [Fact]
        public void TheRegistrationNumbersAreReadThroughTheShippedProcedure()
        {
            Run("DROP DATABASE IF EXISTS gstdalc_t_procs");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            remote.GSTApplicatationClass_Setdbname("gstdalc_t_procs");
            // A freshly created organisation database has the procedure but no registrations.
            Assert.True(remote.GSTApplicatationClass_CreateOrganisationMaster());
            // No registration gives no DataSet, which 003's dtr_TaxRegNumber tests for.
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();
            Assert.Null(remote.GetDataset("call prc_listregistrationnumber", ref error));
            // Four rows: two share one number, one has a different number and one is blank.
            Run("INSERT INTO gstdalc_t_procs.GST_GstRegistration (AssesseeId, PremiseId, REGISTRATION_NUMBER) VALUES (1, 1, '27AAAPA1234A1Z5'), (1, 2, '27AAAPA1234A1Z5'), (2, 3, '07AAACB5678B1Z2'), (3, 4, '')");

            // Each registration once, blank ones left out: RepairDatabase and UpdateDatabase of 003
            // name a database after each.
            System.Data.DataTable numbers = remote.GetDataset("call prc_listregistrationnumber", ref error).Tables[0];
            // Two rows means the duplicate was merged and the blank one dropped.
            Assert.Equal(2, numbers.Rows.Count);
            // 07AAACB5678B1Z2 comes first even though it was inserted after the 27 number.
            Assert.Equal("07AAACB5678B1Z2", numbers.Rows[0]["REGISTRATION_NUMBER"]);
        }

        [Fact]
        public void PushDataFindsTheOwnPremiseByGstinAndCountsATablesRows()
        {
            Run("DROP DATABASE IF EXISTS gstdalc_t_push");
            Run("CREATE DATABASE gstdalc_t_push");
            // The table has only the columns the lookup and the row count touch.
            Run("CREATE TABLE gstdalc_t_push.GST_PremiseMaster (AssesseeId BIGINT, PremiseId BIGINT, PremiseName VARCHAR(50), PremiseGstinNo VARCHAR(15))");
            Run("INSERT INTO gstdalc_t_push.GST_PremiseMaster VALUES (3, 9, 'Main', '07AAACW1234A1Z5')");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            remote.GSTApplicatationClass_Setdbname("gstdalc_t_push");

            WebtelException.WebtelException error = new WebtelException.WebtelException();
            // The GSTIN has spaces at both ends, yet premise 9 is still found.
            System.Data.DataSet ds = remote.PushData_DALC_GetCompanyByGSTIN(" 07AAACW1234A1Z5 ", ref error);
            Assert.Equal(9L, Convert.ToInt64(ds.Tables[0].Rows[0]["PremiseId"]));
            // An unknown GSTIN gives a DataSet with an empty table rather than null, unlike
            // GetDataset.
            Assert.Empty(remote.PushData_DALC_GetCompanyByGSTIN("07ZZZZZ0000Z1Z0", ref error).Tables[0].Rows);
            Assert.Equal(1L, remote.PushData_DALC_TableRowCount("GST_PremiseMaster"));
            // A table that does not exist gives -1 instead of an exception.
            Assert.Equal(-1L, remote.PushData_DALC_TableRowCount("GST_NoSuchTable"));
        }

        [Fact]
        public void NamedRequestsCallTheirProcedureWithItsParameters()
        {
            Run("DROP DATABASE IF EXISTS gstdalc_t_named");
            Run("CREATE DATABASE gstdalc_t_named");
            // The procedure echoes its four arguments, so the returned row shows which value
            // reached which parameter.
            Run("CREATE PROCEDURE gstdalc_t_named.USP_GSTR2ATCSCreditReceived(total BIGINT, ej BIGINT, ent INT, pro INT) SELECT total, ej, ent, pro");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            remote.GSTApplicatationClass_Setdbname("gstdalc_t_named");

            // "#USP_GSTR2ATCSCreditReceived@@total1@ej2@ent2020@pro5"
            WebtelException.WebtelException error = new WebtelException.WebtelException();
            System.Data.DataRow row = remote.DALC_GSTR2AGetTCSCreditData(1, 2, 2020, 5, ref error).Tables[0].Rows[0];
            // 1L and 2L come from the BIGINT parameters and 2020 and 5 from the INT ones, in the
            // order total, ej, ent, pro.
            Assert.Equal(new object[] { 1L, 2L, 2020, 5 }, row.ItemArray);

            // "SP_MasterLog?Id=0" on a database without the shipped schema: the read stops at the missing procedure and says so.
            BrasatiaException.BrasatiaException missing = new BrasatiaException.BrasatiaException();
            // The failed read returns a DataSet with no tables, not null.
            Assert.Empty(remote.DALC_GetTransferLogData(ref missing).Tables);
            // The error list names the missing procedure.
            Assert.Contains(missing.errlist, line => line.Contains("SP_MasterLog"));
        }

        [Fact]
        public void APartyNamedOnlyInATallyLedgerIsInUse()
        {
            Run("DROP DATABASE IF EXISTS gstdalc_t_party");
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            remote.GSTApplicatationClass_Setdbname("gstdalc_t_party");
            Assert.True(remote.GSTApplicatationClass_CreateOrganisationMaster());
            // Party 7 is written only to the Tally ledger table, and no other table mentions it.
            Run("INSERT INTO gstdalc_t_party.tb_Party_Tally_Ledger (Party_Code, Tally_Ledger_name) VALUES (7, 'Asha Traders')");

            // The first row holds the ledger's name, not a number.
            WebtelException.WebtelException error = new WebtelException.WebtelException();
            Assert.True(remote.PartyMaster_DALC_IsExistParty_InOtherTbl(7, ref error) > 0);
            // Party 8 appears nowhere, so the count is zero.
            Assert.Equal(0, remote.PartyMaster_DALC_IsExistParty_InOtherTbl(8, ref error));
        }

        [Fact]
        public void TheServerVersionIsZeroWithoutItsUpdateFile()
        {
            // No database name is set; only the database type is set.
            GetRemotClassObject remote = new GetRemotClassObject();
            remote.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);

            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();
            // The version comes back as decimal zero.
            Assert.Equal(0m, remote.LocalUpdate_DALC_Get_ServerVersion(ref error));
        }
    }
}
