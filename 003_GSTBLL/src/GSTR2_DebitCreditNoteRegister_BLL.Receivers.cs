/*
 * Groups the GSTR-2 purchase debit and credit note work of its business class into small static
 * classes. Factories each return a new, empty entity, and one-method readers and writers forward
 * to a remote client object. The forwarding methods are of two kinds. Some pass the caller's ref
 * BrasatiaException straight to a remote member that takes the same type. The rest create a
 * WebtelException, pass that by ref, and overwrite the caller's value with
 * ExceptionCarrier.AsBrasatia of it, never reading what came in. None of these classes holds
 * state.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GSTR2_DebitCreditNoteRegister_BLL, joined to the server object's members.</summary>
    public partial class GSTR2_DebitCreditNoteRegister_BLL
    {
        /// <summary>
        /// Each factory call returns a new entity, so two calls never share an object; the _dup and
        /// _Dump factories below follow the same rule for their own entity types.
        /// </summary>
        static class RegisterFactory
        {
            public static GST2_DbCrPurchaseRegister GetDataMaster() { return new GST2_DbCrPurchaseRegister(); }
        }
        static class DetailsFactory
        {
            public static GST2_DbCrPurchaseDetails GetDataDetails() { return new GST2_DbCrPurchaseDetails(); }
        }
        static class RegisterDupFactory
        {
            public static GST2_DbCrPurchaseRegister_dup GetDataMaster_DUP() { return new GST2_DbCrPurchaseRegister_dup(); }
        }
        static class DetailsDupFactory
        {
            public static GST2_DbCrPurchaseDetails_dup GetDataDetails_DUP() { return new GST2_DbCrPurchaseDetails_dup(); }
        }
        /// <summary>
        /// Returns GST_DbCrPurchaseDetails, the same detail type the GSTR-4 register's
        /// clsGST_DbCrPurchaseDetailsDLC.GetObject builds.
        /// </summary>
        static class GstDetailsFactory
        {
            public static GST_DbCrPurchaseDetails GetDataR2ADetails() { return new GST_DbCrPurchaseDetails(); }
        }
        static class GstMasterFactory
        {
            public static GST_DbCrPurchaseMaster GetDataR2AMaster() { return new GST_DbCrPurchaseMaster(); }
        }
        static class GstDetailsDumpFactory
        {
            public static GST_2DbCrPurchaseDetails_Dump GetDataR2ADetailsDump() { return new GST_2DbCrPurchaseDetails_Dump(); }
        }
        static class GstRegisterDumpFactory
        {
            public static GST_2DbCrPurchaseRegister_Dump GetDataR2AMasterDump() { return new GST_2DbCrPurchaseRegister_Dump(); }
        }
        static class RegisterSaver
        {
            /// <summary>
            /// bData is handed to the remote insert untouched, and the caller's ref exception goes
            /// with it unconverted, so the caller must assign it beforehand.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_DebitCreditNoteRegister_DALC_Insert(bData, ref webexception);
            }
        }
        static class InvoiceDataQuery
        {
            /// <summary>
            /// Takes no assessee, premise or period; the remote member alone decides which rows
            /// come back.
            /// </summary>
            public static DataSet GetData(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_DebitCreditNoteRegister_DALC_GetData(ref webexception);
            }
        }
        static class DebitCreditNoteReader
        {
            public static DataSet GetDebitCreditInvoiceDataById(GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_GetDebitCreditData(InvoiceId, ref webexception);
            }
        }
        static class PurchaseDebitCreditNoteReader
        {
            /// <summary>
            /// Type is forwarded as given alongside InvoiceId; this method neither checks nor maps
            /// it.
            /// </summary>
            public static DataSet GetPurchaseDebitCreditNoteDataById(GetRemotClassObject remoteClient, long InvoiceId, string Type, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_GetPurchaseDebitCreditDataByID(InvoiceId, Type, ref webexception);
            }
        }
        static class DebitCreditNoteUpdater
        {
            public static bool UpdateGST2PurchaseDrCrRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.CreditDebit2_DALC_Update(bData, ref webexception);
            }
        }
        static class DebitCreditListReader
        {
            /// <summary>
            /// Assessee and premise arrive as double here, while the settled-notes, eligibility and
            /// summary queries below take long, so callers must supply the type each method
            /// expects.
            /// </summary>
            public static DataSet GetDebitCreditListData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_DbCr_DALC_GetDbCrList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
        static class YearlyDebitCreditListReader
        {
            /// <summary>
            /// The first of the converting kind. Whatever the caller's webexception held on entry
            /// is discarded and replaced by the converted WebtelException after the remote call
            /// returns. If that call throws, the caller's variable is left as it was.
            /// </summary>
            public static DataSet GetDebitCreditListDataYearly(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetDbCrListYearly(AssesseeId, PremiseId, Fyear, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class DebitCreditCompareListReader
        {
            /// <summary>
            /// Shares its argument list with GetDebitCreditListData but calls the compare member,
            /// passing the caller's ref exception through unconverted.
            /// </summary>
            public static DataSet GetDebitCreditListForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_DbCr_DALC_GetDbCrListForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
        static class DebitCreditInvoiceDataReader
        {
            /// <summary>
            /// Reads by assessee, premise, financial year and month rather than by note id, with
            /// the caller's exception passed through unconverted.
            /// </summary>
            public static DataSet GetDebitCreditInvoiceData_dup(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_CreditDebitMaster_DALC_GetDrCrData_dup(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
        static class DebitCreditNoteDeleter
        {
            /// <summary>
            /// Only the note id is sent; the remote member decides which rows go with it.
            /// </summary>
            public static bool DeleteDebitCreditInvoiceDataById(GetRemotClassObject remoteClient, long NoteId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_DebitCreditNoteRegister_DALC_DeleteGSTR2DrCrNoteByNoteId(NoteId, ref webexception);
            }
        }
        static class NoteExistenceChecker
        {
            /// <summary>
            /// Forwards seven keys in the order the remote member takes them: note id and number,
            /// party, assessee, premise, note type and financial year. How NoteId affects the match
            /// is decided by the remote member.
            /// </summary>
            public static bool IfNoteExist(GetRemotClassObject remoteClient, long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GSTR2_DebitCreditNoteRegister_DALC_IfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class CurrentMonthQuery
        {
            /// <summary>
            /// Month-scoped like the list reader above but converts its exception; AssesseeId and
            /// PremiseId stay double.
            /// </summary>
            public static DataSet BLL_GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class SettledNotesQuery
        {
            /// <summary>
            /// Assessee and premise are long in this query and the next three, unlike the double
            /// ids above.
            /// </summary>
            public static DataSet BLL_GSTR2_GetSattlementNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetGSTR2SettledNotes(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class CdnEligibilityQuery
        {
            public static DataSet GetCDN_EligibilityITC(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetCDN_EligibilityITC(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class CdnSummaryQuery
        {
            /// <summary>
            /// The summary and the rate-wise summary take identical arguments and differ only in
            /// the remote member called.
            /// </summary>
            public static DataSet BLL_GSTR2_DebitCreditNoteSummary(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2_DebitCredit_Note_Summary(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class CdnRatewiseQuery
        {
            public static DataSet BLL_GSTR2_DebitCreditNoteSummaryRatewise(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2_DebitCredit_Note_SummaryRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
