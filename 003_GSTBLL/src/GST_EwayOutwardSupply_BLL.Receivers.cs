using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_EwayOutwardSupply_BLL, joined to the server object's members.</summary>
    public partial class GST_EwayOutwardSupply_BLL
    {
        static class FLMobj
        {
            public static bool ExecuteMethod(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_EwayOutwardSupply_DALC_InsertEwayOutwardSupply", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
        }
        static class objBLmobj
        {
            public static bool ExecuteMethod(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_EwayOutwardSupply_UpdateEwayOutwardSupply", args);
                webexception = (WebtelException.WebtelException)args[1];
                return result;
            }
        }
        /// <summary>The month's e-way list (the server's read overload of UpdateEwayOutwardSupply).</summary>
        static class GBLobj
        {
            public static DataSet ExecuteMethod(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_EwayOutwardSupply_UpdateEwayOutwardSupply", args);
                webexception = (WebtelException.WebtelException)args[4];
                return result;
            }
        }
        static class GBLMonthlyobj
        {
            public static DataSet ExecuteMethod(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_EwayOutwardSupply_GetDataEwayMonthly", args);
                webexception = (WebtelException.WebtelException)args[4];
                return result;
            }
        }
    }
}
