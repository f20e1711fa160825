/*
 * Reads ERP-sync company data from the "GST_ERP_SYNC_COMPANY" source through three methods that
 * differ only in the LIST_TYPE value they send. "ErpCompany" asks for the whole list, while
 * "PREMISE_ID=<id>" and "COMPANY_ID=<id>" filter by one id. Each method returns the DataSet from
 * GetSqlData, or the empty DataSet it created if an exception occurs. Success or failure and any
 * log message go to the inherited WebtelError object. The query dictionaries are instance fields
 * replaced on every call.
 */
using System;
using System.Collections.Generic;
using System.Data;
using WebM.Entities;
using WebtelException;
using WebGSTUtil;

namespace GSTDALC
{
    [System.Serializable]
    public partial class GST_ErpCompany_DALC : BaseDALC
    {

        public GST_ErpCompany_DALC(GSTApplicatationClass obj_)
            : base(obj_)
        {
        }

        Dictionary<string, string> lstQuery;
        /// <summary>
        /// Used by both id-filtered methods; the list method uses lstQuery instead.
        /// </summary>
        Dictionary<string, string> lstFilterQuery;

        public DataSet GetDataGST_ErpCompanyList(ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                lstQuery.Add("LIST_TYPE", "ErpCompany");
                dataset = this.GetSqlData("GST_ERP_SYNC_COMPANY", lstQuery, ref webexception);
                // The status goes to the inherited WebtelError, whereas webexception is only
                // handed to GetSqlData.
                FunctionResult.SetObjectException(WebtelError, Constants.OPERATION_SUCCESS);
            }
            catch (Exception ex)
            {
                FunctionResult.SetObjectException(WebtelError, Constants.OPERATION_FAIL);
                ModFunctions.LogMessage(WebtelError, ex.ToString());
            }

            // On failure this is the empty DataSet created above, not null.
            return dataset;
        }

        public DataSet GetDataGST_ErpCompanyByPremiseId(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            lstFilterQuery = new Dictionary<string, string>();

            try
            {
                // prmId is a double turned into text by concatenation, so 42 gives "PREMISE_ID=42"
                // and 4.5 gives "PREMISE_ID=4.5", using the current culture's decimal separator.
                lstFilterQuery.Add("LIST_TYPE", "PREMISE_ID=" + prmId);
                dataset = this.GetSqlData("GST_ERP_SYNC_COMPANY", lstFilterQuery, ref webexception);
                FunctionResult.SetObjectException(WebtelError, Constants.OPERATION_SUCCESS);
            }
            catch (Exception ex)
            {
                FunctionResult.SetObjectException(WebtelError, Constants.OPERATION_FAIL);
                ModFunctions.LogMessage(WebtelError, ex.ToString());
            }

            return dataset;
        }

        public DataSet GetDataGST_ErpCompanyById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            lstFilterQuery = new Dictionary<string, string>();

            try
            {
                // Same pattern as the premise filter, but keyed on COMPANY_ID.
                lstFilterQuery.Add("LIST_TYPE", "COMPANY_ID=" + prmId);
                dataset = this.GetSqlData("GST_ERP_SYNC_COMPANY", lstFilterQuery, ref webexception);
                FunctionResult.SetObjectException(WebtelError, Constants.OPERATION_SUCCESS);
            }
            catch (Exception ex)
            {
                FunctionResult.SetObjectException(WebtelError, Constants.OPERATION_FAIL);
                ModFunctions.LogMessage(WebtelError, ex.ToString());
            }

            return dataset;
        }
    }
}
