using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The bank master receiver of GST_BankMaster_BLL, joined to the server object's GST_BankMaster_DALC_* members.</summary>
    public partial class GST_BankMaster_BLL
    {
        readonly BankMasterCalls objDACGST_BankMaster = new BankMasterCalls();

        sealed class BankMasterCalls
        {
            public bool InsertBankMasterRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_BankMaster_DALC_BankMasterRegister", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public DataSet GetBankMasterData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_BankMaster_DALC_GetDataBankMaster", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public bool UpdateDelFlag(GetRemotClassObject remoteClient, long BankId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { BankId, DelFlag, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_BankMaster_DALC_UpdateDelFlag", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
        }
    }
}
