/*
 * Extension methods on GetRemotClassObject that give the business layer's names to the server
 * object's GSTR-4 debit and credit note members. Each method passes its arguments, in the same
 * order, to one server member and returns that member's result unchanged: a bool for writes and
 * checks, a byte[] for the monthly list, and a DataSet for the other reads. The caller's
 * BrasatiaException goes to the server member by ref, so anything that member assigns to it
 * reaches the caller's variable directly; nothing here reads or replaces it. No method adds
 * checks, retries or conversions, so null arguments and server failures behave exactly as the
 * server member makes them.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's members under the names GSTR_4DebitCreditNoteRegister_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>
        /// bData is handed over untouched. Its required encoding is set by the server member, and
        /// the member's bool comes back as the outcome of the insert.
        /// </summary>
        public static bool BLInsert(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DebitCreditNoteRegister_DALC_Insert(bData, ref webexception);
        }
        public static DataSet BLGetData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DebitCreditNoteRegister_DALC_GetData(ref webexception);
        }
        /// <summary>
        /// Of the three BLGetData overloads, a call with one numeric id binds here, because an int
        /// or long converts to the long InvoiceId. A call with four numeric arguments binds to the
        /// byte[] overload below, and a call with no arguments binds to the one above.
        /// </summary>
        public static DataSet BLGetData(this GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.DALC_4GetDebitCreditData(InvoiceId, ref webexception);
        }
        public static bool BLUpdateGST4DrCrRegister(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.CreditDebit4_DALC_Update(bData, ref webexception);
        }
        /// <summary>
        /// Unlike the other readers, this one returns a byte[] rather than a DataSet, so the caller
        /// has to turn it into data. AssesseeId and PremiseId are double here, so long ids widen to
        /// double implicitly.
        /// </summary>
        public static byte[] BLGetData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetDbCrList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet BLGetDataYearly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetDbCrListYearly(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        public static DataSet BLGetDataForCompare(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetDbCrListForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Only NoteId is sent. The scope of the delete is whatever the server member ties to that
        /// id.
        /// </summary>
        public static bool BLDelete(this GetRemotClassObject remoteClient, long NoteId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DebitCreditNoteRegister_DALC_DeleteGSTR4DrCrNoteByNoteId(NoteId, ref webexception);
        }
        /// <summary>
        /// The existence check sends the note's own NoteId together with its number, party,
        /// assessee, premise, type and year. The bool comes straight from the server member, and
        /// how NoteId takes part in the match is decided there.
        /// </summary>
        public static bool BLIfNoteExist(this GetRemotClassObject remoteClient, long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DebitCreditNoteRegister_DALC_IfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, ref webexception);
        }
        /// <summary>
        /// IsInvalid is an int that is forwarded unchanged, between MonthId and the exception. Its
        /// meaning belongs to the server member.
        /// </summary>
        public static DataSet BLGetCurrentMonthData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsInvalid, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, IsInvalid, ref webexception);
        }
        public static DataSet BLGet4QuarterlyReport(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetquarterlyData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// From here down, the assessee and premise ids are long rather than double. A caller
        /// holding double ids must cast them: (long)12.0 gives 12, and a fractional 12.7 would be
        /// truncated to 12.
        /// </summary>
        public static DataSet GetGSTR4SettledNotes(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetGSTR4SettledNotes(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet BLGetCDN_EligibilityITC(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DbCr_DALC_GetCDN_EligibilityITC(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet BLGet_GSTR4_DebitCredit_Note_Summary(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DebitCredit_Note_Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet BLGet_GSTR4_DebitCredit_Note_SummaryRatewise(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.GSTR4_DebitCredit_Note_SummaryRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
