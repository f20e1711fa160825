/*
 * Wraps BaseDALC's insert and update of parent/child entity lists so that a null error reference
 * is replaced by a fresh WebtelException, which the caller gets back. It also forwards the ISD
 * compare list to a new GST_ISDCredit_DALC built on the same application object.
 */
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>The GSTR-2A ISD credit received calls of GetRemotClassObject.CreditsAndTally.cs, joined to BaseDALC.InsertNew/UpdateNew and GST_ISDCredit_DALC.GetGSTRISDList.</summary>
    internal sealed class GstAuxDalc : BaseDALC
    {
        /// <summary>
        /// Kept so that each ISD call can construct its own GST_ISDCredit_DALC on the same
        /// application object passed to the base class.
        /// </summary>
        private readonly GSTApplicatationClass application;

        public GstAuxDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            this.application = obj_GSTApplicatationClass;
        }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            // Whatever object InsertNew leaves in e is written back afterwards. A caller that
            // passes null therefore still receives the errors that were recorded.
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>The ISD data layer holds one month list only; the compare screen reads that list.</summary>
        public DataSet GetISD_2ISDCreditReceivedListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return new GST_ISDCredit_DALC(this.application).GetGSTRISDList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
