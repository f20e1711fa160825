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
        static class GST_SettingMaster_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_SettingMaster_DALC_InsertGST_SettingMaster", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetSingleOrAllSettingMasterList(GetRemotClassObject remoteClient, long pmb_AssessId, long pmb_PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { pmb_AssessId, pmb_PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_SettingMaster_DALC_GetDataGST_SettingMasterList", args);
                e = (BrasatiaException.BrasatiaException)args[2];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet SelectWhere(GetRemotClassObject remoteClient, long FromDate, long ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SettingMaster_DALC_LoadSettingsLogData", args);
                e = (BrasatiaException.BrasatiaException)args[6];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool ExecuteQuery(GetRemotClassObject remoteClient, ArrayList AL, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AL, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_SettingMaster_DALC_ExecuteQuery", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool ExecuteDuplicateQuery(GetRemotClassObject remoteClient, ArrayList AL, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AL, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_SettingMaster_DALC_ExecuteDuplicateQuery", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetDataSet(GetRemotClassObject remoteClient, ArrayList AL, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AL, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_SettingMaster_DALC_GetDataSet", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class GST_reports_DALC
        {
            public static DataSet Get_PSActionStatus(GetRemotClassObject remoteClient, long pmb_AssessId, long pmb_PremiseId, int RetPrd, int IsForm2A2B, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { pmb_AssessId, pmb_PremiseId, RetPrd, IsForm2A2B, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_SettingMaster_DALC_GetPurchseActionStatus", args);
                e = (BrasatiaException.BrasatiaException)args[4];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet Get_PSActionType(GetRemotClassObject remoteClient, long pmb_AssessId, long pmb_PremiseId, int RetPrd, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { pmb_AssessId, pmb_PremiseId, RetPrd, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_SettingMaster_DALC_GetPurchseActionType", args);
                e = (BrasatiaException.BrasatiaException)args[3];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
