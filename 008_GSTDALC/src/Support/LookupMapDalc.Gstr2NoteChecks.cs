using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The GSTR-2 debit/credit note calls of GetRemotClassObject.ComputationDrCrAdvance.cs (GSTR2_DbCr / GSTR2_DebitCreditNoteRegister
    /// there), on the register LookupMapDalc.Gstr2Notes.cs reads (GST2_DbCrPurchaseRegister with its lines in
    /// GST2_DbCrPurchaseDetails): the number check, the month and year lists and the summaries (sums of the
    /// lines by note type, by rate and by ITC eligibility). The settled notes are the settlement
    /// PurchageRegisterMaster2B_DALC.Get2B_SettledNotes holds.
    /// </summary>
    internal sealed partial class LookupMapDalc
    {
        private NoteRegisterQueries Gstr2NoteRegister { get { return new NoteRegisterQueries(mdl_dbname, "GST2_DbCrPurchaseRegister", "GST2_DbCrPurchaseDetails"); } }

        /// <summary>True when another note of the party, type and year has the number.</summary>
        public bool GSTR2_DebitCreditNoteRegister_DALC_IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return Gstr2NoteRegister.Exists("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.NoteNo = @no and m.PartyId = @party and m.NoteType = @type and m.Id <> @id",
                ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@no", NoteNo ?? string.Empty, "@party", PartyId, "@type", NoteType ?? string.Empty, "@id", NoteId);
        }

        public DataSet GSTR2_DbCr_DALC_GetCurrentMonthData(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return Gstr2NoteRegister.NotesWithLines(NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        public DataSet GSTR2_DbCr_DALC_GetDbCrListYearly(double Assesseeid, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return Gstr2NoteRegister.Notes("m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear", ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear);
        }

        /// <summary>The month's notes settled against GSTR-2A/2B (non-ISD).</summary>
        public DataSet GSTR2_DbCr_DALC_GetGSTR2SettledNotes(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = new PurchageRegisterMaster2B_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).Get2B_SettledNotes(Assesseeid, PremiseId, Fyear, MonthId, 0, ref error);
            if (webexception == null || webexception is BrasatiaException.BrasatiaException)
                webexception = error;
            else if (!string.IsNullOrEmpty(error.getExceptionMessage()))
                webexception.LogInfo(error.getExceptionMessage());
            return result;
        }

        /// <summary>The month's note sums by ITC eligibility.</summary>
        public DataSet GSTR2_DbCr_DALC_GetCDN_EligibilityITC(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return Gstr2NoteRegister.Summary("CDN_EligibilityITC", "d.EligibilityITC", NoteRegisterQueries.Month(null), ref webexception, "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's note sums by note type.</summary>
        public DataSet GSTR2_DebitCredit_Note_Summary(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return Gstr2NoteRegister.Summary("Note_Summary", "m.NoteType", NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's note sums by note type and rate.</summary>
        public DataSet GSTR2_DebitCredit_Note_SummaryRatewise(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return Gstr2NoteRegister.Summary("Note_SummaryRatewise", "m.NoteType, d.Rate", NoteRegisterQueries.Month(null), ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }
    }
}
