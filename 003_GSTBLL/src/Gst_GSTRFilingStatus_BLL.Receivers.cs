/*
 * Passes GST return filing-status saves and queries to the remote server object, and hands back
 * the server's error carrier as the WebtelException that callers of this class expect. Each
 * receiver creates an empty BrasatiaException, lets the server member fill it by ref, and then
 * converts it with ExceptionCarrier.AsWebtel after the call returns. The receivers keep no state
 * of their own, and the caller supplies the remote proxy on every call.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity maker of GST_GSTRFilingStatus_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTRFilingStatus_BLL
    {
        static class Gst_GSTRFilingStatus_Factory
        {
            /// <summary>
            /// Hands out a blank GST_GSTRFilingStatus for the caller to fill before it is
            /// serialized into the byte[] that insert and update take.
            /// </summary>
            public static GST_GSTRFilingStatus CreateGst_GSTRFilingStatus() { return new GST_GSTRFilingStatus(); }
        }
        static class clsGST_GSTRFilingStatus
        {
            public static bool InsertGST_GSTRFilingStatus(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // The carrier must exist before the call because the server member takes it by ref
                // and writes into it.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_GSTRFilingStatus_DALC_InsertGST_GSTRFilingStatus(bData, ref e);
                // Runs only if the remote call returns; if that call throws, the exception
                // propagates and no carrier reaches the caller.
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool UpdateGST_GSTRFilingStatus(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.SaleRegisterMaster_DALC_UpdateGST_GSTRFilingStatus(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetGSTR1FillingStatusList(GetRemotClassObject remoteClient, double AssesseeID, double PremiseID, int Fyear, int MonthID, string objReturnType, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusList(AssesseeID, PremiseID, Fyear, MonthID, objReturnType, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Month comes before year here, the reverse of GetGSTR1FillingStatusList, and the
            /// arguments reach the server in that same order.
            /// </summary>
            public static DataSet CheckGSTRSaveStatus(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTRFilingStatus_DALC_CheckGSTRSaveStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
