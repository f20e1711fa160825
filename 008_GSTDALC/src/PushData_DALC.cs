using System;
using System.Collections.Generic;
using System.Data;
using System.Text.RegularExpressions;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The data the push of masters, registers and notes (003's GST_PushData_BLL) saves and reads:
    /// the pushed rows are entity lists saved as the other registers are (InsertNew, each row in
    /// its entity's table, the new id in ReturnValue); the reads take the organisation (assessee)
    /// and premise ids, the financial year and the month as parameters over the entities' tables
    /// (GST_PremiseMaster, GST_DebitCreditNoteMaster, GST_2purchaseregistermaster).
    /// </summary>
    public class PushData_DALC : BaseDALC
    {
        private readonly GSTApplicatationClass app;

        public PushData_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            app = obj_GSTApplicatationClass;
        }

        /// <summary>Saves the pushed rows (parents, then their children); the last new id is in ReturnValue.</summary>
        public bool SaveEntities(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>The organisation and premise registered under the GSTIN (AssesseeId, PremiseId, PremiseName).</summary>
        public DataSet GetCompanyByGSTIN(string gstin, ref WebtelException.WebtelException webexception)
        {
            MySqlCommand cmd = new MySqlCommand();
            cmd.Parameters.AddWithValue("@gstin", (gstin ?? string.Empty).Trim());
            return Read(cmd, "select AssesseeId, PremiseId, PremiseName from GST_PremiseMaster where PremiseGstinNo = @gstin", "CompanyDetail", ref webexception);
        }

        /// <summary>
        /// The premise of the organisation, as the period row a sale push uploads under: one row
        /// (fmonthid = the month) when the organisation and premise exist.
        /// </summary>
        public DataSet GetSaleRegisterDetail(long companyId, long premiseId, int fyear, int monthId, ref WebtelException.WebtelException webexception)
        {
            MySqlCommand cmd = new MySqlCommand();
            cmd.Parameters.AddWithValue("@assessee", companyId);
            cmd.Parameters.AddWithValue("@premise", premiseId);
            cmd.Parameters.AddWithValue("@fyear", fyear);
            cmd.Parameters.AddWithValue("@month", monthId);
            return Read(cmd, "select @month as fmonthid, @fyear as ffinyear from GST_PremiseMaster where AssesseeId = @assessee and PremiseId = @premise", "SaleRegisterDetail", ref webexception);
        }

        /// <summary>The debit/credit notes already saved for the period (fkcode = note number, legalRefNo = note type, updateflag = the row's id).</summary>
        public DataSet GetDebitCreditTransaction(long companyId, long premiseId, int fyear, int monthId, ref WebtelException.WebtelException webexception)
        {
            MySqlCommand cmd = new MySqlCommand();
            cmd.Parameters.AddWithValue("@assessee", companyId);
            cmd.Parameters.AddWithValue("@premise", premiseId);
            cmd.Parameters.AddWithValue("@fyear", fyear);
            cmd.Parameters.AddWithValue("@month", monthId);
            return Read(cmd, "select debitcreditno as fkcode, notetype as legalRefNo, Id as updateflag from GST_DebitCreditNoteMaster where fkcompanydetails = @assessee and endperiod = @premise and fyear = @fyear and monthid = @month", "DebitCreditTransaction", ref webexception);
        }

        /// <summary>The purchase registers of the party in the period (SaveHandler = the register's id).</summary>
        public DataSet GetPurchaseRegisterOfParty(long companyId, long premiseId, int fyear, int monthId, string partyGstin, long partyId, ref WebtelException.WebtelException webexception)
        {
            MySqlCommand cmd = new MySqlCommand();
            cmd.Parameters.AddWithValue("@assessee", companyId);
            cmd.Parameters.AddWithValue("@premise", premiseId);
            cmd.Parameters.AddWithValue("@fyear", fyear);
            cmd.Parameters.AddWithValue("@month", monthId);
            cmd.Parameters.AddWithValue("@gstin", partyGstin ?? string.Empty);
            cmd.Parameters.AddWithValue("@party", partyId);
            return Read(cmd, "select Id as SaveHandler from GST_2purchaseregistermaster where CompanyId = @assessee and PeriodTo = @premise and FinancialYear = @fyear and MonthId = @month and Party_GSTIN = @gstin and PartyId = @party", "PurchaseRegister", ref webexception);
        }

        /// <summary>The number of rows of the table, -1 when the database has no such table.</summary>
        public long GetTableRowCount(string tableName)
        {
            if (tableName == null || !Regex.IsMatch(tableName, "^[A-Za-z0-9_]+$"))
                return -1;
            if (!clscustomValidation.CompDetails(app.ToString()))
                return -1;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(app.ToString());
            long count = -1;
            if (db.OpenConnection())
            {
                try
                {
                    MySqlCommand exists = new MySqlCommand("select count(*) from information_schema.tables where table_schema = database() and table_name = @table");
                    exists.Parameters.AddWithValue("@table", tableName);
                    if (Convert.ToInt64(db.ExecuteScalar(exists)) > 0)
                        count = Convert.ToInt64(db.ExecuteScalar(new MySqlCommand("select count(*) from `" + tableName + "`")));
                }
                finally
                {
                    db.CloseConnection();
                }
            }
            return count;
        }

        private DataSet Read(MySqlCommand cmd, string query, string tableName, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet ds = new DataSet();
            try
            {
                if (!clscustomValidation.CompDetails(app.ToString()))
                    return ds;
                clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(app.ToString());
                if (db.OpenConnection())
                {
                    ds = db.GetDataSet(cmd, new List<string> { query }, new List<string> { tableName });
                    db.CloseConnection();
                }
                e.RowCount = ds.Tables.Count > 0 ? ds.Tables[0].Rows.Count : 0;
            }
            catch (Exception ex)
            {
                e.IsError = true;
                e.ErrorMessage = ex.Message;
                DalcLog.Error(e, ex.ToString());
            }
            webexception = e;
            return ds;
        }

        /// <summary>
        /// Called on the client with the remote server object: the purchase registers of the party
        /// in the period (GetRemotClassObject.PushData_DALC_PushDataSet).
        /// </summary>
        public static DataSet PushDataSet(GetRemotClassObject remoteClient, long companyId, long premiseId, int fyear, int monthId, string partyGstin, long partyId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.PushData_DALC_PushDataSet(companyId, premiseId, fyear, monthId, partyGstin, partyId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
