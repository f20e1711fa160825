using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_CertificateB2_BLL, joined to the server object's members.</summary>
    public partial class GST_CertificateB2_BLL
    {
        sealed class GST_CertificateB2_DALC
        {
            public DataSet GST_CertificateB2_GetAddress(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_CertificateB2Master_DALC_GetAddress", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public DataSet GST_CertificateB2_GetData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int FYear, long AuditorId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, FYear, AuditorId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_CertificateB2Master_DALC_GetData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public bool GST_CertificateB2_Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_CertificateB2Master_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
        }
    }
}
