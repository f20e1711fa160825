using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_GetAll2ASingleClick_BLL, joined to the server object's members.</summary>
    public partial class GST_GetAll2ASingleClick_BLL
    {
        static class GST_GetAll2ASingleClick_DALC
        {
            public static DataSet GetAll2APremiseMaster(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception, string formType, int Fyear, int MonthId)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception, formType, Fyear, MonthId };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GetAll2ASingleClick_DALC_GetAll2APremiseMaster", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static DataSet GetAssigned2APremiseMaster(GetRemotClassObject remoteClient, long userID, out BrasatiaException.BrasatiaException webexception, string formType, int Fyear, int MonthId)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { userID, webexception, formType, Fyear, MonthId };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GetAll2ASingleClick_DALC_GetAssigned2APremiseMaster", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
        }
        static class GST_CashPayable_DALC
        {
            public static bool InsertData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_CashPayable_DALC_Insert(bData, ref webexception);
                return result;
            }
        }
    }
}
