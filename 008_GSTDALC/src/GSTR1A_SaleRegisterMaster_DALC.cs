/*
 * Reads and hard-deletes GSTR1A sale register data. Each read method fills a dictionary whose keys
 * name result tables and whose values are query strings, then makes one PerformLinqDataBind call
 * and returns or inspects the DataSet. GetInvoiceData1A loads three sets of rows for one invoice.
 * IfInvoiceExist1A turns a lookup into a yes/no answer. GST1A_GetInvoiceDataForCompare loads
 * master and line rows for one assessee, premise, Fyear and month. Every method catches its own
 * exceptions and logs them, so callers get false or the DataSet created at method start instead of
 * an exception.
 */
using System;
using System.Collections.Generic;
using System.Data;

using WBGSTUTIL = GSTUtility;
using GSTUTIL = GSTUtility.Utility;

namespace GSTDALC
{
    public partial class GSTR1A_SaleRegisterMaster_DALC : BaseDALC
    {
        #region globalvariable
        /// <summary>
        /// Query dictionary shared by the methods of this instance; each method replaces it with a
        /// new one before adding its queries, so entries from an earlier call never carry into the
        /// next.
        /// </summary>
        Dictionary<string, string> htDbVals;
        #endregion
        public GSTR1A_SaleRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        #region "Delete Functions"
        
        /// <summary>
        /// Builds the data-access method name by joining two constants with C_DOT and passes it to
        /// hardDeleteData, returning that call's result; any exception makes the result false.
        /// </summary>
        public bool DeleteSaleRegister1A(ref BrasatiaException.BrasatiaException webexception )
        {
            bool blnResult = false;
            string strDataAccessMethod = "";
            try
            {
                strDataAccessMethod = GSTUtility.Constants.C_DATAACCESS_REVERSE_VAT_REGISTER + GSTUtility.Constants.C_DOT + GSTUtility.Constants.METHOD_HARDDELETE;
                blnResult = this.hardDeleteData(strDataAccessMethod, ref webexception);
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                blnResult = false;
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return blnResult;
        }
        #endregion

        #region "Get Functions"
        
        /// <summary>
        /// Returns up to three tables for one invoice from a single PerformLinqDataBind call:
        /// invoice lines under C_LINQ_QUERY_TAG, tax lines under C_LINQ_QUERY_TAXES and
        /// leaved-event lines under C_LINQ_QUERY_LEAVELINES. On an exception the DataSet created at
        /// the start is returned.
        /// </summary>
        public DataSet GetInvoiceData1A(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                // The invoice-line template depends on the global party master type: STATE uses
                // one template and any other type uses the INTER template; both get the invoice id
                // and C_STRING_IMP as format arguments.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.STATE)
                {
                    WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG, String.Format(GSTUtility.Constants.C_LINQ_GSTR1A_SALEREGINVOICELINES_SELECT, InvoiceId, WBGSTUTIL.Constants.C_STRING_IMP));
                }
                else
                {
                    WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG, String.Format(GSTUtility.Constants.C_LINQ_GSTR1A_SALEREGINVOICELINES_SELECT_INTER, InvoiceId, WBGSTUTIL.Constants.C_STRING_IMP));
                }
                // These two queries append the id directly to the end of the constant text instead
                // of formatting it in, so each constant must end exactly where the id belongs.
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, GSTUtility.Constants.C_LINQ_QUERY_TAXES, GSTUtility.Constants.C_LINQ_GSTR1A_SALEREGTAXLINES_SELECT + InvoiceId);
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, GSTUtility.Constants.C_LINQ_QUERY_LEAVELINES, GSTUtility.Constants.C_LINQ_GSTR1A_SALEREGInvoiceleavedevents_SELECT + InvoiceId);

                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
        #endregion
        /// <summary>
        /// Returns true only when the first check on the result is positive and the
        /// C_NUMERIC_COLUMN value in the C_LINQ_QUERY_TAG table exceeds C_INTEGER_DEFAULTVALUE; a
        /// failed lookup or an exception leaves it false.
        /// </summary>
        public bool IfInvoiceExist1A(Int64 Id, string InvoiceNo, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnResult = false;
           
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();

            try
            {
                // A null invoice number becomes empty, and each single quote is doubled so the
                // value stays inside a quoted SQL string; for example AB'12 becomes AB''12.
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG, WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GSTR1A_INVNOISEXIST_SELECT, (InvoiceNo ?? String.Empty).Replace("'", "''"), GSTUTIL.C_STRING_NIL, Id));
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);
                if (WBGSTUTIL.Utility.getIntValueFromObject( Forms.Utility.getTableValue(Forms.Utility.getTablesInsideDataSet(DSResult),0))>0)
                {
                    // Only reached when the first check passes, so the column lookup runs only on
                    // a result that has data.
                    if (WBGSTUTIL.Utility.getIntValueFromObject(Forms.Utility.getRowValueByColumnName1(
                    Forms.Utility.getTableValue(Forms.Utility.getTablesInsideDataSet(DSResult), GSTUtility.Constants.C_LINQ_QUERY_TAG), WBGSTUTIL.Constants.C_NUMERIC_COLUMN)) > WBGSTUTIL.Constants.C_INTEGER_DEFAULTVALUE)
                    {
                        blnResult = true;
                    }
                }

                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return blnResult;
        }
       
        /// <summary>
        /// Loads invoice master rows under C_LINQ_QUERY_TAG and invoice lines under
        /// C_LINQ_QUERY_TAXES. Both templates get the same arguments in the same order (assessee,
        /// premise, Fyear, month) with C_STRING_AND between the values and C_STRING_INVOICE last,
        /// so the placeholders in both constants must follow that order.
        /// </summary>
        public DataSet GST1A_GetInvoiceDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST1A_SAVEFORCOMPAREMASTERDETAILS_SELECT, AssesseeId, WBGSTUTIL.Constants.C_STRING_AND,
                    PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, WBGSTUTIL.Constants.C_STRING_AND, MonthId, GSTUtility.Constants.C_STRING_INVOICE));


                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, GSTUtility.Constants.C_LINQ_QUERY_TAXES,
                     WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST1A_SAVEFORCOMPAREINVLINES_SELECT, AssesseeId, WBGSTUTIL.Constants.C_STRING_AND,
                   PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, WBGSTUTIL.Constants.C_STRING_AND, MonthId, GSTUtility.Constants.C_STRING_INVOICE));
                
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);

                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
        
    }
}
