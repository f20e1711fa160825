/*
 * Forwards the debit and credit note register calls of the GSTR-1A business class to a remote
 * client object through one nested helper that keeps no state. Each call receives the remote
 * client from its caller, so the helper never owns or opens a connection itself; selecting a
 * database and closing are separate calls. The data and lookup calls create a fresh
 * WebtelException, pass it by ref to the remote member, then convert it with
 * ExceptionCarrier.AsBrasatia into the out parameter their callers read.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GSTR1A_DebitCreditNoteRegister_BLL, joined to the server object's members.</summary>
    public partial class GSTR1A_DebitCreditNoteRegister_BLL
    {
        /// <summary>
        /// ObjDalcCalls has no fields, so one instance per business object serves every call.
        /// </summary>
        readonly ObjDalcCalls objDalc = new ObjDalcCalls();

        sealed class ObjDalcCalls
        {
            public bool OpenWithClientDBName(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.SelectDatabase(dbName);
            }
            public void GSTR1A_Close(GetRemotClassObject remoteClient)
            {
                remoteClient.CloseConnection();
            }
            /// <summary>
            /// bData is forwarded as is; nothing here serializes or checks it. If the remote call
            /// throws, the out parameter is never set and the exception reaches the caller.
            /// </summary>
            public bool GSTR1A_InsertDebitCreditRegisterMaster(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.CreditDebitMaster_DALC_InsertCreditDebitNote1A(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// No note key is passed; the remote member receives only the exception holder.
            /// </summary>
            public bool GSTR1A_DeleteCreditDebitNoteRegisterRecord(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.DALC_DeleteCreditDebitRegisterMaster1A(ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GSTR1A_GetDrCrData(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetDrCrData1A(InvoiceId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public bool GSTR1A_CheckIfDebitCreditNoteNoExist(GetRemotClassObject remoteClient, long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_CreditDebitRegisterMaster_DALC_IfNoteExist1A(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
