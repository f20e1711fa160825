using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of ImportTallyData_BLL, joined to the server object's members.</summary>
    public partial class ImportTallyData_BLL
    {
        static class SingletonHolder120
        {
            public static DataSet kbs(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { Assesseeid, PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "ImportTallyData_DALC_GetMasterData", args);
                e = (WebtelException.WebtelException)args[2];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
