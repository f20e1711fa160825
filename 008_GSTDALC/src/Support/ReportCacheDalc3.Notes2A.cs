/*
 * Serves the GSTR-2A/2B monthly note and invoice list calls and a generic insert for one
 * organisation database. Each list method throws the NotSupportedException that NotPartOfSource
 * builds as soon as it is entered, so none of its parameters are read and no query runs. Callers
 * of the lists must therefore catch the exception rather than look at the error holder.
 * GST_2ADbCrNotes_DALC_InsertGeneric does real work, handing the query list to a
 * PurchageRegisterMaster2B_DALC made for this object's database.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The "new action" GSTR-2A/2B monthly comparison lists (the GST_2ADbCrNotes_DALC and
    /// GSTR2_DbCr_DALC calls of GetRemotClassObject.ImpgAndGstr2A.cs and GetRemotClassObject.Gstr2BAndEinvoice.cs). The lists
    /// read the 2A note and monthly comparison tables through query texts and data-access methods that
    /// are not part of this source; they stop with NotSupportedException. The generic insert runs the
    /// client's insert queries through PurchageRegisterMaster2B_DALC.Get2BInsertPurchaseDynamicQrydata.
    /// </summary>
    internal sealed partial class ReportCacheDalc3
    {
        /// <summary>GSTR2DumpGetInvoiceMonthlyListNew: the monthly list of the 2A (or, with IsFrom2A2B, 2B) dump.</summary>
        public DataSet GSTR2DumpGetInvoiceMonthlyListNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, int IsFrom2A2B)
        {
            // The throw comes first: IsFrom2A2B, the ids and the month are not read, and
            // webexception stays as the caller passed it.
            throw NotPartOfSource("GSTR-2 dump monthly invoice list");
        }

        public bool GST_2ADbCrNotes_DALC_InsertGeneric(List<GST_GenericInsertQuery> queries, ref BrasatiaException.BrasatiaException webexception)
        {
            // The new GSTApplicatationClass sets only DBOrganisation, so the 2B data layer works
            // on this object's database; the bool result and any error come straight from
            // Get2BInsertPurchaseDynamicQrydata.
            return new PurchageRegisterMaster2B_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).Get2BInsertPurchaseDynamicQrydata(queries, ref webexception);
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2ADrCrListMonthlyNew(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            // The exception is raised before webexception is touched, so a caller that checks only
            // the error holder will find no message there.
            throw NotPartOfSource("GSTR-2A monthly debit/credit note list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2ADrCrListMonthlyItem(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            // The item list takes the same parameters as the MonthlyNew list above, and both raise
            // before any database work.
            throw NotPartOfSource("GSTR-2A monthly debit/credit note item list");
        }

        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyNew(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate, int inEligiblePrd)
        {
            // Carry2AData, Carry2ADate and inEligiblePrd are accepted but never read, because the
            // throw comes first.
            throw NotPartOfSource("GSTR-2 monthly debit/credit note comparison list");
        }

        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyItem(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            throw NotPartOfSource("GSTR-2 monthly debit/credit note comparison item list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2AMonthlySettledNotesNew(long AssesseeId, long PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            // The settled-note calls take long ids where the invoice lists take double ids, but
            // they fail the same way.
            throw NotPartOfSource("GSTR-2A monthly settled note list");
        }

        public DataSet GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotesNew(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int IsFrom2A2B)
        {
            throw NotPartOfSource("GSTR-2 monthly settled note list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyCompNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int nilexempt, int Carry2AData, int Carry2ADate, int inEligiblePrd)
        {
            // nilexempt and the carry flags have no effect here, since the method throws before
            // using them.
            throw NotPartOfSource("GSTR-2A monthly comparison invoice list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyCompItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            throw NotPartOfSource("GSTR-2A monthly comparison invoice item list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApprovalNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            throw NotPartOfSource("GSTR-2 monthly approval invoice list");
        }

        /// <summary>
        /// This overload differs from GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApprovalNew
        /// above by the A in its name and takes no IsISD or carry flags; both throw.
        /// </summary>
        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyApprovalNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            throw NotPartOfSource("GSTR-2A monthly approval invoice list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            throw NotPartOfSource("GSTR-2 monthly approval invoice item list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2SettledMonthlyInvoicesNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsForm2B, ref BrasatiaException.BrasatiaException webexception)
        {
            // IsForm2B is not read; the 2A and 2B settled invoice lists both end in the same
            // exception.
            throw NotPartOfSource("GSTR-2 monthly settled invoice list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2ASettledMonthlyInvoicesNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            throw NotPartOfSource("GSTR-2A monthly settled invoice list");
        }

        private static NotSupportedException NotPartOfSource(string job)
        {
            // The helper returns the exception rather than throwing it, so each caller writes
            // throw itself and the stack trace starts in the public method that was called; the
            // message names the list.
            return new NotSupportedException("The " + job + " query is not part of this source.");
        }
    }
}
