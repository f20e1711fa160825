using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_2AISDCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2AISDCreditReceived_BLL
    {
        static class db
        {
            public static bool DA_InsertISDCreditReceived(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_2AISDCreditReceived_DALC_Insert", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
            public static bool DA_UpdateISDCreditReceived(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_2AISDCreditReceived_DALC_Update", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
            public static DataSet DA_GetGSTR_2AISDListForCompare(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_2AISDCreditReceived_DALC_GetISDListForCompare", args);
                webexception = (WebtelException.WebtelException)args[4];
                return result;
            }
        }
    }
}
