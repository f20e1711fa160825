using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of gst_businessdetail_BLL, joined to the server object's members.</summary>
    public partial class gst_businessdetail_BLL
    {
        readonly ObjDACBussiness_detailsCalls objDACBussiness_details = new ObjDACBussiness_detailsCalls();

        sealed class ObjDACBussiness_detailsCalls
        {
            public bool InsertBussiness_details(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "BusinessDetails_DALC_InsertBusinessDetails", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public DataSet GetBussiness_details(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "BusinessDetails_DALC_GetBusinessDetails", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public bool DeleteBusinessDetails(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.BusinessDetails_DALC_DeleteBusinessDetails(Assesseeid, PremiseId, ref webexception);
                return result;
            }
        }
    }
}
