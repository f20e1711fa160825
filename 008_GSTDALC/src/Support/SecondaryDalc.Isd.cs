using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>The GSTR-2 ISD credit received calls of GetRemotClassObject.CreditsAndTally.cs, joined to BaseDALC.UpdateNew and GST_ISDCredit_DALC.GetGSTRISDList.</summary>
    internal sealed partial class SecondaryDalc
    {
        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }

        public DataSet GetISDList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return new GST_ISDCredit_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).GetGSTRISDList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>The ISD data layer holds one month list only; the compare screen reads the same list.</summary>
        public DataSet GetISDListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return GetISDList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
