/*
 * Connects GST_EwayStagingErrorList_BLL to the server's e-way staging members: a GSTIN lookup,
 * error, success and pending summaries with their detail payloads, staging deletes, a bulk update
 * and a delete by id. Each nested static class wraps one or more server calls. It makes a fresh
 * BrasatiaException, lets the server fill it and converts it into the caller's WebtelException,
 * which is overwritten every time. The detail reads return raw bytes, and the shared
 * BinaryFormatter and its Deserialize wrapper turn such a payload back into an object.
 */
using System;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_EwayStagingErrorList_BLL, joined to the server object's members.</summary>
    public partial class GST_EwayStagingErrorList_BLL
    {
        /// <summary>Reads the detail payloads, which the server sends as a binary-serialized DataSet.</summary>
        static readonly BinaryFormatter fetchConvert = new BinaryFormatter();

        static class GSTEW_serializableObj
        {
            /// <summary>
            /// Reads one object graph from the stream's current position, so the stream must sit at
            /// the start of the payload. An empty stream makes BinaryFormatter throw a
            /// SerializationException, and the caller must cast the result.
            /// </summary>
            public static object Deserialize(BinaryFormatter formatter, Stream stream) { return formatter.Deserialize(stream); }
        }
        static class obj_GST_TransactionDAL
        {
            /// <summary>
            /// Takes no argument beyond the client, so the GSTIN list is whatever Remote_GetGSTIN
            /// returns.
            /// </summary>
            public static DataSet Getgstin(GetRemotClassObject remoteClient, ref WebtelException.WebtelException webexception)
            {
                // A new carrier per call keeps one call's error state from reaching the next,
                // since the nested classes share nothing but the client passed in.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.Remote_GetGSTIN(ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class objGBLL_ewaystagingerrorobj
        {
            /// <summary>
            /// The error, success and pending reads share one filter shape (Fyear, MonthId, gstin
            /// and unitCode) and pass it on in that order.
            /// </summary>
            public static DataSet GetErrorData(GetRemotClassObject remoteClient, int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_EwayError_DALC_GetStagingErrorData(Fyear, MonthId, gstin, unitCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class objGBLLsuccessobj
        {
            public static DataSet GetSuccessData(GetRemotClassObject remoteClient, int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_EwayError_DALC_GetStagingSuccessData(Fyear, MonthId, gstin, unitCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class objgblLewaystpend
        {
            public static DataSet GetPendingData(GetRemotClassObject remoteClient, int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_EwayError_DALC_GetStagingPendingData(Fyear, MonthId, gstin, unitCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class obj_ewayTranseobj
        {
            /// <summary>
            /// Only the error detail read takes ErrorMessage, placed ahead of the shared filter.
            /// All three detail reads return the bytes undecoded rather than a DataSet.
            /// </summary>
            public static byte[] GetErrorDetailsData(GetRemotClassObject remoteClient, string ErrorMessage, int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                byte[] result = remoteClient.GST_EwayError_DALC_GetStagingErrorDetailsData(ErrorMessage, Fyear, MonthId, gstin, unitCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static byte[] GetSuccessDetailsData(GetRemotClassObject remoteClient, int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                byte[] result = remoteClient.GST_EwayError_DALC_GetStagingSuccessDetailsData(Fyear, MonthId, gstin, unitCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static byte[] GetPendingDetailsData(GetRemotClassObject remoteClient, int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                byte[] result = remoteClient.GST_EwayError_DALC_GetStagingPendingDetailsData(Fyear, MonthId, gstin, unitCode, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class delerrord_bllobj
        {
            /// <summary>
            /// IsCompleted and IsSuccess are ints passed unchanged, so which staging rows are
            /// removed depends on the values the caller picks and on how the server reads them.
            /// </summary>
            public static bool del_errordata(GetRemotClassObject remoteClient, string gstin, string unitCode, int Fyear, int Month, int IsCompleted, int IsSuccess, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_EwayError_DALC_DeleteStagingData(gstin, unitCode, Fyear, Month, IsCompleted, IsSuccess, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class upd_ewaystgtempobj
        {
            /// <summary>
            /// The ref carrier comes before bData here, mirroring the parameter order of
            /// GST_EwayError_DALC_UpdateEwayBill. Callers must pass arguments in this order or name
            /// them.
            /// </summary>
            public static bool ExecuteMethod(GetRemotClassObject remoteClient, ref WebtelException.WebtelException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_EwayError_DALC_UpdateEwayBill(ref e, bData);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class GSTERROrdBLL_DelBILLobj
        {
            /// <summary>
            /// The LogTransaction object is handed to the server as it is; this method neither
            /// reads nor changes it.
            /// </summary>
            public static bool DelBIllData(GetRemotClassObject remoteClient, string id, int Fyear, int Month, LogTransaction objtransaction, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_EwayError_DALC_DeleteEwayBillById(id, Fyear, Month, objtransaction, ref e);
                // Written after the call, so even a successful delete overwrites any error the
                // caller's carrier held before.
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
