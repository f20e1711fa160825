using System.Data;
using Xunit;

namespace GSTBLL.Tests
{
    /// <summary>
    /// The list reads of the filing-step, API-login, premium-user, import, ERP, transfer-log, report,
    /// e-mail and document families, over the program's channel: each answers with the rows put into its table.
    /// </summary>
    public partial class RemoteServerTests
    {
        [Fact]
        public void Filing_steps_read_the_periods_rows_joined_to_its_month()
        {
            OnTestDatabase("DELETE FROM TblGSTRFilingSteps");
            OnTestDatabase("DELETE FROM TblTranMonth");
            OnTestDatabase("INSERT INTO TblTranMonth (prmid, intmonth) VALUES (5, 8)");
            OnTestDatabase("INSERT INTO TblGSTRFilingSteps (lnkassesseeid, lnkpremiseid, intfinancialyear, lnktranmonthid, varreturntype, bitIsDeleted) VALUES (1, 2, 2020, 5, @name, 0), (1, 2, 2020, 5, 'GSTR4', 0), (1, 3, 2020, 5, @name, 0)", "GSTR1");
            BrasatiaException.BrasatiaException error = null;

            DataSet steps = Within(() => new GST_GSTRFilingSteps_BLL().GetGST_GSTFillingStep(1, 2, 5, 2020, "GSTR1", ref error));

            Assert.Equal(1, steps.Tables[0].Rows.Count);
            Assert.Equal("GSTR1", steps.Tables[0].Rows[0]["varreturntype"]);
        }

        [Fact]
        public void API_logins_of_the_premise()
        {
            OnTestDatabase("DELETE FROM Gst_API_Login_Master");
            OnTestDatabase("INSERT INTO Gst_API_Login_Master (USERNAME, ASSESSEEID, PREMISEID) VALUES (@name, 1, 2), ('other', 1, 3)", "api.user");
            BrasatiaException.BrasatiaException error;

            DataSet logins = Within(() => new GST_APILOGINMASTER_BLL().GetEWAYApiLoginMasterById(1, 2, 0, out error));

            Assert.Equal(1, logins.Tables[0].Rows.Count);
            Assert.Equal("api.user", logins.Tables[0].Rows[0]["USERNAME"]);
        }

        [Fact]
        public void Premium_user_permissions_read_the_users_rows()
        {
            OnTestDatabase("DELETE FROM tbl_managepremiumusers");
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
            OnTestDatabase("INSERT INTO GST_TallyImportSettingMas (AssesseeId, PremiseId, Fyear) VALUES (1, 2, 2020), (1, 3, 2020)");
            BrasatiaException.BrasatiaException error;

            DataSet settings = Within(() => new GST_ImportFromTally_BLL().GetImportFromTallyData(1, 2, out error));

            Assert.Equal(1, settings.Tables[0].Rows.Count);
        }

        [Fact]
        public void ERP_companies_of_the_premise()
        {
            OnTestDatabase("DELETE FROM GST_ErpCompany");
            OnTestDatabase("INSERT INTO GST_ErpCompany (COMPANY_ID, PREMISE_ID, COMPANY_NAME) VALUES (1, 2, @name), (3, 4, 'other')", "erp one");
            WebtelException.WebtelException error;

            DataSet companies = Within(() => new GST_ErpCompany_BLL().GetAllErpCompanyListByPremiseID(2, out error));

            Assert.Equal(1, companies.Tables[0].Rows.Count);
            Assert.Equal("erp one", companies.Tables[0].Rows[0]["COMPANY_NAME"]);
        }

        [Fact]
        public void Transfer_log_reads_every_entry()
        {
            OnTestDatabase("DELETE FROM GST_TransferLog");
            OnTestDatabase("INSERT INTO GST_TransferLog (Remarks) VALUES (@name), ('second')", "first");
            WebtelException.WebtelException error;

            DataSet log = Within(() => new GST_TransferLog_BLL().GetTransferLogData(out error));

            Assert.Equal(2, log.Tables[0].Rows.Count);
        }

        [Fact]
        public void Party_wise_report_of_the_year()
        {
            OnTestDatabase("DELETE FROM Gst_PartyWiseReport");
            OnTestDatabase("INSERT INTO Gst_PartyWiseReport (fk_assesseeid, fk_premiseid, FinanacialYear) VALUES (1, 2, 2020), (1, 2, 2021)");
            BrasatiaException.BrasatiaException error;

            DataSet report = Within(() => new GST_PartyWiseReport_BLL().GetCurrentMonthData(1, 2, 2020, out error));

            Assert.Equal(1, report.Tables[0].Rows.Count);
        }

        [Fact]
        public void Email_design_reads_the_templates_attachment()
        {
            OnTestDatabase("DELETE FROM GST_DLL_EmailDesign");
            OnTestDatabase("INSERT INTO GST_DLL_EmailDesign (COMPANY_BRAND_ID, ED_TEMPLATE_ID, DESIGN_ATTACHMENT_BLOB) VALUES (4, 4, @name), (5, 5, 'other')", "design");
            WebtelException.WebtelException error = null;

            DataSet design = Within(() => new GST_EmailDesign_BLL().Get_EmailDoc(4, ref error));

            Assert.Equal(1, design.Tables[0].Rows.Count);
            Assert.Equal("design", System.Text.Encoding.UTF8.GetString((byte[])design.Tables[0].Rows[0]["DESIGN_ATTACHMENT_BLOB"]));
        }

        [Fact]
        public void Uploaded_documents_of_the_year()
        {
            OnTestDatabase("DELETE FROM GST_UploadDocuments");
            OnTestDatabase("INSERT INTO GST_UploadDocuments (AssesseeId, PremiseId, Fyear, FileName) VALUES (1, 2, 2020, @name), (1, 2, 2021, 'b.pdf')", "a.pdf");
            BrasatiaException.BrasatiaException error;

            DataSet documents = Within(() => new GST_UploadDocuments_BLL().GetCurrentYearData(1, 2, 2020, out error));

            Assert.Equal(1, documents.Tables[0].Rows.Count);
            Assert.Equal("a.pdf", documents.Tables[0].Rows[0]["FileName"]);
        }
    }
}
