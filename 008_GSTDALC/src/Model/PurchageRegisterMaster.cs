/*
 * Exposes purchase-invoice reads by assessee, premise, year and month, a single-invoice read by
 * id, two bool checks and a bulk insert over the base class. All six methods use the caller's
 * WebtelException directly, create one only when null is passed, and write it back after the base
 * call.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_4PurchaseRegisterMaster_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class PurchageRegisterMaster : GSTDALC.GST_4PurchaseRegisterMaster_DALC
    {
        public PurchageRegisterMaster(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Renames the base GetInvoicelist; the ids arrive as double and pass through unchanged.
        /// </summary>
        public DataSet GSTR4GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetInvoicelist(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GetDataAll(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetDataAll(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Reads one invoice by its id through the base GetInvoiceData.
        /// </summary>
        public DataSet GetGSTR4PurchaseInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetInvoiceData(InvoiceId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Returns the base check's bool as is.
        /// </summary>
        public bool GetInvoicelistCheck(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = GetInvoicelistCheck(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Forwards to the base IsInvoiceExist with party id, invoice id, invoice number, assessee,
        /// premise and year, in that order. Unlike the list reads, there is no month argument.
        /// </summary>
        public bool IfPurR4InvoiceExist(long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = IsInvoiceExist(PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// InsertNew receives the entity list as given, and its bool result is returned unchanged.
        /// </summary>
        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
