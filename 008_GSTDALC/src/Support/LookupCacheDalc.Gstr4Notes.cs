using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The GSTR-4 debit/credit note register calls of GetRemotClassObject.StagingAndGstr4.cs
    /// (GST4_DebitCreditNoteRegister there): the notes of GST_4DbCrPurchaseRegister with their
    /// lines in GST_4DbCrPurchaseDetails, the tables GSTR_4DebitCreditNoteRegister_BLL saves.
    /// Saves are BaseDALC.InsertNew / UpdateNew.
    /// </summary>
    internal sealed partial class LookupCacheDalc
    {
        private NoteRegisterQueries Gstr4Notes { get { return new NoteRegisterQueries(mdl_dbname, "GST_4DbCrPurchaseRegister", "GST_4DbCrPurchaseDetails"); } }

        public static bool Insert(LookupCacheDalc dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            if (webexception == null) webexception = new BrasatiaException.BrasatiaException();
            WebtelException.WebtelException error = webexception;
            return dalc.InsertNew(entities, ref error);
        }

        public static bool Update(LookupCacheDalc dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            if (webexception == null) webexception = new BrasatiaException.BrasatiaException();
            WebtelException.WebtelException error = webexception;
            return dalc.UpdateNew(entities, ref error);
        }

        /// <summary>Every note of the register with its lines.</summary>
        public DataSet GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.NotesWithLines(null, ref webexception);
        }

        /// <summary>One note with its lines.</summary>
        public DataSet GetData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.NotesWithLines("m.Id = @id", ref webexception, "@id", InvoiceId);
        }

        /// <summary>The month's notes.</summary>
        public DataSet GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.Notes(NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The year's notes.</summary>
        public DataSet GetDbCrList(double Assesseeid, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.Notes("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear", ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear);
        }

        /// <summary>The month's notes with their lines, for the comparison.</summary>
        public DataSet GetDbCrListForCompare(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDrCrData(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>The month's notes with their lines.</summary>
        public DataSet GetDrCrData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.NotesWithLines(NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's notes with their lines whose IsInvalid flag is the one given.</summary>
        public DataSet GetCurrentMonthData(double Assesseeid, double PremiseId, int Fyear, int MonthId, int IsInvalid, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.NotesWithLines(NoteRegisterQueries.Month("m.IsInvalid = @invalid"), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId, "@invalid", IsInvalid);
        }

        /// <summary>The notes with their lines of the quarter that ends with the month given.</summary>
        public DataSet Getquarterlydata(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.NotesWithLines("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.MonthId between @first and @month", ref webexception,
                "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@first", MonthId - 2, "@month", MonthId);
        }

        /// <summary>The month's notes that are settled (IsSettled = 1).</summary>
        public DataSet GetGSTR4SettledNotes(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.NotesWithLines(NoteRegisterQueries.Month("m.IsSettled = 1"), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's note totals by ITC eligibility of the lines.</summary>
        public DataSet GetCDN_EligibilityITC(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.Summary("CDN_EligibilityITC", "d.EligibilityForITC", NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's note totals by note type and rate.</summary>
        public DataSet GST4_DebitCredit_Note_SummaryRatewise(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.Summary("NoteSummaryRatewise", "m.NoteType, d.Rate", NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's note totals by note type.</summary>
        public DataSet GST4_DebitCredit_Note_Summary(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.Summary("NoteSummary", "m.NoteType", NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>True when another note (Id other than NoteId) of the party has the same number and type in the year.</summary>
        public bool IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.Exists("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.PartyId = @party and m.NoteNo = @note and m.NoteType = @type and m.Id <> @id", ref webexception,
                "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@party", PartyId, "@note", NoteNo ?? string.Empty, "@type", NoteType ?? string.Empty, "@id", NoteId);
        }

        /// <summary>Deletes one note and its lines.</summary>
        public bool DeleteGSTR4DrCrNoteByNoteId(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gstr4Notes.DeleteNote(Id, ref webexception);
        }
    }
}
