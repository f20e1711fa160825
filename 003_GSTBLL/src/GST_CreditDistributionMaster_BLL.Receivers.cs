using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_CreditDistributionMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_CreditDistributionMaster_BLL
    {
        static class GST_CreditDistributionMaster_DALC
        {
            public static bool InsertCreditDistributionRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_CreditDistributionMaster_DALC_InsertCreditDistributionMaster", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetCreditDistributionData(GetRemotClassObject remoteClient, double CrDistributionMasterId, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { CrDistributionMasterId, AssesseeId, PremiseId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetCreditDistributionData", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet DeleteCreditDistributionChildData(GetRemotClassObject remoteClient, double CrDistributionMasterId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { CrDistributionMasterId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_CreditDistributionMaster_DALC_DeleteCreditDistributionChildData", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool IsISDMasterUsed(GetRemotClassObject remoteClient, long MasterId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { MasterId, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_CreditDistributionMaster_DALC_IsISDMasterUsed", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
        }
    }
}
