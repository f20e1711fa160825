using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The sale debit/credit note calls of GetRemotClassObject.ComputationDrCrAdvance.cs (CreditDebitMaster / GST_DbCr /
    /// GST_DebitCreditNoteMaster there): saves go through BaseDALC (InsertNew, UpdateNew); the note lists
    /// are GST_DebitCreditNoteMasterEinv_DALC's; the other reads, checks and deletes run on the note table
    /// GST_DebitCreditNoteMaster with its lines in GST_DebitCreditNoteDetails (copies: the _dup tables)
    /// through NoteRegisterQueries. An amended note carries the id of the note it amends in Org_NoteId.
    /// </summary>
    internal sealed partial class ProcedureDALC
    {
        private const string AmendedNote = "m.Org_NoteId > 0";

        private NoteRegisterQueries SaleNotes { get { return new NoteRegisterQueries(mdl_dbname, "GST_DebitCreditNoteMaster", "GST_DebitCreditNoteDetails"); } }

        private GST_DebitCreditNoteMasterEinv_DALC NoteLists { get { return new GST_DebitCreditNoteMasterEinv_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }); } }

        private static WebtelException.WebtelException Carrier(WebtelException.WebtelException webexception)
        {
            return webexception ?? new WebtelException.WebtelException();
        }

        // ---- saves ----

        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            webexception = Carrier(webexception);
            return UpdateNew(entities, ref webexception);
        }

        public bool InsertCreditDebitNote(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            webexception = Carrier(webexception);
            return InsertNew(entities, ref webexception);
        }

        /// <summary>Empties the note register through its procedure, as SaleRegisterMaster_DALC.DeleteSaleRegister does the sale register.</summary>
        public bool CreditDebitRegisterMaster_DALC_DeleteCreditDebitRegisterMaster(ref WebtelException.WebtelException webexception)
        {
            webexception = Carrier(webexception);
            return ExecuteNonQuery("CALL SP_CreditDebitRegister_DALC_DeleteCreditDebitRegister()", ref webexception);
        }

        public bool DbCrNoteMaster_DALC_DeleteNoteByNoteId(long NoteId, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.DeleteNote(NoteId, ref webexception);
        }

        // ---- lists ----

        public DataSet GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return NoteLists.GetDbCrList((long)Assesseeid, (long)PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>The year's notes (GST_DebitCreditNoteMasterEinv_DALC.GetDbCrList with no month).</summary>
        public DataSet GetDbCrList(double Assesseeid, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return GetDbCrList(Assesseeid, PremiseId, Fyear, 0, ref webexception);
        }

        public DataSet GST_DbCr_DALC_GetDbCrListYearly(double Assesseeid, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return GetDbCrList(Assesseeid, PremiseId, Fyear, 0, ref webexception);
        }

        /// <summary>The consolidated list of the month (GST_DebitCreditNoteMasterEinv_DALC.GetDebitCreditNoteMasterData).</summary>
        public DataSet GST_GetInvoiceListConsolidate_DALC_GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return NoteLists.GetDebitCreditNoteMasterData((long)Assesseeid, (long)PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>The month's notes with their lines.</summary>
        public DataSet GST_DbCr_DALC_GetCurrentMonthData(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.NotesWithLines(NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        public DataSet GST_DbCr_DALC_GetDbCrListByNoteNum(double Assesseeid, double PremiseId, int Fyear, int MonthId, string NoteNum, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.NotesWithLines(NoteRegisterQueries.Month("m.debitcreditno = @no"), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId, "@no", NoteNum ?? string.Empty);
        }

        /// <summary>The month's notes of the copy tables (_dup) with their lines.</summary>
        public DataSet CreditDebitMaster_DALC_GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return new NoteRegisterQueries(mdl_dbname, "GST_DebitCreditNoteMaster_dup", "GST_DebitCreditNoteDetails_dup")
                .NotesWithLines(NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        // ---- one note ----

        public DataSet DALC_GetDrCrData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.NotesWithLines("m.Id = @id", ref webexception, "@id", InvoiceId);
        }

        /// <summary>True when another note of the party, type and note year has the number.</summary>
        public bool GST_CreditDebitRegisterMaster_DALC_IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, int noteFyear, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.Exists("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.debitcreditno = @no and m.fkpartymaster = @party and m.notetype = @type and m.Id <> @id",
                ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", noteFyear, "@no", NoteNo ?? string.Empty, "@party", PartyId, "@type", NoteType ?? string.Empty, "@id", NoteId);
        }

        /// <summary>The note of the number issued in InvFyear/InvMonth (only the given note when noteid is set), with its lines.</summary>
        public DataSet GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNum(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref WebtelException.WebtelException webexception, long noteid = 0)
        {
            string condition = "m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.MonthId = @month and m.debitcreditno = @no" + (noteid > 0 ? " and m.Id = @id" : string.Empty);
            return SaleNotes.NotesWithLines(condition, ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", InvFyear, "@month", InvMonth, "@no", InvoiceNo ?? string.Empty, "@id", noteid);
        }

        // ---- amendments ----

        public DataSet GST_GetInvoiceListConsolidate_DALC_GetDbCrListAmended(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.NotesWithLines(NoteRegisterQueries.Month(AmendedNote), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>True when another amended note of the month has the number and type.</summary>
        public bool GST_DebitCreditNoteMaster_DALC_IsNoteNumExistAmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, string NtType, long noteId, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.Exists(NoteRegisterQueries.Month(AmendedNote + " and m.debitcreditno = @no and m.notetype = @type and m.Id <> @id"),
                ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId, "@no", InvoiceNo ?? string.Empty, "@type", NtType ?? string.Empty, "@id", noteId);
        }

        /// <summary>The amended note of the number issued in InvFyear/InvMonth, whatever the return month (only the given note / amended note when set).</summary>
        public DataSet GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNumAmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref WebtelException.WebtelException webexception, long noteid = 0, long Org_NoteId = 0)
        {
            string condition = "m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.MonthId = @month and m.debitcreditno = @no and " + AmendedNote
                + (noteid > 0 ? " and m.Id = @id" : string.Empty) + (Org_NoteId > 0 ? " and m.Org_NoteId = @org" : string.Empty);
            return SaleNotes.NotesWithLines(condition, ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", InvFyear, "@month", InvMonth, "@no", InvoiceNo ?? string.Empty, "@id", noteid, "@org", Org_NoteId);
        }

        public DataSet GST_DebitCreditNoteMaster_DALC_GetAmmendedListYearly(long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return SaleNotes.Notes("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and " + AmendedNote, ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear);
        }
    }
}
