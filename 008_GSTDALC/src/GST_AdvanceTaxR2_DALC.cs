/*
 * Builds and runs the r2 set of advance tax queries, following the same pattern as
 * GST_AdvanceTaxImp_DALC but with procedure names carrying an r2 suffix. Each read method puts new
 * entries into the shared hshInput dictionary, hands it to the inherited SelectRecords and returns
 * the resulting DataSet. The two delete methods send SQL text through Execute and return its flag.
 * Exceptions are logged to the event and error logs and not rethrown, so a failed read returns the
 * empty DataSet created at its start.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity.SalesRegTransaction;
using GSTDALC.CommonValidation;


namespace GSTDALC
{
    public partial class GST_AdvanceTaxR2_DALC : BaseDALC
    {
        /// <summary>
        /// Shared request dictionary; each method assigns a new instance before adding keys, so one
        /// call's entries are never sent with the next.
        /// </summary>
        Dictionary<string, string> hshInput = null;



        public GST_AdvanceTaxR2_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Chooses the assessee or premise party list procedure from the global party master type
        /// and returns it under the "URL" key.
        /// </summary>
        public DataSet GetDataPartylist(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Assessee)
                {
                    hshInput.Add("URL", "BillingManagement.AssesseeForAdvanceEgov");
                }
                else
                {
                    hshInput.Add("URL", "BillingManagement.PremiseForAdvanceEgov");
                }

                ds = SelectRecords(hshInput, ref webexception);
                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return ds;
        }
        /// <summary>
        /// Runs the parameterless temporary sales register delete procedure and reports Execute's
        /// success flag, forcing false when an exception is caught.
        /// </summary>
        public bool DeleteSaleRegister(ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            String strSql = "";
            try
            {
                strSql = "EXEC BillingManagement_Delete_TempSalesRegister_Advance";

                blnStatus = Execute(this, strSql, ref webexception);
                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                blnStatus = false;
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }

            return blnStatus;
        }
        /// <summary>
        /// Fetches an r2 advance invoice as three result sets, "PointId[I]", "URL" and "FLEX[IF]",
        /// all built from InvoiceId.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {

                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Assessee)
                {
                    // The order by suffix sorts the point rows by assessee and then premise; only
                    // the r2 procedure name differs between the assessee and premise branches.
                    hshInput.Add("PointId[I]", "BillingManagement.SelectAdvancebillsPointForAssesseer2Egov" + InvoiceId + " order by sbp.assesseeid asc, sbp.premiseid asc");
                }
                else
                {
                    hshInput.Add("PointId[I]", "BillingManagement.SelectAdvancebillsPointForPremiser2Egov" + InvoiceId + " order by sbp.assesseeid asc, sbp.premiseid asc");
                }

                hshInput.Add("URL", "InvoiceId[V]" + InvoiceId);
                hshInput.Add("FLEX[IF]", "InvoiceId[I]" + InvoiceId);


                ds = SelectRecords(hshInput, ref webexception);



                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return ds;
        }
        /// <summary>
        /// Returns the r2 deposit check under "URL" and the editable r2 bill list under "FLEX[IF]"
        /// for one assessee, premise, year and month.
        /// </summary>
        public DataSet GetAdvancelist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();
            try
            {
                // No space separates the assessee value from PremiseId[V], so with AsseseeId 7 and
                // Premiseid 3 the text reads ...r2Egov7PremiseId[V]3 Fyear[V] ...
                hshInput.Add("URL", "BillingManagement.CheckIfAdvanceAlreadyDepositr2Egov" + AsseseeId + "PremiseId[V]" + Premiseid + " Fyear[V] " + Fyear + " MonthId[V] " + Monthid);

                hshInput.Add("FLEX[IF]", "BillingManagement.SelectAdvanceBillListForEditr2" + AsseseeId + "PremiseId[V]" + Premiseid + " Fyear[V] " + Fyear + " MonthId[V] " + Monthid);

                ds = SelectRecords(hshInput, ref webexception);

                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return ds;
        }
        /// <summary>
        /// Deletes one r2 advance bill together with its point rows in a single Execute batch,
        /// returning the flag or false on an exception.
        /// </summary>
        public bool DeleteAdvanceTaxR2ById(long id, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            String strSql = "";
            try
            {

                // Point rows go first and the bill row second; with id 15 the batch is "delete
                // from BillsPoints where BillsId= 15 delete from Bills where BillsId= 15".
                strSql = "delete from BillsPoints where BillsId= " + id + " delete from Bills where BillsId= " + id;


                blnStatus = Execute(this, strSql, ref webexception);
                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                blnStatus = false;
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }

            return blnStatus;
        }

        /// <summary>
        /// Returns the r2 current-month figures under "URL" and the month's r2 detail rows under
        /// "FLEX[IF]".
        /// </summary>
        public DataSet GetCurrentMonthData(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {
                hshInput.Add("URL", "BillingManagement.GetCurrentMonthDataForAdvancer2Egov" + AsseseeId + " PremiseId[V] " + Premiseid + " Fyear[V] " + Fyear + " MonthId[V] " + Monthid);

                hshInput.Add("FLEX[IF]", "BillingManagement.SelectCurrentmonthdatar2" + AsseseeId + "PremiseId[I]" + Premiseid + "Fyear[I]" + Fyear + "MonthId[I]" + Monthid);
                ds = SelectRecords(hshInput, ref webexception);
                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return ds;
        }
        /// <summary>
        /// Sends the same r2 procedure as GetCurrentMonthData without the MonthId segment, covering
        /// the whole financial year for one assessee and premise.
        /// </summary>
        public DataSet GetCurrentYearData(double AsseseeId, double Premiseid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {
                hshInput.Add("URL", "BillingManagement.GetCurrentMonthDataForAdvancer2Egov" + AsseseeId + " PremiseId[V] " + Premiseid + " Fyear[V] " + Fyear);

                ds = SelectRecords(hshInput, ref webexception);
                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return ds;
        }

    }
}
