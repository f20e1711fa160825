using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_FileToken_BLL, joined to the server object's members.</summary>
    public partial class GST_FileToken_BLL
    {
        static class GST_FileToken_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_FileToken_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool Update(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_FileToken_DALC_Update", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FileToken_DALC_GetCurrentMonthData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, FormType, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FileToken_DALC_GetCurrentMonthDataByFormType", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetToken(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FileToken_DALC_GetToken", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static DataSet GetToken1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FileToken_DALC_GetToken1", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static DataSet GetTokenAnnual(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, GSTUtility.ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, obj_ReturnType, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_FileToken_DALC_GetTokenAnnual", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
        }
    }
}
