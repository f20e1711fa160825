/*
 * Reads and deletes job-work invoice records. The read builds one "SelQry" fragment that begins
 * with " and", so it only makes sense after an existing condition. Its date terms depend on the
 * ITC04 filing period: year and month, a status derived from the month, or the whole year. The
 * delete assembles four DELETE statements, covering the invoice master, detail, adjustment and HSN
 * tables, and runs them in one ExecuteNonQuery call. Both methods trace and save caught exceptions
 * on WebtelError and return an empty DataSet or false.
 */
using System;
using System.Data;
using System.Collections;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class gst_jobwork_to_mfgmaster_DALC : BaseDALC
    {
        /// <summary>
        /// Reassigned by GetParameters on each read call.
        /// </summary>
        Dictionary<string, string> htParam;

        /* Constructor Function */
        public gst_jobwork_to_mfgmaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        public DataSet GetDatagst_jobwork_to_mfgmaster(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 Newold, Int32 ITC04FillingPrd, ref WebtelException.WebtelException webexception)
        { 
            
            DataSet ds = new DataSet();
            htParam = this.GetParameters();

            try
            {
                // ITC04FillingPrd chooses the date filter: 0 uses year and month, 1 uses a status
                // worked out from the month, and 2 uses the year alone. Any other value adds no
                // SelQry, and the query runs with the base parameters only.
                if (ITC04FillingPrd == 0)
                {

                    // Both Newold cases add the same text, so Newold does not change the filter.
                    // For ids 3 and 5, year 1 and month 6 the fragment is and pk_assesseeid=3 and
                    // fk_premiseid=5 and invoice_year= 1 and invoice_month= 6 order by
                    // pk_transactionid.
                    switch (Newold)
                    {
                        case 0:
                            #region "Assignment to Variables"
                            htParam.Add("SelQry", $" and pk_assesseeid=" + AssesseeId + " and fk_premiseid=" +
                                PremiseId + " and invoice_year= " + Fyear + " and invoice_month= " + MonthId +
                                 " order by pk_transactionid ");
                            #endregion
                            break;
                        default:
                            #region "Assignment to Variables"
                            htParam.Add("SelQry", $" and pk_assesseeid=" + AssesseeId + " and fk_premiseid=" +
                               PremiseId + " and invoice_year= " + Fyear + " and invoice_month= " + MonthId +
                                " order by pk_transactionid ");
                            #endregion
                            break;
                    }
                }
                else if (ITC04FillingPrd == 1)
                {
                    String status = "";
                    // MonthId 4 or 10 maps to status 0, and MonthId 1 or 7 maps to status 1. Any
                    // other month leaves status empty, so "status= " is followed directly by the
                    // order clause.
                    switch (MonthId)
                    {
                        case 4:
                        case 10:
                            status = " 0";
                            break;
                        case 1:
                        case 7:
                            status = " 1";
                            break;
                    }
                    // As in the month-wise branch, both Newold cases produce identical text.
                    switch (Newold)
                    {
                        case 0:
                            htParam.Add("SelQry", $" and pk_assesseeid=" + AssesseeId + " and fk_premiseid=" +
                                PremiseId + " and invoice_year= " + Fyear + " and status= " + status +
                                 " order by pk_transactionid ");
                            break;
                        default:
                            htParam.Add("SelQry", $" and pk_assesseeid=" + AssesseeId + " and fk_premiseid=" +
                               PremiseId + " and invoice_year= " + Fyear + " and status= " + status +
                                " order by pk_transactionid ");
                            break;
                    }
                }
                else if (ITC04FillingPrd == 2)
                { 
                    // This is a year-only filter with no month or status term, so every row of the
                    // assessee, premise and year comes back in pk_transactionid order.
                    switch (Newold)
                    {
                        case 0:
                            #region "Assignment to Variables"
                            htParam.Add("SelQry", $" and pk_assesseeid=" + AssesseeId + " and fk_premiseid=" +
                                PremiseId + " and invoice_year= " + Fyear +
                                 " order by pk_transactionid ");
                            #endregion
                            break;
                        default:
                            #region "Assignment to Variables"
                            htParam.Add("SelQry", $" and pk_assesseeid=" + AssesseeId + " and fk_premiseid=" +
                               PremiseId + " and invoice_year= " + Fyear +
                                " order by pk_transactionid ");
                            #endregion
                            break;
                    }
                }

                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting gst_jobwork_to_mfgmaster_DALC Bussiness");

            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in gst_jobwork_to_mfgmaster_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }

            return ds;

        }

        public bool DeleteInvoice(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 Month, ArrayList LstInvoiceId,
        ref WebtelException.WebtelException webexception)
        {
            Boolean blnRet = false;
            string strValue = "";
            string strCondition = string.Empty;
            try
            {

                // The id list is built only when AppDatabasetype is 1; for any other type
                // strCondition stays empty and the IN lists below are empty.
                if ((int)AppDatabasetype == 1)
                {

                    #region "///Forming String for deletion of Invoice records"
                    if (LstInvoiceId != null && LstInvoiceId.Count > 0)
                    {
                        // foreach casts each element to string, so a non-string entry throws and
                        // the catch returns false. Each id passes through check_Numeric and then
                        // ParaChecking before being joined.
                        foreach (string strInvoiceId in LstInvoiceId)
                        {
                            strCondition = strCondition + GSTApplicatationClass.ParaChecking(GSTApplicatationClass.check_Numeric(strInvoiceId)) + ",";
                        }
                        // Drops the trailing comma, so ids 12 and 15 become 12,15.
                        strCondition = strCondition.Remove(strCondition.Length - 1, 1);
                    }
                    else
                    {
                        // A null or empty list becomes 0, so each IN list still holds one value.
                        strCondition = "0";
                    }

                    #endregion
                }

                #region "*Deleting Record from Table*"
                // The master, adjustment and HSN deletes are limited to the assessee, premise and
                // year, each through its own table's year column. The detail delete matches on
                // transaction id alone. All four run as one semicolon-separated batch.
                strValue = "DELETE FROM gst_invoice_master WHERE PK_Transactionid in (" + strCondition + ") and " +
                    "PK_AssesseeId = " + AssesseeId + "  and FK_PremiseId = " + PremiseId + " and Invoice_Year = " + Fyear + "  ;  " +
                    " DELETE FROM gst_invoice_detail WHERE PK_Transactionid in (" + strCondition + ");  " +

                    " DELETE FROM gst_invoice_adjustment WHERE Invoice_Id in (" + strCondition + ") and " +
                    "PK_AssesseeId = " + AssesseeId + "  and FK_PremiseId = " + PremiseId + " and Year_Id = " 
                    + Fyear + "  ;  " +

                    " DELETE FROM gst_invoice_hsn_master WHERE Invoice_Id in (" + strCondition + ") and " +
                    "PK_AssesseeId = " + AssesseeId + "  and FK_PremiseId = " + PremiseId + " and Return_Period_Year = " + Fyear + "  ; ";


                #endregion

                // Returns ExecuteNonQuery's result; if that call throws, blnRet stays false.
                blnRet = OBJWEBTEL.ExecuteNonQuery(this, strValue, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting gst_jobwork_to_mfgmaster_DALC Bussiness");
            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in gst_jobwork_to_mfgmaster_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return blnRet;

        }
    }
}
