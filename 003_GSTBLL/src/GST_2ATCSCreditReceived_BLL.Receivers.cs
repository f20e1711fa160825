using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_2ATCSCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2ATCSCreditReceived_BLL
    {
        static class db
        {
            public static bool DA_InsertGST2A_TCSCREDITRECEIVED(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_2ATCSCreditReceived_DALC_InsertTCSCredit", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
            public static bool DA_UpdateGST2ATCSCreditReceived(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_2ATCSCreditReceived_DALC_UpdateTCSCredit", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
            public static DataSet DA_GetGST2ATCSCreditData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GSTR2AGetTCSCreditData", args);
                webexception = (WebtelException.WebtelException)args[4];
                return result;
            }
            public static DataSet DA_GetGST2ATCSCreditForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GSTR2AGetTCSCreditDataForCompare", args);
                webexception = (WebtelException.WebtelException)args[4];
                return result;
            }
        }
    }
}
