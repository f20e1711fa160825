/*
 * Builds and runs purchase register queries: one invoice with its 3B services and goods rows,
 * invoice lists for a period, existence and count checks, and report data. Every method follows
 * the same pattern. It resets the shared SqlCol dictionary, adds one SQL string per wanted result
 * table, calls idmxObjConnection.GetDataSet once, and returns the DataSet or a flag derived from
 * it. The dictionary keys also name the result tables, which IsInvoiceExist relies on when it
 * reads Tables[ConstantsFunctions.TBL]. Exceptions are logged and swallowed, leaving the method's
 * default return value.
 */
using System.Collections.Generic;
using System.Data;
using System;
using GSTDALC.GST;

namespace GSTDALC
{
    public partial class GST_4PurchaseRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Replaced with a fresh dictionary at the start of every method, so keys from an earlier
        /// call never reach GetDataSet.
        /// </summary>
        Dictionary<string, string> SqlCol;

        public GST_4PurchaseRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        /// <summary>
        /// Fetches one invoice as three tables. TBL holds the register master row matched on
        /// INVOICEMASTERID. TBL1 and TBL2 hold the Gst_Purchase3BServices and Gst_Purchase3BGoods
        /// rows for the same id. Any exception leaves the empty DataSet.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V2011, "Gst_PurchaseRegisterMaster", "INVOICEMASTERID", InvoiceId));
                SqlCol.Add(ConstantsFunctions.TBL1, String.Format(ConstantsValues.V2001, "Gst_Purchase3BServices", InvoiceId, ConstantsValues.V3226, ConstantsValues.V3227));
                SqlCol.Add(ConstantsFunctions.TBL2, String.Format(ConstantsValues.V2001, "Gst_Purchase3BGoods", InvoiceId, ConstantsValues.V3226, ConstantsValues.V3227));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);

            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }
        public DataSet GetInvoicelist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                // A Monthid of 0 puts an empty string into this slot of V3002, so the TBL query
                // gets no MONTHID fragment. Any other value, say 4, inserts V3006 formatted with
                // "MONTHID" and 4. The T query below always receives Monthid unchanged, 0
                // included.
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V3002, "Gst_PurchaseRegisterMaster", AsseseeId, ConstantsValues.V3228, Premiseid, ConstantsValues.V3229, Fyear, (Monthid == 0 ? "" : String.Format(ConstantsValues.V3006, "MONTHID", Monthid)), ConstantsValues.V3230));
                SqlCol.Add(ConstantsFunctions.T, String.Format(ConstantsValues.V3003, "Gst_PurchaseRegisterMaster", AsseseeId, ConstantsValues.V2668, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, Monthid));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);

            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }

        /// <summary>
        /// Returns true when either of two count-style queries on the register table yields a first
        /// cell above zero. The two queries differ only in their templates and labels.
        /// </summary>
        public Boolean GetInvoicelistCheck(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            Boolean retflag = false;
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V3004, "Gst_PurchaseRegisterMaster", AsseseeId, ConstantsValues.V2668, Premiseid, ConstantsValues.V3232, Monthid, ConstantsValues.V3233, Fyear));
                SqlCol.Add(ConstantsFunctions.T, String.Format(ConstantsValues.V3005, "Gst_PurchaseRegisterMaster", AsseseeId, ConstantsValues.V2668, Premiseid, ConstantsValues.V3234, Monthid, ConstantsValues.V3229, Fyear));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
                if (dataset != null)
                {
                    // Reads only the first cell of the first row of each table through
                    // Utility.ConvertToInt: values 0 and 3 give true, while 0 and 0 give false. A
                    // missing table or row makes the indexer throw, and the catch then leaves
                    // false.
                    if (Utility.ConvertToInt(dataset.Tables[0].Rows[0][0]) > 0 || Utility.ConvertToInt(dataset.Tables[1].Rows[0][0]) > 0)
                    {
                        retflag = true;
                    }

                }

            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return retflag;
        }
        /// <summary>
        /// Returns true when the query built from the invoice number, party, assessee, financial
        /// year, premise and InvId returns at least one row. Any exception yields false.
        /// </summary>
        public bool IsInvoiceExist(long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            bool retFlag = false;
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                // Doubles each single quote because the number is spliced into SQL text, so "A'12"
                // becomes "A''12". A null number stays null, and String.Format renders it as an
                // empty string.
                string safeInvoiceNo = InvoiceNo == null ? null : InvoiceNo.Replace("'", "''");
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V3007, "Gst_PurchaseRegisterMaster", ConstantsValues.V2044, safeInvoiceNo, ConstantsValues.V2440, PartyID, ConstantsValues.V3235, AssesseeId, ConstantsValues.V3236, Fyear, ConstantsValues.V3237, PremiseId, ConstantsValues.V3238, InvId));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                // The table is looked up by the TBL key name, not by index. Zero tables or zero
                // rows leave the flag false. If no table has that name, the lookup yields null,
                // and the resulting exception also ends in false.
                if (dataset.Tables.Count > 0)
                {

                    if (dataset.Tables[ConstantsFunctions.TBL].Rows.Count > 0)
                    {
                        retFlag = true;
                    }
                }
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return retFlag;
        }


        /// <summary>
        /// IsError only selects the first template argument: 0 uses V3239 and any other value uses
        /// V3240. All other arguments are the same in both branches.
        /// </summary>
        public DataSet GetInvoicelistData(long AsseseeId, long Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception, int IsError = 0)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                if (IsError == 0)
                {
                    SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4001, ConstantsValues.V3239, AsseseeId, ConstantsValues.V2668, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, Monthid, ConstantsValues.V3230));
                }
                else
                    SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4001, ConstantsValues.V3240, AsseseeId, ConstantsValues.V2668, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, Monthid, ConstantsValues.V3230));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }
        /// <summary>
        /// Runs the V4002 template twice over the same assessee, premise, year and month. V3244
        /// goes under TBL and V3245 under T, and both tables come back in one DataSet.
        /// </summary>
        public DataSet GetInvoiceListQuarterly(long AsseseeId, long Premiseid, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4002, ConstantsValues.V3244, AsseseeId, ConstantsValues.V3226, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, MonthId));
                SqlCol.Add(ConstantsFunctions.T, String.Format(ConstantsValues.V4002, ConstantsValues.V3245, AsseseeId, ConstantsValues.V3226, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, MonthId));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }
        /// <summary>
        /// Picks one report query from two static settings on ApplicationRegistration_DALC and the
        /// status argument. A Temporary party master type is served only for Normal and Composite
        /// applications. Any other party master type is served only for Online and TaxProfessional.
        /// Other combinations, such as Temporary with Online, add nothing, so GetDataSet receives
        /// an empty dictionary.
        /// </summary>
        public DataSet ReportData(long AsseseeId, long Premiseid, int Fyear, int MonthId, int status, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Temporary)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.Normal)
                    {

                        // Status 0 passes MonthId and its label to V4003. Any other status omits
                        // both, so the trailing argument shifts up two positions in the template.
                        if (status == 0)
                        {
                            SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, ConstantsValues.V3246, AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V3249, MonthId, ConstantsValues.V4004));
                        }
                        else
                        {
                            SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, ConstantsValues.V4005, AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V4004));
                        }
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.Composite)
                    {
                        if (status == 0)
                        {
                            // The Composite branch names the GST_GETREPORTDATA_WDS procedure
                            // directly and passes 'Purchase', quotes included, as its last
                            // argument.
                            SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, "exec GST_GETREPORTDATA_WDS", AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V3249, MonthId, "'Purchase'"));
                        }
                        else
                        {
                            SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, "exec GST_GETREPORTDATA_WDS", AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, "'Purchase'"));
                        }
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.Online)
                {
                    if (status == 0)
                    {
                        SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, ConstantsValues.V3250, AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V3249, MonthId, ConstantsValues.V4006));
                    }
                    else
                    {
                        SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, ConstantsValues.V3251, AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V4006));
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.TaxProfessional)
                {
                    // Both status branches use V3252 here, so status only decides whether MonthId
                    // and its label are passed.
                    if (status == 0)
                    {
                        SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, ConstantsValues.V3252, AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V3249, MonthId, ConstantsValues.V4007));
                    }
                    else
                    {
                        SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4003, ConstantsValues.V3252, AsseseeId, ConstantsValues.V3247, Premiseid, ConstantsValues.V3248, Fyear, ConstantsValues.V4007));
                    }
                }
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }
        public DataSet GetDataAll(long AsseseeId, long Premiseid, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                // The master rows come from V5001 with an extra trailing argument. The
                // Gst_Purchase3BServices and Gst_Purchase3BGoods rows for the same period follow
                // under T and T1 through V4001.
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V5001, "Gst_PurchaseRegisterMaster", AsseseeId, ConstantsValues.V3226, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, MonthId, ConstantsValues.V3230));
                SqlCol.Add(ConstantsFunctions.T, String.Format(ConstantsValues.V4001, "Gst_Purchase3BServices", AsseseeId, ConstantsValues.V3226, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, MonthId));
                SqlCol.Add(ConstantsFunctions.T1, String.Format(ConstantsValues.V4001, "Gst_Purchase3BGoods", AsseseeId, ConstantsValues.V3226, Premiseid, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, MonthId));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }
    }
}
