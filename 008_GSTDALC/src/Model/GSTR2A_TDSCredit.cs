/*
 * Adapts GSTR2A_TDSCredit_DALC's list, by-id and compare reads, and its insert and update, to a
 * ref WebtelException signature. The reads convert the error object to a BrasatiaException,
 * creating one when the caller's is null or of another type. Insert and update keep a plain
 * WebtelException and create one only for null. Each wrapper writes its object back into
 * webexception.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GSTR2A_TDSCredit_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GSTR2A_TDSCredit : GSTDALC.GSTR2A_TDSCredit_DALC
    {
        public GSTR2A_TDSCredit(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public DataSet GetDataGSTR2A_TDSCredit(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGSTR2A_TDSCreditList(AssesseeId, PremiseId, Fyear, Monthid, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDataGSTR2A_TDSCreditById(double Id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // This has the same name as the wrapper it sits in, but b is a BrasatiaException.
            // Because a ref argument must match its parameter type exactly, the call binds to the
            // base overload rather than recursing.
            DataSet result = GetDataGSTR2A_TDSCreditById(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDataGSTR2A_TDSCreditForCompare(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGSTR2A_TDSCreditListForCompare(AssesseeId, PremiseId, Fyear, Monthid, ref b);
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

        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            // Update runs through UpdateNew, the insert's counterpart, with the same null handling
            // of the error object.
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
