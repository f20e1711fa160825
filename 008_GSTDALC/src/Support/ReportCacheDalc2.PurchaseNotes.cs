using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The purchase debit/credit note calls of GetRemotClassObject.ComputationDrCrAdvance.cs (CrDbPurchase / PurchaseDrCrNote
    /// there): saves go through BaseDALC (InsertNew, UpdateNew); one note is read from the note table
    /// GST_DbCrPurchaseMaster with its lines in GST_DbCrPurchaseDetails (the 2B ones: GST_DbCrPurchaseMaster2B /
    /// GST_DbCrPurchaseDetails2B) through NoteRegisterQueries; the GSTR-2A note lists and the settled notes
    /// are PurchageRegisterMaster2B_DALC's (Get2BDrCrlistForApprovalItems, Get2BDrCrListMonthlyComparision,
    /// Get2B_SettledNotes), as DrCr2AItemQuery and Settled2BNoteQuery reach them.
    /// </summary>
    internal sealed partial class ReportCacheDalc2
    {
        private PurchageRegisterMaster2B_DALC Register2B { get { return new PurchageRegisterMaster2B_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }); } }

        private delegate DataSet BrasatiaRead(ref BrasatiaException.BrasatiaException error);

        private static DataSet Read(BrasatiaRead read, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = read(ref error);
            if (webexception == null || webexception is BrasatiaException.BrasatiaException)
                webexception = error;
            else if (!string.IsNullOrEmpty(error.getExceptionMessage()))
                webexception.LogInfo(error.getExceptionMessage());
            return result;
        }

        public bool InsertCreditDebitNote(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            webexception = webexception ?? new WebtelException.WebtelException();
            return InsertNew(entities, ref webexception);
        }

        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            webexception = webexception ?? new WebtelException.WebtelException();
            return UpdateNew(entities, ref webexception);
        }

        public DataSet DALC_GetPurchaseDrCrData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            return new NoteRegisterQueries(mdl_dbname, "GST_DbCrPurchaseMaster", "GST_DbCrPurchaseDetails").NotesWithLines("m.Id = @id", ref webexception, "@id", InvoiceId);
        }

        public DataSet DALC_GetPurchaseDrCrData2B(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            return new NoteRegisterQueries(mdl_dbname, "GST_DbCrPurchaseMaster2B", "GST_DbCrPurchaseDetails2B").NotesWithLines("m.Id = @id", ref webexception, "@id", InvoiceId);
        }

        public DataSet DALC_GetGSTR2ADrCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception)
        {
            PurchageRegisterMaster2B_DALC register = Register2B;
            return Read((ref BrasatiaException.BrasatiaException e) => register.Get2BDrCrlistForApprovalItems(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref e), ref webexception);
        }

        /// <summary>The consolidated (form type other than 0) list: the month's notes against the downloaded ones.</summary>
        public DataSet DALC_GetGSTR2ADrCrListConsolidate(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception)
        {
            return Register2B.Get2BDrCrListMonthlyComparision(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
        }

        public DataSet DALC_GetGSTR2ASettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception)
        {
            PurchageRegisterMaster2B_DALC register = Register2B;
            return Read((ref BrasatiaException.BrasatiaException e) => register.Get2B_SettledNotes(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref e), ref webexception);
        }

        /// <summary>The settled notes for the consolidated form: the same settlement, the one the data layer holds.</summary>
        public DataSet DALC_GetGSTR2ASettledNotesConsolidate(long AssesseeId, long PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception)
        {
            return DALC_GetGSTR2ASettledNotes(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
        }

        /// <summary>True when the month has settled notes (non-ISD).</summary>
        public bool DALC_GetGSTR2ASettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = DALC_GetGSTR2ASettledNotes(AssesseeId, PremiseId, Fyear, Monthid, 0, ref webexception);
            if (ds == null)
                return false;
            foreach (DataTable table in ds.Tables)
                if (table.Rows.Count > 0)
                    return true;
            return false;
        }
    }
}
