using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_2ISDCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2ISDCreditReceived_BLL
    {
        static class CreditReceivedFactory
        {
            public static GST_2ISDCreditReceived ClearGST_2ISDCreditReceivedObject() { return new GST_2ISDCreditReceived(); }
        }
        static class CreditInsertService
        {
            public static bool Add(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ISDCreditReceived_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
        }
        static class Holder315
        {
            public static bool Update(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_2ISDCreditReceived_DALC_Update", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class SingletonHolder033
        {
            public static DataSet GetGST2ISDList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_2ISDCreditReceived_DALC_GetISDList", args);
                e = (WebtelException.WebtelException)args[4];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class SingletonHolder189
        {
            public static DataSet GetGST2ISDListForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_2ISDCreditReceived_DALC_GetISDListForCompare", args);
                e = (WebtelException.WebtelException)args[4];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
