/*
 * Passes HSN ITC master inserts and return-detail reads to the remote client. Both methods start
 * from a WebtelException. The insert converts it with ExceptionCarrier.AsBrasatia for the remote
 * call and back again afterward, while the read passes the Webtel instance straight to the remote
 * call. Either way the caller receives a BrasatiaException through the out parameter.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_HSNITCMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_HSNITCMaster_BLL
    {
        static class GST_HSNITCMaster_DAL
        {
            public static bool InsertHSNITCMaster(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // The remote insert takes a BrasatiaException by ref, so the Webtel instance is
                // converted before the call.
                BrasatiaException.BrasatiaException __e = ExceptionCarrier.AsBrasatia(e);
                bool result = remoteClient.GST_HSNITCMaster_DALC_Insert(bData, ref __e);
                // The assignment compiles, so a BrasatiaException value can be stored in this
                // WebtelException variable, letting the final conversion run on the post-call
                // state.
                e = __e;
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetHSNITCDetails(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                // This remote read takes a WebtelException by ref, the reverse of the insert
                // above.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_HSNITCMaster_DALC_GetReturnDetails(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
