/*
 * Forwards the bank master registration, reads and delete-flag updates of GST_BankMaster_BLL to
 * the remote GST_BankMaster_DALC_* members, through one field-less call object in a readonly
 * field. Each method gives the caller a new exception instance, which the remote member receives
 * by ref.
 */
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
                return remoteClient.GST_BankMaster_DALC_BankMasterRegister(bData, ref webexception);
            }
            /// <summary>
            /// Keyed by assessee and premise as double values, unlike UpdateDelFlag, which takes a
            /// long BankId.
            /// </summary>
            public DataSet GetBankMasterData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_BankMaster_DALC_GetDataBankMaster(Assesseeid, PremiseId, ref webexception);
            }
            /// <summary>
            /// Passes BankId and DelFlag through unchanged. Which DelFlag values are accepted, and
            /// what each one means, rests with the remote member.
            /// </summary>
            public bool UpdateDelFlag(GetRemotClassObject remoteClient, long BankId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_BankMaster_DALC_UpdateDelFlag(BankId, DelFlag, ref webexception);
            }
        }
    }
}
