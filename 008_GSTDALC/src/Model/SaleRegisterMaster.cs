/*
 * Adapts a sale-register data-access base class to methods taking ref
 * WebtelException.WebtelException. Each public method passes its arguments to an inherited member
 * and then writes the exception object that member used back to the caller's reference. Delete,
 * insert and update pass a WebtelException through, while the 1A methods need a
 * BrasatiaException.BrasatiaException instead.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GSTR1A_SaleRegisterMaster_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class SaleRegisterMaster : GSTDALC.GSTR1A_SaleRegisterMaster_DALC
    {
        /// <summary>
        /// Hands the application object straight to the base constructor; this class adds no state
        /// of its own.
        /// </summary>
        public SaleRegisterMaster(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Forwards the child entities to the inherited Delete.
        /// </summary>
        public bool DeleteSaleRegister(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            // A null reference gets a fresh WebtelException, so the inherited call is not handed
            // null.
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = Delete(entities, ref e);
            webexception = e;
            return result;
        }

        public bool DeleteSaleRegister1A(ref WebtelException.WebtelException webexception)
        {
            // The as-cast keeps the caller's object only if it already is a BrasatiaException;
            // otherwise, null included, a new one is made and, after the call, replaces the
            // caller's reference.
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // Because ref arguments must match the parameter type exactly, ref b binds to the
            // inherited BrasatiaException overload, not back to this method.
            bool result = DeleteSaleRegister1A(ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// Uses the same exception swap and overload binding as DeleteSaleRegister1A.
        /// </summary>
        public DataSet GST1A_GetInvoiceDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GST1A_GetInvoiceDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// Forwards to the inherited GetInvoiceData1A.
        /// </summary>
        public DataSet GetSaleInvoiceData1A(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetInvoiceData1A(InvoiceId, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// The ref b argument selects the inherited check for this invoice id and number.
        /// </summary>
        public bool IfInvoiceExist1A(long InvoiceId, string InvoiceNo, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            bool result = IfInvoiceExist1A(InvoiceId, InvoiceNo, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// Forwards to the inherited InsertNew, null-guarding the exception as DeleteSaleRegister
        /// does.
        /// </summary>
        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Forwards to the inherited UpdateNew, using the same null-guarding as Insert.
        /// </summary>
        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
