/*
 * Presents the base class's invoice writes, delete and reads under one signature that carries a
 * WebtelException by reference. Insert and Update go through InsertNew and UpdateNew with the
 * caller's WebtelException, or a new one if null. The other methods call base overloads taking a
 * BrasatiaException, reuse the caller's object only when it already is one, and write the object
 * used back to the caller.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_InvoicesIssued_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_InvoicesIssued : GSTDALC.GST_InvoicesIssued_DALC
    {
        public GST_InvoicesIssued(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Mirrors Insert but goes through UpdateNew; the same null substitution applies, so the
        /// update never receives a null error object.
        /// </summary>
        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The call below reaches the base DeleteInvoicesIssued overload because b is a
        /// BrasatiaException. A ref argument must match its parameter type exactly, so this method
        /// is not applicable to its own call.
        /// </summary>
        public bool DeleteInvoicesIssued(double Id, ref WebtelException.WebtelException webexception)
        {
            // A caller's WebtelException of another type is not passed on; the caller ends up
            // holding the new BrasatiaException instead.
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            bool result = DeleteInvoicesIssued(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDataGST_InvoicesIssuedById(double Id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_InvoicesIssuedById(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDataGST_InvoicesIssuedList(ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_InvoicesIssuedList(ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// All four keys arrive as double and go unchanged to the base method, whose name drops the
        /// List part.
        /// </summary>
        public DataSet GetDataGST_InvoicesIssuedListByAssesseeIDPremiseIDFYear(double AssesseeID, double PremiseID, double FYear, double MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_InvoicesIssuedByAssesseeIDPremiseIDFYear(AssesseeID, PremiseID, FYear, MonthId, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// MonthId is a string here, whereas GetGSTR1Data and IsSavedQtrly take an int; it is
        /// passed through without parsing.
        /// </summary>
        public DataSet GetDataQtrly(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataQtrly(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetGSTR1Data(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR1Data(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// Forwards to the base GetDataFoeInvoicePrint with the same four double arguments.
        /// </summary>
        public DataSet Getdatainvoiceforprint(double AssesseeID, double PremiseID, double FYear, double MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataFoeInvoicePrint(AssesseeID, PremiseID, FYear, MonthId, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// As in the other BrasatiaException wrappers, the base bool is returned as is and only the
        /// error reference is swapped.
        /// </summary>
        public bool IsSavedQtrly(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            bool result = IsSavedQtrly(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }
    }
}
