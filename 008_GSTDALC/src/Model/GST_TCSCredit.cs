/*
 * Wraps the base class's credit reads (one plain, one for comparison) together with bulk insert
 * and update, under a signature that passes a WebtelException by reference. The reads use the base
 * GetGSTR2ATCSCredit methods with a BrasatiaException; insert and update use InsertNew and
 * UpdateNew with the caller's object.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_2ATCSCreditReceived_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_TCSCredit : GSTDALC.GST_2ATCSCreditReceived_DALC
    {
        public GST_TCSCredit(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Renames the base GetGSTR2ATCSCreditData. The four keys pass through unchanged, and an
        /// error object from the caller that is not a BrasatiaException is replaced rather than
        /// filled in.
        /// </summary>
        public DataSet GetTCSCreditData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR2ATCSCreditData(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// Forwards to the base compare read with the same four keys.
        /// </summary>
        public DataSet GetTCSCreditDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR2ATCSCreditDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Same shape as Insert but calls UpdateNew; a null error object is swapped for a new one
        /// before the call.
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
