using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public static partial class gstRef
    {
        public static partial class DataBll
        {
            /// <summary>The server receiver GST_AdjustmentOfITC_DAL, joined to the server object's members.</summary>
            public static class GST_AdjustmentOfITC_DAL
            {
                public static GSTEntity.GST_AdjustmentOfITC GST_AdjustmentOfITCTable()
                {
                    return new GSTEntity.GST_AdjustmentOfITC();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { bData, webexception };
                    bool result = RemoteByName.Call<bool>(remoteClient, "GST_AdjustmentOfITC_DALC_AdjustmentOfITCRegister", args);
                    webexception = (BrasatiaException.BrasatiaException)args[1];
                    return result;
                }
                public static DataSet GetAdjustmentITCData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                    DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetAdjustmentOfITCData", args);
                    webexception = (BrasatiaException.BrasatiaException)args[4];
                    return result;
                }
                public static DataSet GetAdjustmentITCDataQuarterly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
                {
                    WebtelException.WebtelException e = new WebtelException.WebtelException();
                    object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
                    DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetAdjustmentOfITCDataQuarterly", args);
                    e = (WebtelException.WebtelException)args[4];
                    webexception = ExceptionCarrier.AsBrasatia(e);
                    return result;
                }
            }
        }
    }
}
