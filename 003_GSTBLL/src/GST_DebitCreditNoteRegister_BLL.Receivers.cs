/*
 * Supplies GST_DebitCreditNoteRegister_BLL with the small helpers it calls and with
 * GST_DebitCreditNoteRegister_DALC, a nested static class that forwards every register operation
 * to a member of the remote server object. The helpers cover request-type names, a
 * case-insensitive string match, slicing a row list, and turning a byte array into a DataSet. Each
 * DALC wrapper creates a WebtelException, passes it by ref to the server member, and converts what
 * that variable holds afterward with ExceptionCarrier.AsBrasatia into the caller's out
 * BrasatiaException. The server's bool, DataSet or byte array is returned unchanged.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_DebitCreditNoteRegister_BLL, joined to the server object's members, and the helpers it calls.</summary>
    public partial class GST_DebitCreditNoteRegister_BLL
    {
        /// <summary>How the register is sent (ApplicationConstant.REQUEST_TYPE_*); nothing sets it, so the serialized-bytes path is taken.</summary>
        string RequestSourceType;

        /// <summary>
        /// Request type names; when matched with StringUtil.EqulsIgnoreType, case does not matter,
        /// so "sync" or "Sync" equals REQUEST_TYPE_SYNC.
        /// </summary>
        static class ApplicationConstant
        {
            public const string REQUEST_TYPE_ASYNC = "ASYNC";
            public const string REQUEST_TYPE_SYNC = "SYNC";
        }
        static class StringUtil
        {
            /// <summary>
            /// Compares ordinal characters while ignoring case and does not throw on null: two
            /// nulls are equal, and null against "SYNC" is false, so an unset RequestSourceType
            /// matches neither constant.
            /// </summary>
            public static bool EqulsIgnoreType(string a, string b) { return string.Equals(a, b, StringComparison.OrdinalIgnoreCase); }
        }
        static class SerializationUtil
        {
            /// <summary>
            /// Returns a new list holding count rows starting at index; the rows themselves are the
            /// same objects, not copies. GetRange throws when index or count is negative or when
            /// index plus count passes the end, so with 1203 rows a slice at index 1000 must use
            /// count 203, not 500.
            /// </summary>
            public static List<EntityPChild> GetList(List<EntityPChild> rows, int index, int count) { return rows.GetRange(index, count); }
        }
        static class DataSetConversion
        {
            /// <summary>
            /// Forwards to Multiplicites.GetDataSetFromByte; the consolidate calls below return
            /// byte arrays rather than DataSets, and this is the shown route from such a payload to
            /// a DataSet.
            /// </summary>
            public static DataSet GetDataSet(byte[] payload) { return Multiplicites.GetDataSetFromByte(payload); }
        }
        /// <summary>
        /// The out exception of each wrapper is set on every normal return, so callers can read it
        /// even after success.
        /// </summary>
        static class GST_DebitCreditNoteRegister_DALC
        {
            /// <summary>
            /// Overloads are chosen by argument type: a List of EntityPChild goes to
            /// DebitcreditnoteInsert, and a serialized byte array goes to
            /// CreditDebitMaster_DALC_InsertCreditDebitNote. The list is passed as is, without
            /// slicing here.
            /// </summary>
            public static bool InsertDebitCreditRegister(GetRemotClassObject remoteClient, List<EntityPChild> rows, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.DebitcreditnoteInsert(rows, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static bool InsertDebitCreditRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.CreditDebitMaster_DALC_InsertCreditDebitNote(bData, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// Carries no key or filter, so whatever the server member removes is chosen on its
            /// side; DeleteNoteById below targets one note by NoteId.
            /// </summary>
            public static bool DeleteCreditDebitNoteRegister(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.CreditDebitRegisterMaster_DALC_DeleteCreditDebitRegisterMaster(ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetDrCrData(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetDrCrData(InvoiceId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// Passes NoteId, the note number, party, assessee, premise, type and two year values,
            /// Fyear and noteFyear, in that order; the two years are both int, so swapping them at
            /// a call site compiles without warning.
            /// </summary>
            public static bool IfNoteExist(GetRemotClassObject remoteClient, long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, int noteFyear, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.GST_CreditDebitRegisterMaster_DALC_IfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, noteFyear, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static bool DeleteNoteById(GetRemotClassObject remoteClient, long NoteId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.DbCrNoteMaster_DALC_DeleteNoteByNoteId(NoteId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// GetDrCrList, GetDrCrListByNoteNum and GetDrCrListYearly narrow the same keys
            /// differently: by month, by month and note number, and by year only. GetDbCrList also
            /// takes only the year but reaches a different member, GetDbCrList.
            /// </summary>
            public static DataSet GetDrCrList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_DbCr_DALC_GetDbCrList(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetDrCrListByNoteNum(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, string NoteNum, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_DbCr_DALC_GetDbCrListByNoteNum(AssesseeId, PremiseId, Fyear, MonthId, NoteNum, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetDrCrListYearly(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_DbCr_DALC_GetDbCrListYearly(AssesseeId, PremiseId, Fyear, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetDbCrList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GetDbCrList(AssesseeId, PremiseId, Fyear, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static bool UpdateDebitCreditRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                // e starts as the same object as w, but since it is passed by ref the server may
                // replace it, and the converted value is e's, not w's.
                WebtelException.WebtelException e = w;
                bool result = remoteClient.CreditDebitMaster_DALC_UpdateCreditDebitNote(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Reads by month through CreditDebitMaster_DALC_GetDrCrData_dup, a different member
            /// from the GetDrCrData lookup by InvoiceId above.
            /// </summary>
            public static DataSet GetDrCrData_dup(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.CreditDebitMaster_DALC_GetDrCrData_dup(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_DbCr_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// Returns the server's raw bytes without decoding; the Amended variant further down
            /// has the same keys and return type.
            /// </summary>
            public static byte[] GetInvoiceListConsolidate(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                byte[] result = remoteClient.GST_GetInvoiceListConsolidate_DALC_GetDbCrList(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// An optional parameter must follow the required ones, including the out parameter, so
            /// a caller that omits noteid sends 0. InvoiceNo is passed as the note number, with
            /// InvFyear and InvMonth as a second period beside Fyear and MonthId.
            /// </summary>
            public static DataSet GetDataByNoteNum(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long noteid = 0)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                DataSet result = remoteClient.GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNum(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref e, noteid);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Here the exception goes by ref directly, so the converted value is whatever the
            /// server leaves in w; NtType and noteId travel with the note number.
            /// </summary>
            public static bool IsNoteNumExistAmmended(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, string NtType, long noteId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.GST_DebitCreditNoteMaster_DALC_IsNoteNumExistAmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, NtType, noteId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static byte[] GetInvoiceListConsolidateAmended(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                byte[] result = remoteClient.GST_GetInvoiceListConsolidate_DALC_GetDbCrListAmended(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            /// <summary>
            /// Both ids default to 0, so a call giving neither sends 0 for noteid and Org_noteid;
            /// setting Org_noteid alone needs a named argument.
            /// </summary>
            public static DataSet GetDataByNoteNumAmended(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long noteid = 0, long Org_noteid = 0)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                WebtelException.WebtelException e = w;
                DataSet result = remoteClient.GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNumAmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref e, noteid, Org_noteid);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Yearly list of amended notes for one assessee and premise; it takes long ids where
            /// the other yearly reads take double.
            /// </summary>
            public static DataSet GetDataAmmendedListYearly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_DebitCreditNoteMaster_DALC_GetAmmendedListYearly(AssesseeId, PremiseId, Fyear, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
        }
    }
}
