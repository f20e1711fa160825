using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ChallanTaxPaid_BLL, joined to the server object's members.</summary>
    public partial class GST_ChallanTaxPaid_BLL
    {
        static class dlObj
        {
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static GST_ChallanTaxPaid getTaxPaidEntity() { return new GST_ChallanTaxPaid(); }
            public static bool AddUpdateChallanTaxPaid(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ChallanTaxPaid_DALC_InsertGST_ChallanTaxPaid", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool GST_ChallanTaxPaidDelete(GetRemotClassObject remoteClient, string Id, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Id, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ChallanTaxPaid_DALC_DeleteGST_ChallanTaxPaid", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class DataLoadObj
        {
            public static DataSet GetChallanData(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidList", args);
                e = (BrasatiaException.BrasatiaException)args[0];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
