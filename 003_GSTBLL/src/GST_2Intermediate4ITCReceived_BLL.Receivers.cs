using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_2Intermediate4ITCReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2Intermediate4ITCReceived_BLL
    {
        static class db
        {
            public static bool DA_InsertGST2IntermediateRegister(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_2IntermediateData_DALC_IntermediateData4ITCReceivedRegister", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
            public static DataSet DA_GetData(GetRemotClassObject remoteClient, int MonthId, int Fyear, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { MonthId, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetIntermediateData4ITCReceived", args);
                webexception = (WebtelException.WebtelException)args[2];
                return result;
            }
        }
    }
}
