using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_BusinessPlace_BLL, joined to the server object's members.</summary>
    public partial class GST_BusinessPlace_BLL
    {
        sealed class BusinessPlace_DALC
        {
            public bool AddBusinessPlace(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_BusinessPlace_DALC_InsertGST_BusinessPlace", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetAllBusinessPlaceList(GetRemotClassObject remoteClient, long BusinessVerticalId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { BusinessVerticalId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_BusinessPlace_DALC_GetDataGST_BusinessPlaceList", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetPremiseDataByBusVirticalCode(GetRemotClassObject remoteClient, string BusVirticalCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { BusVirticalCode, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_PremiseMaster_DALC_GetPremiseDataByBusVirticalCode", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetPremiseDataByUnitCode(GetRemotClassObject remoteClient, string UnitCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { UnitCode, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_PremiseMaster_DALC_GetPremiseDataByUnitCode", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public bool UpdateBusinessPlaceDelFlag(GetRemotClassObject remoteClient, long BusinessPlaceId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { BusinessPlaceId, DelFlag, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_BusinessPlace_DALC_UpdateDelFlag", args);
                e = (WebtelException.WebtelException)args[2];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
