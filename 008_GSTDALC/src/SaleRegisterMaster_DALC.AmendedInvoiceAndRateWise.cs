using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The SaleRegisterMaster Data Access layer class responsible for fetching IGST, CGST, SGST, Customer, Invoice, Free Sample, Destroyed Goods and Non Receipt Invoices details
    /// </summary>
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Get InvoiceDetails By Invoice Number while AMD
        /// </summary>
        /// <param name="AssesseeId">To Filter User</param>
        /// <param name="PremiseId">To Filter User</param>
        /// <param name="Fyear">Financial Year against which invoice no wants to verify</param>
        /// <param name="MonthId">Month of above year to which invoice no wants to verify</param>
        /// <param name="InvoiceNo">Invoice Number which was unique in entered month and year</param>
        /// <param name="InvFyear">If GST_PartyMaster_ById is called from Shipping Address then this year will prefer rather then 'Fyear'</param>
        /// <param name="InvMonth">If GST_PartyMaster_ById is called from Shipping Address then this year will prefer rather then 'MonthId'</param>
        /// <param name="InvoiceId">Unique Id of invoice</param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetInvoiceDataByInumAmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, long InvoiceId = 0)
        {
            // Always returns a DataSet; on an exception it stays empty, so callers must check
            // tables rather than null.
            DataSet objAllDataSet = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // InvoiceId selects the lookup key: zero looks the invoice up by number and uses
                // InvFyear and InvMonth, a positive id uses Fyear and MonthId instead.
                if (InvoiceId == 0)
                {
                    // Seller party type sends PartyMasterType=0, any other type sends 1; the rest
                    // of the query is the same.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Seller)
                    {
                        LstQuery[PARAMETER_URL] = "GST_PartyMaster_ByAssesseeId?PartyMasterType=0&Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + InvFyear + "&Invno=" + InvoiceNo + "&Spyown=1";
                    }
                    else
                    {
                        LstQuery[PARAMETER_URL] = "GST_PartyMaster_ByAssesseeId?PartyMasterType=1&Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + InvFyear + "&Invno=" + InvoiceNo + "&Spyown=1";
                    }
                    LstQuery[PARAMETER_URL_2] = "Sale_Invoice_Verify?Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Invno=" + InvoiceNo + "&Invfyear=" + InvFyear + "&MonthId=" + InvMonth;
                    LstQuery[PARAMETER_URL_3] = "GST_SaleRegdetailsvlaue_Verify?Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + InvFyear + "&Invno=" + InvoiceNo + "&Invmonthid=" + InvMonth;
                }
                // A negative InvoiceId matches neither branch, so only the TCS query below may be
                // set.
                if (InvoiceId > 0)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Seller)
                    {
                        LstQuery[PARAMETER_URL] = "GST_PartyMaster_ByAssesseeId?PartyMasterType=0&Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + Fyear + "&InvId=" + InvoiceId + "&Spyown=1";
                    }
                    else
                    {
                        LstQuery[PARAMETER_URL] = "GST_PartyMaster_ByAssesseeId?PartyMasterType=1&Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + Fyear + "&InvId=" + InvoiceId + "&Spyown=1";
                    }
                    LstQuery[PARAMETER_URL_2] = "Sale_Invoice_Verify?Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&InvId=" + InvoiceId + "&Invfyear=" + Fyear + "&MonthId=" + MonthId;
                    LstQuery[PARAMETER_URL_3] = "GST_SaleRegdetailsvlaue_Verify?Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + Fyear + "&InvId=" + InvoiceId + "&Invmonthid=" + MonthId;
                }
                // The TCS query always keys on InvoiceNo, InvFyear and InvMonth, even when the
                // invoice was selected by id; Seccion is 1 for MySql and 2 for SqlServer, and any
                // other database type adds no TCS query.
                if (AppDatabasetype == GSTUtility.DatabaseType.MySql)
                {
                    LstQuery[PARAMETER_URL_5] = "sale_Register_tcs_details_verify?Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + InvFyear + "&Invmonthid=" + InvMonth + "&Invno=" + InvoiceNo + "&Seccion=1";
                }
                else if (AppDatabasetype == GSTUtility.DatabaseType.MsSql)
                {
                    LstQuery[PARAMETER_URL_5] = "sale_Register_tcs_details_verify?Assid=" + AssesseeId + "&Prmid=" + PremiseId + "&Fyear=" + InvFyear + "&Invmonthid=" + InvMonth + "&Invno=" + InvoiceNo + "&Seccion=2";
                }
                // All queries set in LstQuery go to the entity layer in one call; their results come
                // back together in one DataSet.
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, LstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                objLogFile.LogError(ClassName, ex.Message);
                objWebGSTBALLog.WebGSTBALLog(ex);
            }
            return objAllDataSet;
        }

        /// <summary>
        /// GetDataSaleRateWiseDetails Function
        /// </summary>
        /// <param name="AsseseeId"></param>
        /// <param name="Premiseid"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <param name="objReturnType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataSaleRateWiseDetails(double AsseseeId, double Premiseid, int Fyear, int Monthid, GSTUtility.ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            // On failure the empty DataSet is returned and the error is only logged.
            DataSet objAllDataSet = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Seller reads the sale register, any other party type reads the purchase
                // register.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Seller)
                {
                    // A Monthid of 0 leaves out the MonthId filter, so the query covers the whole
                    // financial year; e.g. Fyear 2023 with Monthid 0 sends no MonthId at all.
                    LstQuery[PARAMETER_URL] = "Gst_saleregister_details_ByAssistId?Assid=" + AsseseeId + "&Prmid=" + Premiseid + "&Fyear=" + Fyear + (Monthid == 0 ? "" : "&MonthId=" + Monthid) + "&RegisterType=1";

                }
                else
                {
                    LstQuery[PARAMETER_URL] = "Gst_Purchaseregister_details_ByAssistId?Assid=" + AsseseeId + "&Prmid=" + Premiseid + "&Fyear=" + Fyear + (Monthid == 0 ? "" : "&MonthId=" + Monthid) + "&RegisterType=1";
                }
                // Product type and product queries use the same year and month filter as the
                // register query.
                LstQuery[PARAMETER_URL_2] = "Get_GSTProductType?Assid=" + AsseseeId + "&Prmid=" + Premiseid + "&Fyear=" + Fyear + (Monthid == 0 ? "" : "&MonthId=" + Monthid) + "&Spyown=1";
                LstQuery[PARAMETER_URL_3] = "Get_GSTProductByID?Assid=" + AsseseeId + "&Prmid=" + Premiseid + "&Fyear=" + Fyear + (Monthid == 0 ? "" : "&MonthId=" + Monthid) + "&Spyown=1";
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, LstQuery, ref webexception);
                objLogFile.Log(ClassName, Constant.Successfull);
            }
            catch (Exception ex)
            {
                objLogFile.LogError(ClassName, ex.Message);
                objWebGSTBALLog.WebGSTBALLog(ex);
            }
            return objAllDataSet;
        }

        /// <summary>
        /// Check Limit of Mail Attachment Size
        /// </summary>
        /// <param name="s"></param>
        /// <param name="AttachmentSize"></param>
        /// <param name="RecordCount"></param>
        internal void ReadFiscalRange(string s, ref long AttachmentSize, ref long RecordCount)
        {
            // Reads the e-mail attachment size and record-count limits for request s into the ref
            // arguments.
            BrasatiaException.BrasatiaException webexception = null;
            DataSet dsAllDataSet = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery[PARAMETER_SP_NAME] = "GST_EXCELREPORT?Function=30&Job=EMAILCheck&Request=" + s + "&SchType=Report";
                dsAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, LstQuery, ref webexception);
                // The ref values are changed only when the first table has at least one row;
                // otherwise the caller's values stay as they were.
                if (!(dsAllDataSet == null))
                {
                    if (dsAllDataSet.Tables != null)
                    {
                        // Tables is a collection that may be empty; with no table Tables[0] throws
                        // and the empty catch leaves both limits unchanged.
                        if (dsAllDataSet.Tables[0].Rows.Count > 0)
                        {
                            // Length and Count come from the first row only; a missing column or a
                            // value that is not a number also ends in the empty catch.
                            AttachmentSize = Convert.ToInt64(dsAllDataSet.Tables[0].Rows[0]["Length"]);
                            RecordCount = Convert.ToInt64(dsAllDataSet.Tables[0].Rows[0]["Count"]);
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
