using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ISDCredit_BLL, joined to the server object's members.</summary>
    public partial class GST_ISDCredit_BLL
    {
        static class objGSTISD
        {
            public static bool InsertISDCreditreceived(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ISDCreditReceived_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetGSTR_ISDCredit(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetGSTR_ISDCredit_DALC_GetISD", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static DataSet GetGSTR_ISDCreditConsQtr(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetGSTR_ISDCredit_DALC_GetISD_Quarterly", args);
                e = (WebtelException.WebtelException)args[4];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
