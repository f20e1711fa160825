using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The GSTR-2 purchase-register copy (_Rep) that GST_2PurchaseRegister_Rep_BLL saves: masters in
    /// GST_2PurchaseRegisterMaster_Rep, their lines in GST_2ItemwisePurchaseRegister_Rep (joined on
    /// the parent key GST_2PurchaseRegisterMaster_RepId, as BaseDALC saves children). A month is
    /// the rows whose AssesseeId, PremiseId, Fyear and MonthId name it.
    /// </summary>
    public partial class GST_2PurchaseRegister_Rep_DALC : BaseDALC
    {
        private const string MasterTable = "GST_2PurchaseRegisterMaster_Rep";
        private const string ItemTable = "GST_2ItemwisePurchaseRegister_Rep";
        private const string MonthFilter = " where m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.MonthId = @month";

        public GST_2PurchaseRegister_Rep_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>The month's invoices (table GST_2PurchaseRegisterMaster_Rep) and their lines (table GST_2ItemwisePurchaseRegister_Rep).</summary>
        public DataSet GetInvoicelist(long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.ParameterisedQuery.Select(mdl_dbname,
                new List<string> { MasterTable, ItemTable },
                new List<string>
                {
                    "select m.* from " + MasterTable + " m" + MonthFilter + " order by m.Id",
                    "select i.* from " + ItemTable + " i inner join " + MasterTable + " m on i." + MasterTable + "Id = m.Id" + MonthFilter + " order by i." + MasterTable + "Id, i.Id"
                },
                ref webexception, "@assessee", AsseseeId, "@premise", Premiseid, "@fyear", Fyear, "@month", Monthid);
        }

        /// <summary>
        /// The month's purchase register as one report: each line with its invoice (table
        /// PurchaseRegister), and the number of invoices and lines (table Summary).
        /// </summary>
        public DataSet GetPurchaseSummary(long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.ParameterisedQuery.Select(mdl_dbname,
                new List<string> { "PurchaseRegister", "Summary" },
                new List<string>
                {
                    "select m.*, i.* from " + MasterTable + " m left join " + ItemTable + " i on i." + MasterTable + "Id = m.Id" + MonthFilter + " order by m.Id",
                    "select count(distinct m.Id) as InvoiceCount, count(i.Id) as LineCount from " + MasterTable + " m left join " + ItemTable + " i on i." + MasterTable + "Id = m.Id" + MonthFilter
                },
                ref webexception, "@assessee", AsseseeId, "@premise", Premiseid, "@fyear", Fyear, "@month", Monthid);
        }
    }
}
