using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_3BOffsetLiablity_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert3BOffSet(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_3BOffsetLiablity_DALC_InsertGST_3BOffsetLiablity", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static DataSet Get3BOfSetData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_3BOffsetLiablity_DALC_GetDataGST_3BOffsetLiablityById", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
    }
}
