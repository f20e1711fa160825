using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace GSTBLL.Tests
{
    /// <summary>
    /// The reads, deletes and saves the business classes run on rows of the client database: rows are put
    /// in by hand (the entity inserts stop at the hidden strings of BaseDALC's write path).
    /// </summary>
    public partial class RemoteServerTests
    {
        /// <summary>The "Fyear/MonthId" of each row, in order.</summary>
        static string Periods(DataSet ds)
        {
            Assert.NotNull(ds);
            Assert.Equal(1, ds.Tables.Count);
            string periods = "";
            foreach (DataRow row in ds.Tables[0].Rows)
                periods += (periods.Length > 0 ? " " : "") + row["Fyear"] + (ds.Tables[0].Columns.Contains("MonthId") ? "/" + row["MonthId"] : "");
            return periods;
        }

        [Fact]
        public void Sale_invoice_delete_stops_with_the_invoices_child_and_reference_rows_gone_and_the_invoice_kept()
        {
            long invoice = OnTestDatabase("insert into GST_SaleRegisterMaster (VoucherNo) values ('S-1')");
            long other = OnTestDatabase("insert into GST_SaleRegisterMaster (VoucherNo) values ('S-2')");
            foreach (string table in new[] { "GST_ChallanInvoice", "GST_CreditNotes", "GST_DebitNotes", "GST_ReferenceChallan" })
            {
                OnTestDatabase("insert into " + table + " (SaleRegisterMasterId) values (@p0)", invoice);
                OnTestDatabase("insert into " + table + " (SaleRegisterMasterId) values (@p0)", other);
            }

            // DeleteSaleRegister deletes the child records, then stops at fnDeleteAllELDABEXInvoices (not part of
            // this source) and shows the error, which is closed as it opens; its own delete of the invoice is not reached.
            BrasatiaException.BrasatiaException error = null;
            Assert.False(Within(() => ClosingMessages(() => new GST_SaleRegisterMaster_BLL().DeleteSaleRegister(invoice, out error))));

            foreach (string table in new[] { "GST_ChallanInvoice", "GST_CreditNotes", "GST_DebitNotes", "GST_ReferenceChallan" })
            {
                Assert.Equal(0, Count(table, "SaleRegisterMasterId = @p0", invoice));
                Assert.Equal(1, Count(table, "SaleRegisterMasterId = @p0", other));
            }
            Assert.Equal(1, Count("GST_SaleRegisterMaster", "Id = @p0", invoice));
            Assert.Equal(1, Count("GST_SaleRegisterMaster", "Id = @p0", other));
        }

        /// <summary>Makes the call with the message boxes it opens closed as they open.</summary>
        static T ClosingMessages<T>(Func<T> call)
        {
            Application.Idle += CloseMessages;
            try
            {
                return call();
            }
            finally
            {
                Application.Idle -= CloseMessages;
            }
        }

        /// <summary>Closes the message boxes that are open (the error a stopped business call shows).</summary>
        static void CloseMessages(object sender, EventArgs e)
        {
            foreach (Form message in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                message.BeginInvoke(new MethodInvoker(message.Close));
        }

        [Fact]
        public void Period_reads_answer_the_rows_of_the_assessees_premise_and_period()
        {
            long assessee = DateTime.Now.Ticks % 1000000000;
            foreach (int[] period in new[] { new[] { 2024, 4 }, new[] { 2024, 11 }, new[] { 2024, 2 }, new[] { 2024, 3 }, new[] { 2023, 11 } })
            {
                OnTestDatabase("insert into GST_PurchaseIMPG (AssesseeId, PremiseId, Fyear, MonthId) values (@p0, 7, @p1, @p2)", assessee, period[0], period[1]);
                OnTestDatabase("insert into GST_TdsTcs2x (AssesseeId, PremiseId, Fyear, MonthId) values (@p0, 7, @p1, @p2)", assessee, period[0], period[1]);
            }
            OnTestDatabase("insert into GST_PurchaseIMPG (AssesseeId, PremiseId, Fyear, MonthId) values (@p0, 8, 2024, 11)", assessee);
            OnTestDatabase("insert into GST_ManageReturnProfile (AssesseeId, PremiseId, Fyear) values (@p0, 7, 2024)", assessee);
            OnTestDatabase("insert into GST_ManageReturnProfile (AssesseeId, PremiseId, Fyear) values (@p0, 7, 2023)", assessee);

            BrasatiaException.BrasatiaException error = null;
            WebtelException.WebtelException failure;
            GST_PurchaseIMPG_BLL impg = new GST_PurchaseIMPG_BLL();
            Assert.Equal("2024/11", Periods(Within(() => impg.GetDataPurchageImpg(assessee, 7, 2024, 11, ref error))));
            Assert.Equal("2024/4 2024/11 2024/2 2024/3", Periods(Within(() => impg.GetDataPurchageImpgList(assessee, 7, 2024, 0, ref error))));
            // The financial year runs April to March: October to February takes November and February.
            Assert.Equal("2024/11 2024/2", Periods(Within(() => impg.GetDataPurchageImpgAnnually(assessee, 7, 2024, 10, 2, ref error))));
            Assert.Equal("2024/11", Periods(Within(() => new GST_TdsTcs2x_BLL().GetCurrentMonthData(assessee, 7, 2024, 11, out failure))));
            Assert.Equal("2024", Periods(Within(() => new GST_ManageReturnProfile_BLL().GetData_ManageReturnProfile(assessee, 7, 2024, out error))));
        }

        [Fact]
        public void Signatory_list_reads_again_on_the_same_object()
        {
            long assessee = DateTime.Now.Ticks % 1000000000;
            OnTestDatabase("insert into GST_AuthorisedSignatory (ASSESSEEID, PREMISEID, KMP_ID) values (@p0, 7, 1)", assessee);
            OnTestDatabase("insert into GST_AuthorisedSignatory (ASSESSEEID, PREMISEID, KMP_ID) values (@p0, 8, 2)", assessee);
            BrasatiaException.BrasatiaException error = null;
            GST_AuthorisedSignatory_BLL signatories = new GST_AuthorisedSignatory_BLL();

            Assert.Equal(1, Within(() => signatories.GetDataGST_AuthorisedSignatoryList(assessee, 7, ref error)).Tables[0].Rows.Count);
            DataSet second = Within(() => signatories.GetDataGST_AuthorisedSignatoryList(assessee, 8, ref error));
            Assert.Equal(2L, Convert.ToInt64(second.Tables[0].Rows.Cast<DataRow>().Single()["KMP_ID"]));
        }

        [Fact]
        public void ERP_company_save_that_the_server_does_not_make_answers_false()
        {
            GST_ErpCompany_BLL companies = new GST_ErpCompany_BLL();
            companies.AddDataToErpCompany_List();
            WebtelException.WebtelException failure;

            // The server's entity save stops at BaseDALC's write path (hidden strings); the client shows the
            // error, which is closed as it opens.
            Assert.False(Within(() => ClosingMessages(() => companies.Insert(out failure))));
        }

        [Fact]
        public void Challan_tax_paid_delete_removes_that_row()
        {
            long paid = OnTestDatabase("insert into gst_challantaxpaid (challanId) values (1)");
            long kept = OnTestDatabase("insert into gst_challantaxpaid (challanId) values (1)");
            WebtelException.WebtelException failure;

            Assert.True(Within(() => new GST_ChallanTaxPaid_BLL().Delete(paid.ToString(), out failure)));

            Assert.Equal(0, Count("GST_ChallanTaxPaid", "ChallanTaxPaid_Id = @p0", paid));
            Assert.Equal(1, Count("GST_ChallanTaxPaid", "ChallanTaxPaid_Id = @p0", kept));
        }

        [Fact]
        public void Saved_user_permission_answers_true_for_a_new_and_an_updated_row()
        {
            int user = (int)(DateTime.Now.Ticks % 1000000000);
            BrasatiaException.BrasatiaException error = null;
            GST_ManagePremiumUser_BLL users = new GST_ManagePremiumUser_BLL();

            Assert.True(Within(() => users.SaveUserPermission(0, 1, 0, 1, user, ref error)));
            Assert.Equal(1, Count("tbl_managepremiumusers", "fk_userid = @p0 and wgst = 1 and eway = 0 and staging = 1", user));

            long id = Run("select pk_modid from tbl_managepremiumusers where fk_userid = @p0", new object[] { user }, command => Convert.ToInt64(command.ExecuteScalar()));
            Assert.True(Within(() => users.SaveUserPermission((int)id, 0, 1, 0, user, ref error)));
            Assert.Equal(1, Count("tbl_managepremiumusers", "pk_modid = @p0 and wgst = 0 and eway = 1 and staging = 0", id));
        }
    }
}
