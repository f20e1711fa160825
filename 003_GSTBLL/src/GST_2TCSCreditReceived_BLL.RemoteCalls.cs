using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_2TCSCreditReceived_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertTCSCreditReceived(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_2TCSCreditReceived_DALC_InsertTCSCredit", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool UpdateTCSCreditReceived(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_2TCSCreditReceived_DALC_UpdateTCSCredit", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetTCSCreditData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GSTR2GetTCSCreditData", args);
            e = (WebtelException.WebtelException)args[4];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetTCSCreditDataForCompare(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GSTR2GetTCSCreditDataForCompare", args);
            e = (WebtelException.WebtelException)args[4];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
