/*
 * Exposes GST_EwayStagingErrorList_DALC's staging queries and deletes under the lower- and
 * mixed-case names a caller expects, each taking a BrasatiaException by ref. Every method turns
 * that error into a WebtelException through Carrier. It then calls the inherited method of
 * matching purpose with its arguments in the same order and returns the result. The carrier is
 * never written back, so webexception is still what the caller passed, null included.
 */
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.ReportsAndAnnualAudit.cs builds the e-way bill staging errors under
    /// (GST_EwayStagingErrorList_DALC), with the method names it calls.
    /// </summary>
    public class GST_GSTR2_ErrorStagingDALC : GST_EwayStagingErrorList_DALC
    {
        public GST_GSTR2_ErrorStagingDALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>
        /// Substitutes a new BrasatiaException when e is null, so the inherited method always
        /// receives an error object; otherwise the caller's own object goes on, and anything
        /// written into it is visible to the caller.
        /// </summary>
        private static WebtelException.WebtelException Carrier(BrasatiaException.BrasatiaException e) { return e ?? new BrasatiaException.BrasatiaException(); }

        public DataSet getStagingErrorData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return GetStagingErrorData(Fyear, MonthId, gstin, unitCode, ref e); }
        public DataSet StagingGetStagingErrorDetailsData(string ErrorMessage, int MonthId, int Fyear, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return GetStagingErrorDetailsData(ErrorMessage, MonthId, Fyear, gstin, unitCode, ref e); }
        /// <summary>
        /// getCompleteStagingSuccessData maps to GetStagingSuccessData and
        /// CompleteStagingGetSuccessDetailsData to GetStagingSuccessDetailsData; as with the other
        /// detail calls, MonthId comes before Fyear.
        /// </summary>
        public DataSet getCompleteStagingSuccessData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return GetStagingSuccessData(Fyear, MonthId, gstin, unitCode, ref e); }
        public DataSet CompleteStagingGetSuccessDetailsData(int MonthId, int Fyear, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return GetStagingSuccessDetailsData(MonthId, Fyear, gstin, unitCode, ref e); }
        public DataSet getStagingPendingData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return GetStagingPendingData(Fyear, MonthId, gstin, unitCode, ref e); }
        public DataSet StagingGetPendingDetailsData(int MonthId, int Fyear, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return GetStagingPendingDetailsData(MonthId, Fyear, gstin, unitCode, ref e); }
        /// <summary>
        /// isCompleted and isSuccess go to DeleteStagingData as ints, unchecked here.
        /// </summary>
        public bool deletestagingdataDoneregarderrorCompletion(string gstin, string unitCode, int Fyear, int MonthId, int isCompleted, int isSuccess, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return DeleteStagingData(gstin, unitCode, Fyear, MonthId, isCompleted, isSuccess, ref e); }
        /// <summary>
        /// deleteEwayBill forwards id, Fyear, Month and the LogTransaction to
        /// DeleteStagingDataById.
        /// </summary>
        public bool deleteEwayBill(string id, int Fyear, int Month, GSTEntity.LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception) { WebtelException.WebtelException e = Carrier(webexception); return DeleteStagingDataById(id, Fyear, Month, objtransaction, ref e); }
    }
}
