using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_AuthorisedSignatory_BLL, joined to the server object's members.</summary>
    public partial class GST_AuthorisedSignatory_BLL
    {
        readonly ObjDACGST_AuthorisedSignatoryCalls objDACGST_AuthorisedSignatory = new ObjDACGST_AuthorisedSignatoryCalls();

        sealed class ObjDACGST_AuthorisedSignatoryCalls
        {
            public bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AuthorisedSignatory_DALC_InsertGST_AuthorisedSignatory", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public bool Delete(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public bool DeleteByKMPId(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, double KMPId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, KMPId, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseIdKMPId", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public DataSet GetDataGST_AuthorisedSignatoryList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
        }
    }
}
