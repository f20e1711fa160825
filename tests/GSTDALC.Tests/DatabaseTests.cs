using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text.RegularExpressions;
using System.Xml;
using GSTDALC;
using GSTUtility;
using MySql.Data.MySqlClient;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GSTDALC.Tests
{
    /// <summary>
    /// The data layer against MariaDB on this machine, as the shipped settings (DataConfig.xml)
    /// and schema (Setup\TableCreateMysql.xml) name it. Needs MariaDB with the settings' user, and
    /// MONO_IOMAP=all (the schema paths are joined with backslashes).
    /// </summary>
    public class DatabaseTests : IDisposable
    {
        /// <summary>
        /// The program's connection strings keep a pool of at least 25 connections per database;
        /// closing the idle ones after each test keeps the run under MariaDB's connection limit.
        /// </summary>
        public void Dispose()
        {
            MySqlConnection.ClearAllPools();
        }

        static readonly string ProgramFolder = Path.GetDirectoryName(new Uri(typeof(DatabaseTests).Assembly.CodeBase).LocalPath);
        static readonly string SetupFolder = ProgramFolder + "\\Setup";

        public DatabaseTests()
        {
            GSTApplicatationClass.dataconfigpath = Path.Combine(ProgramFolder, "DataConfig.xml");
            GSTApplicatationClass.AppSetupPath = SetupFolder;
            ApplicationRegistration_DALC.SetDBType(DatabaseType.MySql);
        }

        static MySqlConnection Server()
        {
            MySqlConnection con = new MySqlConnection("server=127.0.0.1;port=3306;user id=wgst;password=wgst");
            con.Open();
            return con;
        }

        static void Run(string sql)
        {
            using (MySqlConnection con = Server())
                new MySqlCommand(sql, con).ExecuteNonQuery();
        }

        /// <summary>Creates in the database the shipped schema's tables whose nodes the XPath selects.</summary>
        static void CreateShippedTables(string database, string nodes)
        {
            XmlDocument schema = new XmlDocument();
            schema.Load(Path.Combine(Path.Combine(ProgramFolder, "Setup"), "TableCreateMysql.xml"));
            foreach (XmlNode node in schema.SelectNodes(nodes))
                Run("USE " + database + "; " + node.InnerText);
        }

        static bool DatabaseExists(string name)
        {
            using (MySqlConnection con = Server())
            {
                MySqlCommand cmd = new MySqlCommand("select count(*) from information_schema.SCHEMATA where SCHEMA_NAME = @n", con);
                cmd.Parameters.AddWithValue("@n", name);
                return Convert.ToInt32(cmd.ExecuteScalar()) > 0;
            }
        }

        static bool TableExists(string database, string table)
        {
            using (MySqlConnection con = Server())
            {
                MySqlCommand cmd = new MySqlCommand("select count(*) from information_schema.TABLES where TABLE_SCHEMA = @d and TABLE_NAME = @t", con);
                cmd.Parameters.AddWithValue("@d", database);
                cmd.Parameters.AddWithValue("@t", table);
                return Convert.ToInt32(cmd.ExecuteScalar()) > 0;
            }
        }

        [Fact]
        public void SettingsAreReadFromDataConfig()
        {
            Assert.Equal("127.0.0.1", GSTApplicatationClass.mysqldbservername);
            Assert.Equal("3306", GSTApplicatationClass.MySqlDbPort2);
            Assert.Equal("wgst", GSTApplicatationClass.mysqldbuserid);
            Assert.Equal("wgst", GSTApplicatationClass.MySqlDbPassword2);
            Assert.Equal("wgstorganisation", new GSTApplicatationClass().DBOrganisation);
            string con = clsMySQLDatabaseUtil.GetMySqlConnectionString("wgstorganisation");
            Assert.Contains("server=127.0.0.1;port=3306;user id=wgst;password=wgst;database=wgstorganisation;", con);
        }

        [Fact]
        public void CheckMySqlDatabaseFindsTheServer()
        {
            Assert.True(GSTApplicatationClass.GSTApplicatationClass_CheckMySqlDatabase());
            Assert.False(GSTApplicatationClass.CheckMySqlDatabase("gstdalc_t_no_such_db"));
        }

        static long Count(string sql)
        {
            using (MySqlConnection con = Server())
                return Convert.ToInt64(new MySqlCommand(sql, con).ExecuteScalar());
        }

        /// <summary>
        /// True when what the schema statement makes stands in the database it ran in (or the one
        /// it names): CreateTable skips a failing statement without a word, so this is how a
        /// statement that failed shows. Names are compared with their letter case.
        /// </summary>
        static bool Made(string statement, string database)
        {
            Match m = Regex.Match(statement, @"^CREATE (TABLE IF NOT EXISTS|OR REPLACE VIEW|PROCEDURE|DATABASE IF NOT EXISTS) ([\w.`]+)");
            if (!m.Success)
                return statement.StartsWith("DROP PROCEDURE IF EXISTS ");
            string name = m.Groups[2].Value.Replace("`", "");
            if (m.Groups[1].Value.StartsWith("DATABASE"))
                return DatabaseExists(name);
            if (name.Contains("."))
            {
                database = name.Substring(0, name.IndexOf('.'));
                name = name.Substring(name.IndexOf('.') + 1);
            }
            string sql = m.Groups[1].Value == "PROCEDURE"
                ? "select count(*) from information_schema.ROUTINES where ROUTINE_SCHEMA = @d and binary ROUTINE_NAME = @n"
                : "select count(*) from information_schema.TABLES where TABLE_SCHEMA = @d and binary TABLE_NAME = @n and TABLE_TYPE = @k";
            using (MySqlConnection con = Server())
            {
                MySqlCommand cmd = new MySqlCommand(sql, con);
                cmd.Parameters.AddWithValue("@d", database);
                cmd.Parameters.AddWithValue("@n", name);
                cmd.Parameters.AddWithValue("@k", m.Groups[1].Value.EndsWith("VIEW") ? "VIEW" : "BASE TABLE");
                return Convert.ToInt32(cmd.ExecuteScalar()) > 0;
            }
        }

        [Fact]
        public void TheShippedSchemaRunsWhole_AndASecondStartKeepsTheData()
        {
            Run("DROP DATABASE IF EXISTS gstdalc_t_org");
            GSTApplicatationClass app = new GSTApplicatationClass();
            app.DBOrganisation = "gstdalc_t_org";

            Assert.True(app.CreateOrganisationMaster());
            Assert.True(DatabaseExists("gstdalc_t_org"));
            Assert.True(app.CreateTable("TableCreateMysql.xml", "gstdalc_t_org"));
            Assert.False(File.Exists(SetupFolder + "\\TableCreate.sql"));

            XmlDocument schema = new XmlDocument();
            schema.Load(Path.Combine(Path.Combine(ProgramFolder, "Setup"), "TableCreateMysql.xml"));
            XmlNodeList nodes = schema.SelectNodes("document/node");
            Assert.True(nodes.Count > 300);
            foreach (XmlNode node in nodes)
                Assert.True(Made(node.InnerText.Trim(), "gstdalc_t_org"), node.InnerText);

            // Rows in the organisation database and, through its view, in the cc_gst database the
            // given SQL names; the start-up's update and repair steps run the file again.
            Run("INSERT INTO gstdalc_t_org.GST_CompanyMaster (CompanyName, PanNo) VALUES ('Alpha', 'AAAPA1234A')");
            Run("DELETE FROM cc_gst.cc_gst_pend_dtls WHERE tin_new = 'gstdalc_t'");
            Run("INSERT INTO gstdalc_t_org.cc_gst_pend_dtls (tin_new, trd_loc_cd, fyear, month_id) VALUES ('gstdalc_t', '9', '2024', 4)");
            Assert.True(app.CreateTableUpdate("TableCreateMysql.xml", "gstdalc_t_org"));
            Assert.True(app.CreateTable("TableCreateMysql.xml", "gstdalc_t_org"));

            Assert.Equal(1, Count("select count(*) from gstdalc_t_org.GST_CompanyMaster where PanNo = 'AAAPA1234A'"));
            Assert.Equal(1, Count("select count(*) from cc_gst.cc_gst_pend_dtls where tin_new = 'gstdalc_t' and month_id = 4"));
            Run("DELETE FROM cc_gst.cc_gst_pend_dtls WHERE tin_new = 'gstdalc_t'");
        }

        [Fact]
        public void CreatewgstorgCreatesItsDatabase()
        {
            Run("DROP DATABASE IF EXISTS tbl_WGSTORG");
            GSTApplicatationClass app = new GSTApplicatationClass();

            Assert.True(app.Createwgstorg());
            Assert.True(DatabaseExists("tbl_WGSTORG"));
            Assert.True(GSTApplicatationClass.GSTApplicatationClass_CheckOrganisationMaster(app.wgstorg));
        }

        [Fact]
        public void CreateTableSkipsAFailingStatementAndRunsTheRest()
        {
            string folder = Path.Combine(Path.GetTempPath(), "gstdalc_t_setup_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            File.WriteAllText(Path.Combine(folder, "TableCreateMysql.xml"),
                "<document><version>80.1</version>" +
                "<node>CREATE TABLE first_t (Id INT)</node>" +
                "<node>CREATE TABLE broken_t (Id NOSUCHTYPE)</node>" +
                "<node>CREATE TABLE third_t (Id INT)</node></document>");
            Run("DROP DATABASE IF EXISTS gstdalc_t_skip");
            Run("CREATE DATABASE gstdalc_t_skip");
            GSTApplicatationClass.AppSetupPath = folder;
            try
            {
                Assert.True(GSTApplicatationClass.CheckMySqlDatabase("gstdalc_t_skip"));
                Assert.True(new GSTApplicatationClass().CreateTable("ignored.xml", "gstdalc_t_skip"));
            }
            finally
            {
                GSTApplicatationClass.AppSetupPath = SetupFolder;
                Directory.Delete(folder, true);
            }
            Assert.True(TableExists("gstdalc_t_skip", "first_t"));
            Assert.False(TableExists("gstdalc_t_skip", "broken_t"));
            Assert.True(TableExists("gstdalc_t_skip", "third_t"));
        }

        [Fact]
        public void BaseDALCSelectsFromTheCompanyDatabase()
        {
            GSTApplicatationClass app = new GSTApplicatationClass();
            app.DBComp = "gstdalc_t_comp";
            Run("DROP DATABASE IF EXISTS gstdalc_t_comp7");

            Assert.True(app.CreateCompany(7));
            Assert.True(DatabaseExists("gstdalc_t_comp7"));
            Run("CREATE TABLE gstdalc_t_comp7.party (Id INT, Name VARCHAR(50))");
            Run("INSERT INTO gstdalc_t_comp7.party VALUES (1, 'Alpha'), (2, 'Beta')");

            WebtelException.WebtelException error = new WebtelException.WebtelException();
            DataSet ds = new BaseDALC(DatabaseType.MySql, 7, app).GetDataSet(
                new Dictionary<string, string> { { "party", "select Id, Name from party order by Id" } }, ref error);

            Assert.Equal(2, ds.Tables["party"].Rows.Count);
            Assert.Equal("Beta", ds.Tables["party"].Rows[1]["Name"]);
        }

        [Fact]
        public void InsertQueryBulkRestoresTheBackupRowsAndReportsSuccess()
        {
            GSTApplicatationClass app = new GSTApplicatationClass();
            app.DBComp = "gstdalc_t_comp";
            Run("DROP DATABASE IF EXISTS gstdalc_t_comp8");
            Assert.True(app.CreateCompany(8));
            Run("CREATE TABLE gstdalc_t_comp8.party (Id INT, Name VARCHAR(50))");
            XmlDocument backup = new XmlDocument();
            backup.LoadXml("<Backup><Row><party_Id>insert into party values (1, '{name}')</party_Id></Row></Backup>");
            System.Collections.Hashtable parties = new System.Collections.Hashtable();
            WebtelException.WebtelException error = new WebtelException.WebtelException();

            bool restored = new BaseDALC(DatabaseType.MySql, 8, app).InsertQueryBulk("Row", backup,
                new System.Collections.Hashtable { { "{name}", "Alpha" } }, ref parties, ref error);

            Assert.True(restored);
            Assert.Equal(1, Count("select count(*) from gstdalc_t_comp8.party where Name = 'Alpha'"));
        }

        [Fact]
        public void QuarterlyHsnSummaryJoinsTheSummaryTableRows()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_hsn");
            CreateShippedTables("gstdalc_t_hsn", "document/node[contains(., ' network_r1summary (') or contains(., ' network_hsn_summery (')]");
            Run("INSERT INTO gstdalc_t_hsn.network_r1summary (AssesseeId, PremiseId, FYear, MonthId, ReturnType, IsActive, HSNCode, BillTaxableValue) VALUES (1, 2, 2024, 6, 1, 1, '1001', 500)");
            Run("INSERT INTO gstdalc_t_hsn.network_hsn_summery (AssesseeId, PremiseId, FYear, MonthId, ReturnType, IsActive, HSNCode, TotalTaxableValue) VALUES (1, 2, 2024, 6, 2, 1, '2002', 700)");
            WebtelException.WebtelException error = new WebtelException.WebtelException();

            DataSet ds = new SaleRegisterMaster_DALC(app).GSTR1_GetHSNSummaryDataQtrly(1, 2, 2024, "6", 0, ref error);

            Assert.Equal(2, ds.Tables["GSTR1HSNSummeryQrtlyB2B"].Rows.Count);
            Assert.Equal(700m, ds.Tables["GSTR1HSNSummeryQrtlyB2B"].Rows[1]["TotalValue"]);
        }

        public class party : GSTEntity.EntityBaseNew { public string Name { get; set; } }

        [Fact]
        public void SqlServerInsertOfAnEntityIsBuiltAndReportedDone()
        {
            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();

            Assert.True(clsDatabaseUtil.GetInsertQuery(new party { Name = "Alpha" }, ref cmd));
            Assert.Equal("INSERT INTO party(ACTIVE,Name) VALUES (1 ,@Name)", cmd.CommandText);
        }

        static GSTApplicatationClass NewDatabase(string name)
        {
            Run("DROP DATABASE IF EXISTS " + name);
            Run("CREATE DATABASE " + name);
            GSTApplicatationClass app = new GSTApplicatationClass();
            app.DBOrganisation = name;
            return app;
        }

        static GSTApplicatationClass ApiDatabase()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_api");
            Run("CREATE TABLE gstdalc_t_api.Gst_API_Login_Master (ROWID BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY, USERNAME VARCHAR(100), ASSESSEEID BIGINT, PREMISEID BIGINT)");
            Run("CREATE TABLE gstdalc_t_api.GST_API_Authentication (Id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY, ASSESSEEID BIGINT, PREMISEID BIGINT, GSTIN VARCHAR(20), USERID VARCHAR(100))");
            return app;
        }

        [Fact]
        public void ApiLoginUserNameCheckFindsOnlyThatName()
        {
            GSTApplicatationClass app = ApiDatabase();
            Run("INSERT INTO gstdalc_t_api.Gst_API_Login_Master (USERNAME, ASSESSEEID, PREMISEID) VALUES ('api.user', 1, 2)");
            WebtelException.WebtelException error = new WebtelException.WebtelException();

            // A data-layer object reads once (its read closes and drops its connection), as each server call makes its own.
            Assert.True(new GST_ApiLoginMaster_DALC(app).IsExistUserName("api.user", ref error));
            Assert.False(new GST_ApiLoginMaster_DALC(app).IsExistUserName("new.user", ref error));
        }

        [Fact]
        public void ApiAuthenticationFindsADomainUserId()
        {
            GSTApplicatationClass app = ApiDatabase();
            Run("INSERT INTO gstdalc_t_api.GST_API_Authentication (ASSESSEEID, PREMISEID, GSTIN, USERID) VALUES (1, 2, '27AABCA1234K1ZY', 'CORP\\\\asha')");
            WebtelException.WebtelException error = new WebtelException.WebtelException();

            DataSet ds = new GST_API_Authentication_DALC(app).GetData(1, 2, "27AABCA1234K1ZY", "CORP\\asha", ref error);

            Assert.Equal(1, ds.Tables["WHERE"].Rows.Count);
        }

        [Fact]
        public void GenericInsertWritesTheRowAndItsSubRow()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_2b");
            Run("CREATE TABLE gstdalc_t_2b.inv (Id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY, Amount DECIMAL(18,2))");
            Run("CREATE TABLE gstdalc_t_2b.inv_log (Id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY, InvId BIGINT, Amount DECIMAL(18,2), Note VARCHAR(50), AddedOn DATETIME)");
            GSTEntity.GST_GenericInsertQuery sub = new GSTEntity.GST_GenericInsertQuery { TransID = 1, Qrytype = 1, Qrytblname = "inv_log", Qrycolname = "InvId, Amount, Note, AddedOn", Qryvalue = 5, Qryduplicateupdatetocalmonthtab = "Amount", Qryupdatevalue = 5 };
            GSTEntity.GST_GenericInsertQuery row = new GSTEntity.GST_GenericInsertQuery { TransID = 1, Qrytype = 1, Qrytblname = "inv", Qrycolname = "Amount", Qryvalue = 5, Qryduplicateupdatetocalmonthtab = "Amount", Qryupdatevalue = 5, SubInsQueryList = new List<GSTEntity.GST_GenericInsertQuery> { sub } };
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            Assert.True(new PurchageRegisterMaster2B_DALC(app).Get2BInsertPurchaseDynamicQrydata(new List<GSTEntity.GST_GenericInsertQuery> { row }, ref error));
            Assert.Equal(1, Count("select count(*) from gstdalc_t_2b.inv_log l join gstdalc_t_2b.inv i on i.Id = l.InvId where l.Amount = 5"));
        }

        [Fact]
        public void YearlyInvoiceListHoldsEachInvoiceOnce()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_2b");
            Run("CREATE TABLE gstdalc_t_2b.purchage_register_master2B_tmp (Id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY, ASSESSEEID BIGINT, PREMISEID BIGINT, TDSTYPE VARCHAR(100), DOCUMENTDATE DATETIME)");
            Run("INSERT INTO gstdalc_t_2b.purchage_register_master2B_tmp (ASSESSEEID, PREMISEID, TDSTYPE, DOCUMENTDATE) VALUES (1, 2, 'Invoice', '2023-05-10')");
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            Assert.Equal(1, new PurchageRegisterMaster2B_DALC(app).GetDataInvoiceslistYearly(1, 2, 2023, ref error).Tables["INV"].Rows.Count);
        }

        [Fact]
        public void DrCrNoteSummaryHasARowPerSupplier()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_2b");
            Run("CREATE TABLE gstdalc_t_2b.submit2b_part2 (ASSESSEEID BIGINT, PREMISEID BIGINT, FinancialYear INT, monthid INT, strMonth VARCHAR(100), PAN VARCHAR(20), GSTIN VARCHAR(20), LEGALNAMEOFTHERAXPAYER VARCHAR(250), TRADEORCOMPANYNAME VARCHAR(250), NOTETYPE VARCHAR(100), DOCUMENTVALUE DECIMAL(18,2), REASONFORCREDIT VARCHAR(100))");
            Run("INSERT INTO gstdalc_t_2b.submit2b_part2 VALUES (1, 2, 2023, 8, '202308', 'AAAPA1234A', '27AAAPA1234A1Z5', 'Alpha', 'Alpha', 'D Debit Note', 100, NULL), " +
                "(1, 2, 2023, 8, '202308', 'BBBPB1234B', '27BBBPB1234B1Z5', 'Beta', 'Beta', 'D Debit Note', 50, NULL)");
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            DataSet ds = new PurchageRegisterMaster2B_DALC(app).Get2BDrCrlistForApprovalItems(1, 2, 2023, 8, 0, ref error, 1);

            Assert.Equal(2, ds.Tables["QGet2BSummarycrDrNote"].Rows.Count);
        }

        [Fact]
        public void VendorStatusCountsUnfiledRowsBeyondTheVendors()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_vendor");
            Run("CREATE TABLE gstdalc_t_vendor.B2B_Purchase_Register_Master (Premiseid BIGINT, AssesseeID BIGINT, Financialyear INT, FilePeriod VARCHAR(100))");
            Run("CREATE TABLE gstdalc_t_vendor.b2b_gstr2bmaster (Premiseid BIGINT, AssesseeID BIGINT, FinancialYear INT, Partytype INT, GSTIN VARCHAR(20))");
            Run("CREATE VIEW gstdalc_t_vendor.B2BGstr2bMaster AS SELECT * FROM gstdalc_t_vendor.b2b_gstr2bmaster");
            Run("CREATE TABLE gstdalc_t_vendor.GSTR2B_PurchaseRegisterMaster (Premiseid BIGINT, AssesseeID BIGINT, FinancialYear INT, IsGstr2BReconcilation CHAR(1))");
            Run("INSERT INTO gstdalc_t_vendor.B2B_Purchase_Register_Master VALUES (2, 1, 2023, '04|05'), (2, 1, 2023, '06|07'), (2, 1, 2023, '08|09')");
            Run("INSERT INTO gstdalc_t_vendor.b2b_gstr2bmaster VALUES (2, 1, 2023, 1, '27AABCA1234K1ZY')");
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            DataSet ds = new PurchageRegisterMaster2B_DALC(app).GetVendorStatusData(1, 2, 2023, ref error);

            Assert.Equal(2L, Convert.ToInt64(ds.Tables[0].Rows[0]["Scenario1Count"]));
        }

        [Fact]
        public void PartyListByPartyFindsANameWithAQuote_AndTheDuplicateCheckANameWithABackslash()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_party");
            Run("CREATE TABLE gstdalc_t_party.tms_gst_party (Assessee_Code BIGINT, Premise_Code BIGINT, Party_Name VARCHAR(100))");
            Run("INSERT INTO gstdalc_t_party.tms_gst_party VALUES (1, 2, 'O''Brien Traders'), (1, 2, 'Brien Traders')");
            WebtelException.WebtelException error = new WebtelException.WebtelException();

            DataSet ds = new PartyMaster_DALC(app).GetDataPartylistByParty(1, 2, "O'Brien Traders", "Party_Name", ref error);

            Assert.Equal(1, ds.Tables["QUERY"].Rows.Count);

            Run("CREATE TABLE gstdalc_t_party.party_master_child (PartyId BIGINT, GSTIN VARCHAR(20), PremiseId BIGINT, PartyName VARCHAR(100))");
            Run(@"INSERT INTO gstdalc_t_party.party_master_child VALUES (5, '1', 2, 'Sharma\\Sons')");
            Assert.True(new PartyMaster_DALC(app).IfPartyExist(1, 2, 9, @"Sharma\Sons", ref error));
        }

        [Fact]
        public void Anx2ApprovalListCountsHashMatchedInvoicesOf2017()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_anx2");
            Run("CREATE TABLE gstdalc_t_anx2.t_purchageregistermaster (RegisterMasterID INT, FromELDABEX VARCHAR(20), ToELDABEX VARCHAR(20), SupplierInvoiceID INT, SupplierInvoiceDate DATE, CGST INT, SGST INT, IGST INT, CESS INT, TotalInvoiceValue INT, SupplierInvoiceNumber VARCHAR(20), CalulatedHash VARCHAR(20), JsonHash VARCHAR(20), Premiseid INT, Fyear INT, `Month` INT, IsGSTR2ASupplierNT INT)");
            Run("CREATE TABLE gstdalc_t_anx2.t_filinvoicemaster LIKE gstdalc_t_anx2.t_purchageregistermaster");
            Run("CREATE TABLE gstdalc_t_anx2.t_asscommoninfo (AssesseeID INT, PremiseID INT)");
            Run("INSERT INTO gstdalc_t_anx2.t_filinvoicemaster (FromELDABEX, Premiseid, Fyear, SupplierInvoiceNumber, IsGSTR2ASupplierNT, JsonHash, CalulatedHash) VALUES ('1', 2, 2017, 'INV-1', 0, 'h', 'h')");
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            DataSet ds = new PurchageRegisterMaster_DALC(app).GetInvoicelistForApprovalANX2(1, 2, 2017, 5, 0, ref error);

            Assert.Equal(1L, Convert.ToInt64(ds.Tables["Query4"].Rows[0]["SuppornottoGST"]));
        }

        [Fact]
        public void SupplierTransactionsAreAskedForTheMonthGiven_JanuaryToJulyToo()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_2a");
            Run("CREATE PROCEDURE gstdalc_t_2a.USPGET2ATransactionDemoNew(IN total BIGINT, IN ej BIGINT, IN ent INT, IN pro INT, IN name INT, IN fg INT, IN sau VARCHAR(10)) SELECT pro AS MonthId");
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            DataSet may = new GST_2ATransactions_DALC(app).Get2ATransData(1, 2, 2024, 5, ReturnType.GSTR2A, ReturnModule.ADVANCE, ref error);
            DataSet october = new GST_2ATransactions_DALC(app).Get2ATransData(1, 2, 2024, 10, ReturnType.GSTR2A, ReturnModule.ADVANCE, ref error);

            Assert.Equal(5, Convert.ToInt32(may.Tables["@na"].Rows[0]["MonthId"]));
            Assert.Equal(10, Convert.ToInt32(october.Tables["@na"].Rows[0]["MonthId"]));
        }

        [Fact]
        public void InvalidDataCheckFindsAFlaggedLineOfGstr3BGstr4AndGstr2()
        {
            GSTApplicatationClass app = NewDatabase("gstdalc_t_ret");
            CreateShippedTables("gstdalc_t_ret", "document/node[starts-with(normalize-space(.), 'CREATE TABLE IF NOT EXISTS t_')]");
            Run("INSERT INTO gstdalc_t_ret.t_sales_tax_header (RegID, PremId, FY, MonthId) VALUES (1, 2, 2024, 5)");
            Run("INSERT INTO gstdalc_t_ret.t_sales_tax_ceess (RegID, PremId, FY, MonthId, GSTItemDescr, Itemdetails, TTC_AdvAmt, TTC_CessAmt) VALUES (1, 2, 2024, 5, 'Advance', '7', 100, 10)");
            Run("INSERT INTO gstdalc_t_ret.t_purchase_cdnur_header (RegID, PremId, FY, MonthId) VALUES (1, 2, 2024, 5)");
            Run("INSERT INTO gstdalc_t_ret.t_purchase_cdnana2_itemdetails (RegID, PremId, FY, MonthId, GSTItemDescr, Itemdetails, BasicTaxableValue) VALUES (1, 2, 2024, 5, 'Note', '8', 0)");
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();

            Assert.True(new GST_Returns_DALC(app).CheckInvalidData(1, 2, 2024, 5, ReturnType.GSTR3B, ref error));
            Assert.True(new GST_Returns_DALC(app).CheckInvalidData(1, 2, 2024, 5, ReturnType.GSTR4, ref error));

            Run("INSERT INTO gstdalc_t_ret.t_purchase_b2b_invoice_header (RegID, PremiseId, FY, MonthId) VALUES (1, 2, 2024, 5)");
            Run("INSERT INTO gstdalc_t_ret.t_purchase_b2b_itemvalue (RegID, PremiseId, FY, MonthId, GSTItemDescr, Itemdetails, BasicTaxableValue, CGSTRate, CGSTAmt, SGSTRate, SGSTAmt) VALUES (1, 2, 2024, 5, 'Goods', '9', 100, 0, 0, 0, 0)");
            DataSet flagged = null;
            Assert.True(new GST_Returns_DALC(app).CheckInvalidDataNew(1, 2, 2024, "5", ReturnType.GSTR2, ref error, ref flagged));
        }

        [Fact]
        public void AFailedSelectIsReportedOnTheCallersErrorObject()
        {
            NewDatabase("gstdalc_t_sel");
            Assert.True(clsMySQLDatabaseUtil.CreateMySQLConnection("gstdalc_t_sel"));
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil("gstdalc_t_sel");
            Assert.True(db.OpenConnection());
            WebtelException.WebtelException error = new WebtelException.WebtelException();

            db.GetDataSet(new MySqlCommand("select * from no_such_table"), error);
            db.CloseConnection();

            Assert.Equal("Exception when executing dalc", error.Message);
        }
    }
}
