/*
 * Reads and deletes purchase register records through stored procedures for a party, an invoice,
 * or a period. Each query method fills lstQuery with named Exec statements, hands it with this
 * instance to mobjCommonFunction_DALC, and returns the result. Exceptions are caught and logged,
 * so callers get base.ds_Null or false instead of an exception. Each query method replaces
 * lstQuery first, so it holds only that call's statements.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using WebtelException;
using System.Data;
using Support;

namespace GSTDALC
{
    #region ..B2b.. PurchageRegisterMaster_DALC
    [Serializable]
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Maps a key to an Exec statement; Check2AInvoiceexist reads the result table by the same
        /// key it registered.
        /// </summary>
        private Dictionary<string, string> lstQuery;
        public PurchageRegisterMaster2B_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }


        public DataSet GetDataPartylist(ref WebtelException.WebtelException webexception)
        {
            DataSet retval = base.ds_Null;
            lstQuery = new Dictionary<string, string>();
            try
            {

                // PartyMaster runs the plain party list procedure and any other type runs the
                // fiscal-wise balance list. Both use the key "PartyList", so callers read one
                // table name either way.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.PartyMaster)
                {
                    lstQuery.Add("PartyList", "Exec PNH_usp_GetDataPartyList");
                }
                else
                {
                    lstQuery.Add("PartyList", "Exec PNH_usp_GetDataPartyBalanceFiscalwiselist ");

                }

                retval = mobjCommonFunction_DALC.FillListDataSet(this, lstQuery, ref webexception);

                ActivityLogger.Log(WebtelError, "Exit from DALC");
            }
            catch (Exception _ex)
            {
                ActivityLogger.Log(WebtelError, "Error in DALC");
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(_ex));
            }

            return retval;
        }

        /// <summary>
        /// Passes no record identifiers; the helper gets only this instance and the operation name
        /// "Delete".
        /// </summary>
        public bool DeletePurchageRegister(ref WebtelException.WebtelException webexception)
        {
            bool retval = false;
            string Operation = "";
            try
            {

                Operation = "Delete";

                retval = mobjCommonFunction_DALC.InsertData_DataTabletoDB(this, Operation, ref webexception);
                ActivityLogger.Log(WebtelError, "Exit from DALC");
            }
            catch (Exception _ex)
            {
                // Any exception gives false, the same result as an unsuccessful delete from the
                // helper.
                retval = false;
                ActivityLogger.Log(WebtelError, "Error in DALC");
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(_ex));
            }
            return retval;
        }


        public DataSet GetInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet retval = base.ds_Null;
            lstQuery = new Dictionary<string, string>();
            try
            {
                // InvoiceId is appended as text, so 42 gives "Exec [PNH_usp_PH_GetInvoice_2B] 42".
                // The second statement uses the same id to fetch the SAC rows under
                // "GetSapCodeList".
                lstQuery.Add("GetDatalist", "Exec [PNH_usp_PH_GetInvoice_2B] " + InvoiceId);
                lstQuery.Add("GetSapCodeList", "Exec [PNH_usp_PH_GetSacInvoice_2B] " + InvoiceId);
                retval = mobjCommonFunction_DALC.FillListDataSet(this, lstQuery, ref webexception);

                ActivityLogger.Log(WebtelError, "Exit from DALC");
            }
            catch (Exception _ex)
            {
                ActivityLogger.Log(WebtelError, "Error in DALC");
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(_ex));
            }

            return retval;
        }

        public DataSet GetInvoiceData2A(long _AsseesseID,long _PremiseID,int _MonthId,int _Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet retval = base.ds_Null;
            lstQuery = new Dictionary<string, string>();
            try
            {
                // The document type is always the quoted literal 'B2B' and the numbers go in
                // unquoted. For example, _AsseesseID 5, _PremiseID 3, _MonthId 4 and _Fyear 2 give
                // "@InwardsDoctype = 'B2B',@AsseseeId = 5,@PremiseId = 3,@MonthId =
                // 4,@FinancialYearId = 2". The signature takes month before year, and the
                // placeholders keep that order.
                lstQuery.Add("GetSacCodeBreakup", string.Format("Exec [PNH_usp_PH_GetSacBreakup_2A] @InwardsDoctype = '{0}',@AsseseeId = {1},@PremiseId = {2},@MonthId = {3},@FinancialYearId = {4} ","B2B", _AsseesseID,_PremiseID,_MonthId,_Fyear));
                lstQuery.Add("GetInvoiceData", string.Format("Exec usp_GetPurchageRegisterLog2B @InwardsDoctype = '{0}',@AsseseeId = {1},@PremiseId = {2},@MonthId = {3},@FinancialYearId = {4} ", "B2B", _AsseesseID, _PremiseID, _MonthId, _Fyear));
                retval = mobjCommonFunction_DALC.FillListDataSet(this, lstQuery, ref webexception);

                ActivityLogger.Log(WebtelError, "Exit from DALC");
            }
            catch (Exception _ex)
            {
                ActivityLogger.Log(WebtelError, "Error in DALC");
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(_ex));
            }

            return retval;
        }
        /// <summary>
        /// The ids are Double, and concatenation turns them into text, so 5.0 appears as "5". Note
        /// that this signature takes Fyear before Monthid, unlike GetInvoiceData2A.
        /// </summary>
        public DataSet GetInvoicelist(Double AsseseeId, Double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet retval = base.ds_Null;
            lstQuery = new Dictionary<string, string>();
            try
            {
                // All four statements get the same four parameters and go into one dataset under
                // four keys: the 2A log, the SAC breakup, the party info, and B2B invoices not
                // matched with 2A.
                lstQuery.Add("GetDatalist", "Exec [PNH_usp_PH_GetLog2A]  @AsseesseID = " + AsseseeId + ",@PremiseID = " + Premiseid + ",@Fyear = " + Fyear + ",@Monthid = " + Monthid);
                lstQuery.Add("GetSapCodeList", "Exec [PNH_usp_PH_2A_2B_GetSacCodeBreakup_List]  @AsseesseID = " + AsseseeId + ",@PremiseID = " + Premiseid + ",@Fyear = " + Fyear + ",@Monthid = " + Monthid);
                lstQuery.Add("GetPartyInfo", "Exec [PNH_usp_PH_2A_2B_Get2ACustomerInfo]  @AsseesseID = " + AsseseeId + ",@PremiseID = " + Premiseid + ",@Fyear = " + Fyear + ",@Monthid = " + Monthid);
                lstQuery.Add("Getb2bInvoice", "Exec [PNH_usp_PH_2A_2B_GetInvoicesNotMatchedWith2A]  @AsseesseID = " + AsseseeId + ",@PremiseID = " + Premiseid + ",@Fyear = " + Fyear + ",@Monthid = " + Monthid);
                
                retval = mobjCommonFunction_DALC.FillListDataSet(this, lstQuery, ref webexception);

                ActivityLogger.Log(WebtelError, "Exit from DALC");
            }
            catch (Exception _ex)
            {
                ActivityLogger.Log(WebtelError, "Error in DALC");
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(_ex));
            }

            return retval;
        }
        /// <summary>
        /// Runs the same 2A log query as the first statement of GetInvoicelist and only reports
        /// whether it returned rows.
        /// </summary>
        public bool Check2AInvoiceexist(Double AsseseeId, Double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            bool retval = false;
            DataSet ds = base.ds_Null;
            lstQuery = new Dictionary<string, string>();
            try
            {
                lstQuery.Add("GetDatalist", "Exec [PNH_usp_PH_GetLog2A]  @AsseesseID = " + AsseseeId + ",@PremiseID = " + Premiseid + ",@Fyear = " + Fyear + ",@Monthid = " + Monthid);
                ds = mobjCommonFunction_DALC.FillListDataSet(this, lstQuery, ref webexception);
                // True needs a dataset, a "GetDatalist" table and at least one row. A null
                // dataset, a missing table, zero rows or an exception all give false.
                if (ds != null)
                {
                    if (ds.Tables["GetDatalist"] != null)
                    {
                        if (ds.Tables["GetDatalist"].Rows.Count > 0)
                        {
                            retval = true;
                        }
                    }
                }
                // Drops the local reference only; it does not change the return value.
                ds = null;
                ActivityLogger.Log(WebtelError, "Exit from DALC");
            }
            catch (Exception _ex)
            {
                ActivityLogger.Log(WebtelError, "Error in DALC");
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(_ex));
            }
            return retval;
        }


    }
    #endregion
}
