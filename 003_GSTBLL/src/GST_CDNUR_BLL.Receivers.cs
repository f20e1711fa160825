using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_CDNUR_BLL, joined to the server object's members.</summary>
    public partial class GST_CDNUR_BLL
    {
        sealed class GST_CDNUR_DALC
        {
            public DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_CDNUR_DALC_GetCurrentMonthData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public bool InsertData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_CDNUR_DALC", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
        }
    }
}
