using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The GSTR-2 debit/credit note register calls of GetRemotClassObject.ReturnsAndGstr2.cs
    /// (GSTR2_DebitCreditNoteRegister_DALC there): the notes of GST2_DbCrPurchaseRegister with their
    /// lines in GST2_DbCrPurchaseDetails, and the copies of GST2_DbCrPurchaseRegister_dup /
    /// GST2_DbCrPurchaseDetails_dup, the tables GSTR2_DebitCreditNoteRegister_BLL saves.
    /// </summary>
    internal sealed partial class LookupMapDalc
    {
        private NoteRegisterQueries Gstr2Notes { get { return new NoteRegisterQueries(mdl_dbname, "GST2_DbCrPurchaseRegister", "GST2_DbCrPurchaseDetails"); } }

        /// <summary>Every note of the register with its lines.</summary>
        public DataSet GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr2Notes.NotesWithLines(null, ref webexception);
        }

        /// <summary>One note with its lines.</summary>
        public DataSet GetData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr2Notes.NotesWithLines("m.Id = @id", ref webexception, "@id", InvoiceId);
        }

        /// <summary>One note of the given note type with its lines.</summary>
        public DataSet GetData(long InvoiceId, string Type, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr2Notes.NotesWithLines("m.Id = @id and m.NoteType = @type", ref webexception, "@id", InvoiceId, "@type", Type ?? string.Empty);
        }

        /// <summary>The month's notes.</summary>
        public DataSet GetDataGSTR2DrCr(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr2Notes.Notes(NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's notes with their lines, for the comparison with GSTR-2A.</summary>
        public DataSet GetDataGSTR2DrCrForCompare(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr2Notes.NotesWithLines(NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's notes of the copy tables (_dup) with their lines.</summary>
        public DataSet GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new NoteRegisterQueries(mdl_dbname, "GST2_DbCrPurchaseRegister_dup", "GST2_DbCrPurchaseDetails_dup")
                .NotesWithLines(NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>Deletes one note and its lines.</summary>
        public bool DeleteGSTR2DrCrNoteByNoteId(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr2Notes.DeleteNote(Id, ref webexception);
        }
    }
}
