using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ComputationListData_BLL, joined to the server object's members.</summary>
    public partial class GST_ComputationListData_BLL
    {
        static class dlObj
        {
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static gst_ComputationListData getGST_ComputationListDataEntity() { return new gst_ComputationListData(); }
            public static bool AddUpdateComputationListData(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ComputationListData_DALC_ComputationListDataRegister", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class DataLoadObj
        {
            public static DataSet AssemblyTable() { return new DataSet(); }
            public static DataSet GetDetailsFromComputationListData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, DealerType _DealerType, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, _DealerType, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetComputationListData", args);
                e = (BrasatiaException.BrasatiaException)args[5];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
