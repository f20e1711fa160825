/*
 * Builds query requests for advance tax bills and runs them through the inherited SelectRecords
 * and Execute helpers. Each read method refills the shared hshInput dictionary: each entry pairs a
 * result key with a request string holding a procedure name and name[V]value or name[I]value
 * segments. SelectRecords then returns a DataSet, which the methods either pass back or test for
 * rows. Two methods pick between assessee and premise queries from
 * ApplicationRegistration_DALC.GlobalPartyMasterType. Exceptions are caught and written to the
 * event and error logs, not rethrown, so callers get a DataSet or false.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity.SalesRegTransaction;
using GSTDALC.CommonValidation;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;



namespace GSTDALC
{
    public partial class GST_AdvanceTaxImp_DALC : BaseDALC
    {
        /// <summary>
        /// Request dictionary shared by every method in this class; each method assigns a new
        /// instance before adding entries, so keys from an earlier call never carry over into the
        /// next request.
        /// </summary>
        Dictionary<string, string> hshInput = null;

        public GST_AdvanceTaxImp_DALC(GSTApplicatationClass obj_GSTApplicatationClass): base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Returns the party list used for advance entries, reading assessees or premises depending
        /// on the global party master type.
        /// </summary>
        public DataSet GetDataPartylist(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                // Only the procedure name changes between the two branches; both use the "URL"
                // key, so callers read the same table key either way.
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
            // If SelectRecords throws, ds is still the empty DataSet created at the start, so
            // callers get zero tables instead of an exception.
            return ds;
        }
        /// <summary>
        /// Returns true when the existence query for this invoice number, record Id, assessee,
        /// premise and financial year yields at least one row, and false when it yields none or an
        /// exception is caught.
        /// </summary>
        public bool IfDocExist(long AssesseeId,long PremiseId,int Fyear, long Id, string InvoiceNo,ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                // A null InvoiceNo becomes an empty string and each single quote is doubled, so an
                // invoice number of A'B is sent as A''B; the other values are appended as their
                // default string forms.
                hshInput.Add("URL", "BillingManagement.CheckIfAdvanceBillAlreadyExist" + (InvoiceNo ?? "").Replace("'", "''") + "Id[V]" + Id + "AssesseeId[V]" + AssesseeId + "PremiseId[V]" + PremiseId + " Fyear[V] " + Fyear + "");

                ds = SelectRecords(hshInput, ref webexception);

                // The table count is tested before the "URL" table is indexed; any returned row at
                // all, regardless of content, is treated as an existing document.
                if (ds.Tables.Count > 0)
                {
                    if (ds.Tables["URL"].Rows.Count > 0)
                    {

                        blnStatus = true;

                    }
                }


                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
                
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }

            return blnStatus;
        }
        /// <summary>
        /// Returns true when the utilization query for Id returns any row; unlike the other
        /// methods, the procedure name is the dictionary key and the value carries only the Id
        /// segment.
        /// </summary>
        public bool IfDocUtilized( long Id,ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                hshInput.Add("BillingManagement.IfDocUtilizedEgov", "Id[V]" + Id);

                ds = SelectRecords(hshInput, ref webexception);

                if (ds.Tables.Count > 0)
                {
                    // The result table is read by the same procedure-name key that was added to
                    // hshInput, so the two strings must stay identical.
                    if (ds.Tables["BillingManagement.IfDocUtilizedEgov"].Rows.Count > 0)
                    {

                        blnStatus = true;

                    }
                }
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return blnStatus;

        }
        /// <summary>
        /// Runs the parameterless stored procedure through Execute and returns its success flag; it
        /// sets false explicitly in the catch so a failure after Execute cannot report success.
        /// </summary>
        public bool DeleteSaleRegister(ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            String strSql = "";
            try
            {
                strSql = "EXEC BillingManagement_Delete_TempSalesRegister_Advance ";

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
        /// Fetches one advance invoice as up to three result sets keyed "PointId[I]", "URL" and
        /// "FLEX[IF]", each built from the same InvoiceId.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Assessee)
                {
                    // The order by clause is appended after the id, so point rows come back sorted
                    // by assessee and then premise; the assessee and premise branches differ only
                    // in procedure name.
                    hshInput.Add("PointId[I]", "BillingManagement.SelectAdvancebillsPointForAssesseeEgov" + InvoiceId + " order by sbp.assesseeid asc, sbp.premiseid asc");
                }
                else
                {
                    hshInput.Add("PointId[I]", "BillingManagement.SelectAdvancebillsPointForPremiseEgov" + InvoiceId + " order by sbp.assesseeid asc, sbp.premiseid asc");
                }

                // These two entries carry only the invoice id segment, with a [V] marker for "URL"
                // and an [I] marker for "FLEX[IF]".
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
        /// Removes one advance bill and its point rows through a single Execute call, returning
        /// Execute's flag or false on an exception.
        /// </summary>
        public bool DeleteRecordById(long AdvanceId,ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            String strSql = "";
            try
            {
                // The point rows for the bill are deleted before the bill row itself within one
                // batch; with AdvanceId 42 the text is "delete from billsPoints where BillsId= 42
                // delete from Bills where BillsId= 42".
                strSql = "delete from billsPoints where BillsId= " + AdvanceId + " delete from Bills where BillsId= " + AdvanceId;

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
        /// Requests two result sets for one assessee, premise, financial year and month: the
        /// deposit check under "URL" and the editable bill list under "FLEX[IF]".
        /// </summary>
        public DataSet GetAdvanceList(double AssesseeId,double PremiseId,int Fyear,int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {
                // The double ids are converted with their default string form, so a whole-number
                // value such as 12 is written as 12 with no decimal part.
                hshInput.Add("URL", "BillingManagement.CheckIfAdvanceAlreadyDepositEgov" + AssesseeId + " PremiseId[V] " + PremiseId + " Fyear[V] " + Fyear + " MonthId[V] " + MonthId);

                hshInput.Add("FLEX[IF]", "BillingManagement.SelectAdvanceBillListForEdit" + AssesseeId + " PremiseId[V] " + PremiseId + " Fyear[V] " + Fyear + " MonthId[V] " + MonthId);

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
        /// Looks up one advance by Id, limited to the given assessee and premise, returning the
        /// deposit check and the editable list for that record.
        /// </summary>
        public DataSet GetAdvanceById(double AssesseeId,double PremiseId,int Fyear,int MonthId,double Id,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {
                hshInput.Add("URL", "BillingManagement.CheckIfAdvanceAlreadyDepositEgov" + Id + " AssesseeId[V] " + AssesseeId + " PremiseId[V] " + PremiseId);

                hshInput.Add("FLEX[IF]", "BillingManagement.SelectAdvanceBillListForEdit1" + Id + " AssesseeId[V] " + AssesseeId + " PremiseId[V] " + PremiseId);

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
        public bool CheckIfAdvanceExists(double AssesseeId,double PremiseId,int Fyear,int MonthId,double Id,ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnStatus = false;
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {
                // This request string starts with a space before the procedure name, and Id is
                // placed ahead of the named assessee and premise segments.
                hshInput.Add("URL", " BillingManagement.CheckIfAdvanceAlreadyExistEgov " + Id + " AssesseeId[V] " + AssesseeId + " PremiseId[V] " + PremiseId);

                ds = SelectRecords(hshInput, ref webexception);

                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return blnStatus;
        }
        /// <summary>
        /// Returns the current-month advance figures under "URL" and the month's detail rows under
        /// "FLEX[IF]" for one assessee, premise, year and month.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId,double PremiseId,int Fyear,int MonthId,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                hshInput.Add("URL", "BillingManagement.GetCurrentMonthDataForAdvanceEgov" + AssesseeId + " PremiseId[V] " + PremiseId + " Fyear[V] " + Fyear + " MonthId[V] " + MonthId);

                // The FLEX request joins its segments with [I] markers and no spaces, while the
                // URL request uses spaced [V] markers.
                hshInput.Add("FLEX[IF]", "BillingManagement.SelectCurrentmonthdata" + AssesseeId + "PremiseId[I]" + PremiseId + "Fyear[I]" + Fyear + "MonthId[I]" + MonthId);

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
        /// Uses the same procedure as GetCurrentMonthData but omits the MonthId segment, sending
        /// only assessee, premise and financial year.
        /// </summary>
        public DataSet GetCurrentYearData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            hshInput = new Dictionary<string, string>();

            try
            {
                hshInput.Add("URL", "BillingManagement.GetCurrentMonthDataForAdvanceEgov" + AssesseeId + " PremiseId[V] " + PremiseId + " Fyear[V] " + Fyear);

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
