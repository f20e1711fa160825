using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_4OutwardSupplies_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool BLInsertGST4OutwardSuppliesRegister(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST4OutwardSupplies_DALC_OutwardSuppliesRegister", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet BLGetInvoiceData(this GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, short MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "OutSupplies_DALC_GetDataOutwardSupplies", args);
            e = (WebtelException.WebtelException)args[4];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
