/*
 * Declares the GSTR-2A and 2B monthly comparison, approval and settled lists under the names the
 * facade calls, but every one of them throws NotSupportedException at once. No query runs and no
 * connection is opened. The ref exception slots are left as the caller passed them, so callers see
 * the failure only as a thrown exception. Each message is built by NotPartOfSource from a short
 * description of the job, so the text tells which list was asked for.
 */
using System;
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The GSTR-2A/2B monthly comparison lists (the GST_2ADbCrNotes_DALC and GSTR2_DbCr_DALC calls of
    /// GetRemotClassObject.ImpgAndGstr2A.cs and GetRemotClassObject.Gstr2BAndEinvoice.cs). They read the 2A note and monthly
    /// comparison tables through query texts and data-access methods that are not part of this source;
    /// they stop with NotSupportedException.
    /// </summary>
    internal sealed partial class SummaryCacheDalc
    {
        /// <summary>GSTR2DumpGetInvoiceMonthlyList: the monthly list of the 2A dump.</summary>
        public DataSet GSTR2DumpGetInvoiceMonthlyList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The exception is thrown here, not inside the helper, so its stack trace begins at
            // this public method.
            throw NotPartOfSource("GSTR-2 dump monthly invoice list");
        }

        /// <summary>GSTR2BGetInvoiceListForMonthlyApproval: the 2B invoices of the month for approval.</summary>
        public DataSet GSTR2BGetInvoiceListForMonthlyApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
        {
            // distinctReturnPrd_2B is not read, so a null or empty array gives the same exception.
            throw NotPartOfSource("GSTR-2B monthly approval invoice list");
        }

        /// <summary>DALC_GetGSTR2BDrCrListMonthly: the 2B debit and credit notes of the month for approval.</summary>
        public DataSet DALC_GetGSTR2BDrCrListMonthly(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
        {
            throw NotPartOfSource("GSTR-2B monthly debit/credit note list");
        }

        /// <summary>
        /// From here on the methods take BrasatiaException slots rather than WebtelException ones,
        /// to match the GST_2ADbCrNotes_DALC and GSTR2_DbCr_DALC names they stand for. Carry2AData
        /// and the other flags are ignored.
        /// </summary>
        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2ADrCrListMonthly(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData)
        {
            throw NotPartOfSource("GSTR-2A monthly debit/credit note list");
        }

        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompareMonthly(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int Carry2AData)
        {
            throw NotPartOfSource("GSTR-2 monthly debit/credit note comparison list");
        }

        /// <summary>
        /// Takes long ids where most of the other methods take double. The types matter only to
        /// callers, since nothing is read.
        /// </summary>
        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2AMonthlySettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            throw NotPartOfSource("GSTR-2A monthly settled note list");
        }

        public DataSet GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotes(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            throw NotPartOfSource("GSTR-2 monthly settled note list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyComp(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int nilexempt, int Carry2AData)
        {
            throw NotPartOfSource("GSTR-2A monthly comparison invoice list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData)
        {
            throw NotPartOfSource("GSTR-2 monthly approval invoice list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2SettledMonthlyInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            throw NotPartOfSource("GSTR-2 monthly settled invoice list");
        }

        public DataSet GST_2ADbCrNotes_DALC_GetGSTR2ASettledMonthlyInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            throw NotPartOfSource("GSTR-2A monthly settled invoice list");
        }

        /// <summary>
        /// This is the shared builder for every method above. For example, a job of "GSTR-2 monthly
        /// settled note list" gives a message that begins "The GSTR-2 monthly settled note list
        /// query". A null job leaves a gap, since string concatenation treats null as empty.
        /// </summary>
        private static NotSupportedException NotPartOfSource(string job)
        {
            return new NotSupportedException("The " + job + " query is not part of this source.");
        }
    }
}
