/*
 * Backs GST_DbCrPurchaseRegister2B_BLL with one nested static class of wrappers around the server
 * object's purchase credit and debit note members. Each wrapper makes a WebtelException, passes it
 * by ref to a GetRemotClassObject member, and converts what the variable holds afterward with
 * ExceptionCarrier.AsBrasatia. That result is written into the caller's ref BrasatiaException,
 * whose incoming value is never read. All wrappers except GetPurchageDrCrData call the same server
 * members as GST_DbCrPurchaseRegister_BLL's receivers; GetPurchageDrCrData alone reaches a
 * separate 2B member.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_DbCrPurchaseRegister2B_BLL (the GSTR-2B purchase notes), joined to the server object's members.</summary>
    public partial class GST_DbCrPurchaseRegister2B_BLL
    {
        /// <summary>
        /// The result of each server call is returned unchanged; only the exception passes through
        /// a conversion.
        /// </summary>
        static class cls_GST_DbCrPurchaseRegister2B
        {
            /// <summary>
            /// Sends no key or filter, only the exception, so any choice of which notes to delete
            /// is made by the server member.
            /// </summary>
            public static bool DeleteCreditDebitNoteRegister(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                // w and e start as the same object, but because e goes by ref the server member
                // may point e at a different exception; it is e's final value, not w, that gets
                // converted.
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                bool result = remoteClient.CrDbPurchase_DALC_DeleteCrDbNote(ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool GetCFSData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                bool result = remoteClient.GST_DbCrPurchase_DALC_GetCFSData(AssesseeId, PremiseId, Fyear, Monthid, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// formType and IsISD are plain ints passed through without range checks, so any value
            /// the server accepts is allowed.
            /// </summary>
            public static DataSet GetGSTR2ADbCrList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                DataSet result = remoteClient.DALC_GetGSTR2ADrCrList(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Uses the same filters as GetGSTR2ADbCrList but without formType.
            /// </summary>
            public static DataSet GetGSTR2ADbCrListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                DataSet result = remoteClient.DALC_GetGSTR2ADrCrListForApproval(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetGSTR2ASettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                DataSet result = remoteClient.DALC_GetGSTR2ASettledNotes(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Here the fresh exception goes by ref directly, with no second variable, which
            /// converts the same final value as the two-variable form above; the read reaches
            /// DALC_GetPurchaseDrCrData2B.
            /// </summary>
            public static DataSet GetPurchageDrCrData(GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetPurchaseDrCrData2B(InvoiceId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// Insert and update both take a serialized payload and differ only in the server
            /// member they reach.
            /// </summary>
            public static bool InsertDbCrPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                bool result = remoteClient.CrDbPurchase_DALC_InsertCrDbNote(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool UpdateDbCrPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                bool result = remoteClient.CrDbPurchase_DALC_UpdateCrDbNote(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
