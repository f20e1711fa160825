/*
 * Makes new filing step entities and passes the step inserts, the status update by RefID, and the
 * status and submit reads to the server object. Every method lets the server member fill a locally
 * made carrier. It then returns through out the carrier that ExceptionCarrier.AsWebtel makes from
 * it, so the caller's carrier type differs from the server member's. The reads are keyed by
 * assessee, premise, month and year, with return type and action text where given. No state is
 * kept between calls.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity maker of GST_GSTRFilingModuleSteps_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTRFilingModuleSteps_BLL
    {
        static class Gst_GSTRFilingModuleSteps_Factory
        {
            /// <summary>
            /// Returns a new entity on each call.
            /// </summary>
            public static GST_GSTRFilingModuleSteps CreateGst_GSTRFilingModuleSteps() { return new GST_GSTRFilingModuleSteps(); }
        }
        static class clsGst_GSTRFilingModuleSteps
        {
            /// <summary>
            /// This method and InsertGSTRFilingModuleSteps call the same server member with the
            /// same arguments, so a caller gets the same result from either.
            /// </summary>
            public static bool InsertGST_GSTRFilingModuleSteps(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_GSTRFilingModuleSteps_DALC_InsertGST_GSTRFilingModuleSteps(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool InsertGSTRFilingModuleSteps(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_GSTRFilingModuleSteps_DALC_InsertGST_GSTRFilingModuleSteps(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Changes a step's Status and StatusCode by RefID; all three are passed as text with
            /// no check here.
            /// </summary>
            public static bool UpdateGST_GSTRFilingModuleSteps(GetRemotClassObject remoteClient, string RefID, string Status, string StatusCode, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_GSTRFilingModuleSteps_DALC_UpdateGST_GSTRFilingModuleSteps(RefID, Status, StatusCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// MonthId comes before Fyear in every method of this file, the reverse of the order in
            /// the user-lock reader. Both are int, so swapping them would still be accepted without
            /// error.
            /// </summary>
            public static DataSet GetGSTRFilingModuleStepsStatus(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Filed and Submit go straight to the server member's out parameters, so they hold
            /// whatever it assigns. The bool result and the carrier come back separately.
            /// </summary>
            public static bool GetSubmit_FilingStatus(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out int Filed, out int Submit, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // C# requires Filed and Submit to be assigned before the method returns, and
                // passing them as out to the server member meets that rule.
                bool result = remoteClient.GetSubmit_FilingStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out Filed, out Submit, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// A call with AsseesseID, PremiseID, MonthId and Fyear resolves to this overload.
            /// Adding monthidQuterly as a fifth value resolves to the next overload, which forwards
            /// it to the server member's five-value overload.
            /// </summary>
            public static DataSet GetSubmitStatus(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS(AsseesseID, PremiseID, MonthId, Fyear, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetSubmitStatus(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS(AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        /// <summary>
        /// Holds the two reads that also take an Action text, kept apart from the class above; both
        /// use the same carrier conversion.
        /// </summary>
        static class clsGST_GSTRFilingModuleSteps
        {
            public static DataSet CheckGSTRSubmitFillingStatus(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingModuleSteps_DALC_CheckGSTRSubmitFillingStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetGSTRSubmitDataResponse(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingModuleSteps_DALC_GetGSTRSubmitDataResponse(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
