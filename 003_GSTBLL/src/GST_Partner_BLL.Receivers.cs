using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_Partner_BLL, joined to the server object's members.</summary>
    public partial class GST_Partner_BLL
    {
        static class GST_Partner_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_Partner_DALC_InsertGST_Partner", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool DeleteByAsseseeIdPremiseId(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_Partner_DALC_DeleteByAsseseeIdPremiseId", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public static bool DeleteByAsseseeIdPremiseIdKMPId(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, double KMPId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, KMPId, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_Partner_DALC_DeleteByAsseseeIdPremiseIdKMPId", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet GetGSTPartnerList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_Partner_DALC_GetDataGST_PartnerList", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
        }
    }
}
