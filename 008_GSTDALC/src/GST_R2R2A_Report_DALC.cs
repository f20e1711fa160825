/*
 * Builds a set of named SQL texts for the R2/R2A report from query templates, runs them together
 * in one `ExecuteDataSet` call, and returns the resulting DataSet. The ledger query is chosen by
 * party master type and party level. The two challan queries are chosen by application data type.
 * Four more history queries are always added. Any exception is logged and swallowed, and the
 * caller then gets an empty DataSet.
 */
using System;
using System.Collections.Generic;

namespace GSTDALC
{
    public partial class GST_R2R2A_Report_DALC : BaseDALC
    {
      /// <summary>
      /// Maps each query key to its formatted SQL text. It is replaced with a new dictionary on
      /// every call, so entries never carry over between calls.
      /// </summary>
      private Dictionary<string, string> dictSql;
        public GST_R2R2A_Report_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }


        /// <summary>
        /// `AsseseeId`, `Premiseid`, `Fyear` and `Monthid` are formatted straight into the
        /// templates as positional arguments. `webexception` is handed on to `ExecuteDataSet` by
        /// reference.
        /// </summary>
        public System.Data.DataSet Get_ds_R2R2A_Data_FromDb(long AsseseeId, long Premiseid,
           int Fyear,  int Monthid, ref WebtelException.WebtelException webexception)
        {

            // Created up front so the method returns an empty DataSet, not null, when anything
            // before the execution step throws.
            System.Data.DataSet ds_R2R2AData = new System.Data.DataSet();
            dictSql = new Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.MSD)
                { 
                    // Level 6 uses the template unformatted, with no ids. Level 7 formats only
                    // `AsseseeId`. Any other level formats both `AsseseeId` and `Premiseid`.
                    switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case 6:
                            dictSql.Add("getLedgerData", GST_R2R2A_ReportQueries.getLedgerData_MSD_IMAG);
                            break;
                        case 7:
                            dictSql.Add("getLedgerData", string.Format(GST_R2R2A_ReportQueries.getLedgerData_MSD_IMAG_SLNO, AsseseeId));
                            break;
                        default:
                            dictSql.Add("getLedgerData", string.Format(GST_R2R2A_ReportQueries.getLedgerData_MSD, AsseseeId, Premiseid));
                            break;
                    }

                }
                else
                {
                    switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case 6:
                            dictSql.Add("getLedgerData", GST_R2R2A_ReportQueries.getLedgerData_IMAG);
                            break;
                        case 7:
                            // The literal `"%'"` is passed as a format argument, so it fills a
                            // placeholder inside the template text.
                            dictSql.Add("getLedgerData", string.Format(GST_R2R2A_ReportQueries.getLedgerData_IMAG_ASSESEE, AsseseeId, "%'"));
                            break;
                        default:
                            dictSql.Add("getLedgerData", string.Format(GST_R2R2A_ReportQueries.getLedgerData, AsseseeId, Premiseid, "%'"));
                            break;
                    }
                }


                // Only Training and Testing add the assigned and self-assessed challan queries.
                // Any other data type skips both, and the result has fewer tables.
                if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtility.GSTMasterDataType.Training)
                {
                    dictSql.Add("getLedgerData_Assegned_Challen", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Assegned_Challen_TRAIN, AsseseeId, Premiseid, Fyear, Monthid));
                    dictSql.Add("getLedgerData_Self_Assessed", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Self_Assessed_Challen_TRAIN, AsseseeId, Premiseid, Fyear, Monthid));
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtility.GSTMasterDataType.Testing)
                {
                    dictSql.Add("getLedgerData_Assegned_Challen", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Assegned_Challen_TEST, AsseseeId, Premiseid, Fyear, Monthid));
                    dictSql.Add("getLedgerData_Self_Assessed", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Self_Assessed_Challen_TEST, AsseseeId, Premiseid, Fyear, Monthid));
                }
                // These four keys are added whatever the data type. Every key here is distinct, so
                // `Dictionary.Add` does not throw.
                dictSql.Add("getLedgerData_update_Assegned_Challen", string.Format(GST_R2R2A_ReportQueries.getLedgerData_update_Assegned_Challen, AsseseeId, Premiseid, Fyear, Monthid, "%'"));
                dictSql.Add("getLedgerData_Add_Challen_EOD", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Add_Challen_EOD_HST, AsseseeId, Premiseid, Fyear, Monthid, "%'"));
                dictSql.Add("getLedgerData_Interest", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Interest_HST, AsseseeId, Premiseid, Fyear, Monthid));
                dictSql.Add("getLedgerData_Payment", string.Format(GST_R2R2A_ReportQueries.getLedgerData_Payment_HST, AsseseeId, Premiseid, Fyear, Monthid));
         
                // All collected queries run in a single call. Its result replaces the empty
                // DataSet only if the call returns normally.
                ds_R2R2AData = getServiceData.ExecuteDataSet(this, dictSql, ref webexception);

                webexceptionobj.getExceptionMsg(WebtelError, "Ds_GetDbData");
            }
            catch (Exception e)
            {
                // The exception is not rethrown. After logging, execution falls through and
                // returns the empty DataSet.
                webexceptionobj.getExceptionMsg(WebtelError, "getServiceMasterValues");
                exceptionObj.PublishException(WebtelError, Utility.GetExceptionMessage(e));
            }

            return ds_R2R2AData;
        }
    }
}
