using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server object's members under the names GST_DebitCreditNoteRegisterEinv_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertDrCrEinv(this GetRemotClassObject remoteClient, List<EntityPChild> rows, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { rows, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr2", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        public static bool InsertDrCrEinv(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        public static DataSet GetInvoiceList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_DebitCreditNoteMasterEinv_DALC_GetDbCrList", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        public static DataSet GetDebitCreditNoteMaster(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_DebitCreditNoteMasterEinv_DALC_GetDrCrNoteMaster", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
    }
}
