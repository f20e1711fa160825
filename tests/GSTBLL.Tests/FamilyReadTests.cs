/*
 * Each test empties one table with OnTestDatabase and inserts a matching row together with rows
 * that differ in one key, such as premise, vertical, year, month, user, template or return type.
 * It then runs one business-class read inside Within and checks the row count and a column value.
 * The mismatched rows make a count of one show that the read filters on that key. Deleting first
 * keeps a test from counting rows another test left behind. OnTestDatabase binds @p0 to its extra
 * argument.
 */
using System.Data;
using Xunit;

namespace GSTBLL.Tests
{
    /// <summary>
    /// One list read per family (masters, returns, challans, filing steps, API logins, premium users, imports,
    /// ERP companies, transfer log, reports, e-mail designs, documents): rows put into the family's table by
    /// hand on the organisation database the server's start-up made, read back through the family's
    /// business class over the program's channel.
    /// </summary>
    public partial class RemoteServerTests
    {
        [Fact]
        public void Company_list_and_PAN_check_read_the_company_master()
        {
            OnTestDatabase("DELETE FROM GST_CompanyMaster");
            // Both companies are read back, so the list has no filter. The PAN check finds the
            // first company's PAN but not an absent one.
            OnTestDatabase("INSERT INTO GST_CompanyMaster (CompanyName, PanNo) VALUES (@p0, 'ABCDE1234F'), ('Other', 'PQRST6789K')", "Asha Traders");
            WebtelException.WebtelException error;
            GST_CompanyList_BLL companies = new GST_CompanyList_BLL();

            Assert.Equal(2, Within(() => companies.GetAssesseeList(out error)).Rows.Count);
            Assert.True(Within(() => companies.IsPanExist("ABCDE1234F", out error)));
            Assert.False(Within(() => companies.IsPanExist("ZZZZZ0000Z", out error)));
        }

        [Fact]
        public void KMP_list_of_an_assessee_reads_the_KMP_table()
        {
            OnTestDatabase("DELETE FROM GST_KMP");
            // Assessee 4 gets director in the Operation table. The row second, with assesseeid 0
            // and typeid2 4, shows up in Operation2, so that table matches on typeid2.
            OnTestDatabase("INSERT INTO GST_KMP (assesseeid, typeid2, Name) VALUES (4, 0, @p0), (5, 0, 'other'), (0, 4, 'second')", "director");
            // error starts as null because a ref argument must be assigned before the call, while
            // out arguments in other tests need no value.
            BrasatiaException.BrasatiaException error = null;

            DataSet kmp = Within(() => new GST_KMP_BLL().GetKMPDataByAssesseeId(4, ref error));

            Assert.Equal("director", kmp.Tables["Operation"].Rows[0]["Name"]);
            Assert.Equal("second", kmp.Tables["Operation2"].Rows[0]["Name"]);
        }

        [Fact]
        public void Bank_list_reads_the_bank_master()
        {
            OnTestDatabase("DELETE FROM GST_Bank_Master");
            // Both rows are for assessee 3, one under premise 4 and one under premise 5. Reading
            // assessee 3 and premise 4 must return only the first row.
            OnTestDatabase("INSERT INTO GST_Bank_Master (ID, ASSESSEEID, PREMISEID, BANKNAME) VALUES (0, 3, 4, @p0), (0, 3, 5, 'other')", "State Bank");
            BrasatiaException.BrasatiaException error = null;

            DataSet banks = Within(() => new GST_BankMaster_BLL().GetBankMasterData(3, 4, ref error));

            Assert.Equal("State Bank", banks.Tables[0].Rows[0]["BANKNAME"]);
            Assert.Equal(1, banks.Tables[0].Rows.Count);
        }

        [Fact]
        public void Business_place_list_reads_the_verticals_places()
        {
            OnTestDatabase("DELETE FROM BusinessPlace");
            // The rows are for verticals 6 and 7. The read returns them in a table named @Filter,
            // which holds only the vertical-6 row.
            OnTestDatabase("INSERT INTO BusinessPlace (BusinessPlace_Name, BusinessPlace_IsAlloted, BusinessPlace_IsCurrent, BusinessVertical_Id) VALUES (@p0, 1, 1, 6), ('elsewhere', 1, 1, 7)", "Pune");
            BrasatiaException.BrasatiaException error;

            DataSet places = Within(() => new GST_BusinessPlace_BLL().GetAllBusinessPlaceList(6, out error));

            Assert.Equal("Pune", places.Tables["@Filter"].Rows[0]["BusinessPlace_Name"]);
            Assert.Equal(1, places.Tables["@Filter"].Rows.Count);
        }

        [Fact]
        public void Transporter_list_reads_the_premises_transporters()
        {
            OnTestDatabase("DELETE FROM GST_TBTransporterMaster");
            // Premises 4 and 5 under assessee 3; only the premise-4 transporter comes back.
            OnTestDatabase("INSERT INTO GST_TBTransporterMaster (TransporterName, AssesseeId, PremiseId) VALUES (@p0, 3, 4), ('other', 3, 5)", "Fast Lorries");
            BrasatiaException.BrasatiaException error;

            DataSet transporters = Within(() => new gst_TransporterMaster_BLL().GetDataTransportMaster(3, 4, out error));

            Assert.Equal("Fast Lorries", transporters.Tables[0].Rows[0]["TransporterName"]);
            Assert.Equal(1, transporters.Tables[0].Rows.Count);
        }

        [Fact]
        public void GSTR1_summary_counts_the_months_sales_headers()
        {
            OnTestDatabase("DELETE FROM t_sales_b2b_invoice_header");
            OnTestDatabase("DELETE FROM t_sales_b2cs_header");
            // The B2B headers are month 5 not amended, month 5 amended and month 6. The B2CS table
            // names its premise column PremId, not PremiseId.
            OnTestDatabase("INSERT INTO t_sales_b2b_invoice_header (RegID, PremiseId, FY, MonthId, B2B_IsAmended) VALUES (3, 4, 2024, 5, 'N'), (3, 4, 2024, 5, 'Y'), (3, 4, 2024, 6, 'N')");
            OnTestDatabase("INSERT INTO t_sales_b2cs_header (RegID, PremId, FY, MonthId) VALUES (3, 4, 2024, 5), (3, 4, 2024, 5)");
            BrasatiaException.BrasatiaException error;

            DataSet summary = Within(() => new Gst_Returns_BLL().GetGSTR1Summary(3, 4, 2024, 5, out error));

            Assert.Equal(1, summary.Tables["IN"].Rows.Count);
            Assert.Equal(2, summary.Tables["INAmend"].Rows.Count);
            // The counts come back as long. A B2B count of 1 means only the non-amended month-5
            // header is counted, and a B2CS count of 2 covers both month-5 rows.
            Assert.Equal(1L, summary.Tables["selectB2BInvoiche"].Rows[0][0]);
            Assert.Equal(2L, summary.Tables["selectB2CSHeader"].Rows[0][0]);
        }

        [Fact]
        public void Challan_list_reads_the_months_challans_and_their_tax_paid()
        {
            OnTestDatabase("DELETE FROM gst_challantaxpaid");
            OnTestDatabase("DELETE FROM GST_Challan");
            // The value OnTestDatabase returns for this insert becomes the tax-paid row's
            // challanId below. The month-6 challan must stay out of the list.
            long challan = OnTestDatabase("INSERT INTO GST_Challan (AsseseeId, PremiseId, Fyear, MonthId, ChallanNo) VALUES (3, 4, 2024, 5, 'C-5')");
            OnTestDatabase("INSERT INTO GST_Challan (AsseseeId, PremiseId, Fyear, MonthId, ChallanNo) VALUES (3, 4, 2024, 6, 'C-6')");
            OnTestDatabase("INSERT INTO gst_challantaxpaid (challanId, TaxHead) VALUES (@p0, 'IGST')", challan);
            WebtelException.WebtelException error = null;

            DataSet challans = Within(() => new GST_Challan_BLL().GetChallanList(3, 4, 2024, 5, ref error));

            Assert.Equal("C-5", challans.Tables["gst_challan"].Rows[0]["ChallanNo"]);
            Assert.Equal(1, challans.Tables["gst_challan"].Rows.Count);
            Assert.Equal("IGST", challans.Tables["gst_challantaxpaid"].Rows[0]["TaxHead"]);
        }

        [Fact]
        public void CMP08_read_answers_the_premises_latest_statement_of_the_year()
        {
            OnTestDatabase("DELETE FROM gstrt_cmp08");
            // Premise 4 has months 3 and 6, with the later CreatedDate on month 6. Premise 5's
            // month 9 has the latest date of all but belongs to another premise.
            OnTestDatabase("INSERT INTO gstrt_cmp08 (PremiseId, FYear, MonthId, CreatedDate) VALUES (4, 2024, 3, '2024-07-01'), (4, 2024, 6, '2024-10-01'), (5, 2024, 9, '2025-01-01')");
            WebtelException.WebtelException error;

            DataSet cmp08 = Within(() => new GST_CMP08_BLL().GetGST_CMP08(3, 4, 6, 2024, out error));

            // Rows[0] is month 6, the premise-4 statement with the later CreatedDate; the boxed
            // int is compared with 6.
            Assert.Equal(6, cmp08.Tables[0].Rows[0]["MonthId"]);
        }

        [Fact]
        public void Filing_steps_read_the_periods_rows_joined_to_its_month()
        {
            OnTestDatabase("DELETE FROM TblGSTRFilingSteps");
            OnTestDatabase("DELETE FROM TblTranMonth");
            // This month row has prmid 5. The filing steps link to it through lnktranmonthid 5,
            // which is also the month argument the read gets.
            OnTestDatabase("INSERT INTO TblTranMonth (prmid, intmonth) VALUES (5, 8)");
            // There are three steps: premise 2 GSTR1, premise 2 GSTR4 and premise 3 GSTR1. Only
            // the first matches both premise 2 and GSTR1.
            OnTestDatabase("INSERT INTO TblGSTRFilingSteps (lnkassesseeid, lnkpremiseid, intfinancialyear, lnktranmonthid, varreturntype, bitIsDeleted) VALUES (1, 2, 2020, 5, @p0, 0), (1, 2, 2020, 5, 'GSTR4', 0), (1, 3, 2020, 5, @p0, 0)", "GSTR1");
            BrasatiaException.BrasatiaException error = null;

            DataSet steps = Within(() => new GST_GSTRFilingSteps_BLL().GetGST_GSTFillingStep(1, 2, 5, 2020, "GSTR1", ref error));

            Assert.Equal(1, steps.Tables[0].Rows.Count);
            Assert.Equal("GSTR1", steps.Tables[0].Rows[0]["varreturntype"]);
        }

        [Fact]
        public void API_logins_of_the_premise()
        {
            OnTestDatabase("DELETE FROM Gst_API_Login_Master");
            // Premises 2 and 3 under assessee 1; the read's third argument is 0.
            OnTestDatabase("INSERT INTO Gst_API_Login_Master (USERNAME, ASSESSEEID, PREMISEID) VALUES (@p0, 1, 2), ('other', 1, 3)", "api.user");
            BrasatiaException.BrasatiaException error;

            DataSet logins = Within(() => new GST_APILOGINMASTER_BLL().GetEWAYApiLoginMasterById(1, 2, 0, out error));

            Assert.Equal(1, logins.Tables[0].Rows.Count);
            Assert.Equal("api.user", logins.Tables[0].Rows[0]["USERNAME"]);
        }

        [Fact]
        public void Premium_user_permissions_read_the_users_rows()
        {
            OnTestDatabase("DELETE FROM tbl_managepremiumusers");
            // Users 7 and 8. The value is converted with Convert.ToInt64, so the check holds
            // whatever integer type the column comes back as.
            OnTestDatabase("INSERT INTO tbl_managepremiumusers (fk_userid, wgst) VALUES (7, 1), (8, 0)");
            BrasatiaException.BrasatiaException error = null;

            DataSet permissions = Within(() => new GST_ManagePremiumUser_BLL().LoadUserPermission(7, ref error));

            Assert.Equal(1, permissions.Tables[0].Rows.Count);
            Assert.Equal(7L, System.Convert.ToInt64(permissions.Tables[0].Rows[0]["fk_userid"]));
        }

        [Fact]
        public void Tally_import_settings_of_the_premise()
        {
            OnTestDatabase("DELETE FROM GST_TallyImportSettingMas");
            // Premises 2 and 3 for the same assessee and year; only premise 2's row comes back.
            OnTestDatabase("INSERT INTO GST_TallyImportSettingMas (AssesseeId, PremiseId, Fyear) VALUES (1, 2, 2020), (1, 3, 2020)");
            BrasatiaException.BrasatiaException error;

            DataSet settings = Within(() => new GST_ImportFromTally_BLL().GetImportFromTallyData(1, 2, out error));

            Assert.Equal(1, settings.Tables[0].Rows.Count);
        }

        [Fact]
        public void ERP_companies_of_the_premise()
        {
            OnTestDatabase("DELETE FROM GST_ErpCompany");
            // Premise 2 against premise 4, each with its own company.
            OnTestDatabase("INSERT INTO GST_ErpCompany (COMPANY_ID, PREMISE_ID, COMPANY_NAME) VALUES (1, 2, @p0), (3, 4, 'other')", "erp one");
            WebtelException.WebtelException error;

            DataSet companies = Within(() => new GST_ErpCompany_BLL().GetAllErpCompanyListByPremiseID(2, out error));

            Assert.Equal(1, companies.Tables[0].Rows.Count);
            Assert.Equal("erp one", companies.Tables[0].Rows[0]["COMPANY_NAME"]);
        }

        [Fact]
        public void Transfer_log_reads_every_entry()
        {
            OnTestDatabase("DELETE FROM GST_TransferLog");
            // There is no key to filter on, so both entries come back.
            OnTestDatabase("INSERT INTO GST_TransferLog (Remarks) VALUES (@p0), ('second')", "first");
            WebtelException.WebtelException error;

            DataSet log = Within(() => new GST_TransferLog_BLL().GetTransferLogData(out error));

            Assert.Equal(2, log.Tables[0].Rows.Count);
        }

        [Fact]
        public void Party_wise_report_of_the_year()
        {
            OnTestDatabase("DELETE FROM Gst_PartyWiseReport");
            // Years 2020 and 2021 for the same premise; reading 2020 gives one row.
            OnTestDatabase("INSERT INTO Gst_PartyWiseReport (fk_assesseeid, fk_premiseid, FinanacialYear) VALUES (1, 2, 2020), (1, 2, 2021)");
            BrasatiaException.BrasatiaException error;

            DataSet report = Within(() => new GST_PartyWiseReport_BLL().GetCurrentMonthData(1, 2, 2020, out error));

            Assert.Equal(1, report.Tables[0].Rows.Count);
        }

        [Fact]
        public void Email_design_reads_the_templates_attachment()
        {
            OnTestDatabase("DELETE FROM GST_DLL_EmailDesign");
            // The blob is inserted from the string parameter design, comes back as a byte array
            // and is decoded here as UTF-8. The brand-and-template-5 row stays out.
            OnTestDatabase("INSERT INTO GST_DLL_EmailDesign (COMPANY_BRAND_ID, ED_TEMPLATE_ID, DESIGN_ATTACHMENT_BLOB) VALUES (4, 4, @p0), (5, 5, 'other')", "design");
            WebtelException.WebtelException error = null;

            DataSet design = Within(() => new GST_EmailDesign_BLL().Get_EmailDoc(4, ref error));

            Assert.Equal(1, design.Tables[0].Rows.Count);
            Assert.Equal("design", System.Text.Encoding.UTF8.GetString((byte[])design.Tables[0].Rows[0]["DESIGN_ATTACHMENT_BLOB"]));
        }

        [Fact]
        public void Uploaded_documents_of_the_year()
        {
            OnTestDatabase("DELETE FROM GST_UploadDocuments");
            // Years 2020 and 2021; only a.pdf belongs to 2020.
            OnTestDatabase("INSERT INTO GST_UploadDocuments (AssesseeId, PremiseId, Fyear, FileName) VALUES (1, 2, 2020, @p0), (1, 2, 2021, 'b.pdf')", "a.pdf");
            BrasatiaException.BrasatiaException error;

            DataSet documents = Within(() => new GST_UploadDocuments_BLL().GetCurrentYearData(1, 2, 2020, out error));

            Assert.Equal(1, documents.Tables[0].Rows.Count);
            Assert.Equal("a.pdf", documents.Tables[0].Rows[0]["FileName"]);
        }
    }
}
