using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_ErpCompany_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert_ErpComapny(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_ErpCompany_DALC_Insert", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        public static DataSet GetAllErpCompanyList(this GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ErpCompany_DALC_GetAllErpCompanyList", args);
            webexception = (WebtelException.WebtelException)args[0];
            return result;
        }
        public static DataSet GetAllErpCompanyListByPremiseID(this GetRemotClassObject remoteClient, double PremiseID, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            object[] args = new object[] { PremiseID, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ErpCompany_DALC_GetAllErpCompanyListByPremiseID", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
    }
}
