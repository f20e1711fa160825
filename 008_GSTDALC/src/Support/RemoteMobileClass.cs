using System;
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The data-layer objects the GSTR-1 / GSTR-1A calls of GetRemotClassObject.OnlineGstr1Gstr2.cs work on, made on
    /// the caller's application object (its company database): the sale register and the e-commerce
    /// sale register.
    /// </summary>
    public static class RemoteMobileClass
    {
        public static DataBaseWrapper GetGSTApplication(GSTApplicatationClass app) { return new DataBaseWrapper(app); }

        public static EcomSaleRegisterMaster_DALC ComProgressReport(GSTApplicatationClass app) { return new EcomSaleRegisterMaster_DALC(app); }
    }

    /// <summary>
    /// The sale register (SaleRegisterMaster_DALC) together with the application object it was made on,
    /// so the report classes the GSTR-1 calls name can reach the same company database.
    /// </summary>
    public class DataBaseWrapper : SaleRegisterMaster_DALC
    {
        public DataBaseWrapper(GSTApplicatationClass app) : base(app)
        {
            Application = app;
        }

        public GSTApplicatationClass Application { get; private set; }

        /// <summary>
        /// The assessee and premise ids of the premise registered under the GSTIN (premise master, read
        /// by GST_PremiseMaster_DALC.GetPremiseDataByGSTIN: its AssesseeId, and its PremiseId or else its
        /// key Id). The ids stay as they were when no premise has that GSTIN.
        /// </summary>
        public void GetAssesseeAndPremiseId(string gstin, ref long assesseeId, ref long premiseId)
        {
            WebtelException.WebtelException error = new WebtelException.WebtelException();
            DataSet ds = new GST_PremiseMaster_DALC(Application).GetPremiseDataByGSTIN(gstin, ref error);
            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
                return;
            DataTable table = ds.Tables[0];
            DataRow row = table.Rows[0];
            if (table.Columns.Contains("AssesseeId") && row["AssesseeId"] != DBNull.Value)
                assesseeId = Convert.ToInt64(row["AssesseeId"]);
            string premiseKey = table.Columns.Contains("PremiseId") ? "PremiseId" : GSTEntity.EntityBaseNew.KeyName;
            if (table.Columns.Contains(premiseKey) && row[premiseKey] != DBNull.Value)
                premiseId = Convert.ToInt64(row[premiseKey]);
        }
    }
}
