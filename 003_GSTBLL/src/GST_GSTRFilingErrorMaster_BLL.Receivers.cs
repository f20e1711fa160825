/*
 * Creates error-master and error-list entities and passes error-master inserts and error-list
 * reads to the remote client. Each remote method fills a local BrasatiaException. That exception
 * is converted with ExceptionCarrier.AsWebtel into the caller's out WebtelException, so the caller
 * never sees the Brasatia type.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity makers of GST_GSTRFilingErrorMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTRFilingErrorMaster_BLL
    {
        static class Gst_GSTRFilingErrorMaster_Factory
        {
            /// <summary>
            /// Returns a new GST_GSTRFilingErrorMaster each time, so every caller gets its own
            /// instance.
            /// </summary>
            public static GST_GSTRFilingErrorMaster CreateGst_GSTRFilingErrorMaster() { return new GST_GSTRFilingErrorMaster(); }
        }
        static class Gst_GST_GSTRFilingErrorList_Factory
        {
            /// <summary>
            /// Returns a new GST_GSTRFilingErrorList for each call.
            /// </summary>
            public static GST_GSTRFilingErrorList CreateGst_GST_GSTRFilingErrorList() { return new GST_GSTRFilingErrorList(); }
        }
        static class clsGst_GSTRFilingErrorMaster
        {
            /// <summary>
            /// The out argument is assigned only after the remote call returns. An exception thrown
            /// by that call leaves it unset for the caller.
            /// </summary>
            public static bool InsertGST_GSTRFilingErrorMaster(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_GSTRFilingErrorMaster_DALC_InsertGST_GSTRFilingErrorMaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// The filing-status id is a double and goes to the remote query unchanged. Fractional
            /// values are not rejected here.
            /// </summary>
            public static DataSet GetGSTRFilingErrorList(GetRemotClassObject remoteClient, double GSTRFillingStatusID, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingErrorMaster_DALC_GetGSTRFilingErrorList(GSTRFillingStatusID, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
