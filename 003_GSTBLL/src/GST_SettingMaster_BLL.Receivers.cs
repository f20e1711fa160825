/*
 * Forwards setting-master and report requests to the remote object passed in, through two nested
 * static classes. Each method builds a BrasatiaException, hands it to the server call by ref and
 * stores the result. It then converts the exception with ExceptionCarrier.AsWebtel into the
 * WebtelException that its out parameter exposes. The conversion runs only after the call returns,
 * so it carries what the server wrote; if the call throws, the conversion never runs and the throw
 * reaches the caller.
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
    /// <summary>The server receivers of GST_SettingMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_SettingMaster_BLL
    {
        /// <summary>
        /// Inside GST_SettingMaster_BLL this name resolves to the nested class first, so calls
        /// written as GST_SettingMaster_DALC.Insert here reach these wrappers rather than any type
        /// of the same name in another namespace.
        /// </summary>
        static class GST_SettingMaster_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // Built here because the server member takes a BrasatiaException by ref, while
                // this method's out parameter is a WebtelException.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_SettingMaster_DALC_InsertGST_SettingMaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetSingleOrAllSettingMasterList(GetRemotClassObject remoteClient, long pmb_AssessId, long pmb_PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_SettingMaster_DALC_GetDataGST_SettingMasterList(pmb_AssessId, pmb_PremiseId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// FromDate and ToDate are long values passed with the year, month and keys to the
            /// server's settings-log query; no range check is made here.
            /// </summary>
            public static DataSet SelectWhere(GetRemotClassObject remoteClient, long FromDate, long ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.SettingMaster_DALC_LoadSettingsLogData(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// ExecuteQuery and ExecuteDuplicateQuery below differ only in the server member they
            /// call; both pass the ArrayList through unchanged.
            /// </summary>
            public static bool ExecuteQuery(GetRemotClassObject remoteClient, ArrayList AL, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_SettingMaster_DALC_ExecuteQuery(AL, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool ExecuteDuplicateQuery(GetRemotClassObject remoteClient, ArrayList AL, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_SettingMaster_DALC_ExecuteDuplicateQuery(AL, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetDataSet(GetRemotClassObject remoteClient, ArrayList AL, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_SettingMaster_DALC_GetDataSet(AL, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        /// <summary>
        /// Wraps the report status and type lookups the same way as the setting calls above,
        /// converting each BrasatiaException to a WebtelException after the call.
        /// </summary>
        static class GST_reports_DALC
        {
            /// <summary>
            /// RetPrd and IsForm2A2B are passed to the server unchanged, with no check on their
            /// values here.
            /// </summary>
            public static DataSet Get_PSActionStatus(GetRemotClassObject remoteClient, long pmb_AssessId, long pmb_PremiseId, int RetPrd, int IsForm2A2B, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_SettingMaster_DALC_GetPurchseActionStatus(pmb_AssessId, pmb_PremiseId, RetPrd, IsForm2A2B, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet Get_PSActionType(GetRemotClassObject remoteClient, long pmb_AssessId, long pmb_PremiseId, int RetPrd, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_SettingMaster_DALC_GetPurchseActionType(pmb_AssessId, pmb_PremiseId, RetPrd, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
