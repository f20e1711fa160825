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
                bool result = remoteClient.GST_BankMaster_DALC_BankMasterRegister(bData, ref webexception);
                return result;
            }
            public DataSet GetBankMasterData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_BankMaster_DALC_GetDataBankMaster(Assesseeid, PremiseId, ref webexception);
                return result;
            }
            public bool UpdateDelFlag(GetRemotClassObject remoteClient, long BankId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_BankMaster_DALC_UpdateDelFlag(BankId, DelFlag, ref webexception);
                return result;
            }
        }
    }
}
