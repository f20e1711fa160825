using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_Filingdate3B_BLL, joined to the server object's members.</summary>
    public partial class GST_Filingdate3B_BLL
    {
        static class GST_FilingDate3B_DALC
        {
            public static bool Insert_Data(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_FilingDate3B_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetCurrentYearData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FilingDate3B_DALC_GetCurrentYearData", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, Monthid, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FilingDate3B_DALC_GetCurrentMonthData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
        }
    }
}
