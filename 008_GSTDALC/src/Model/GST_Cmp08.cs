/*
 * Wraps the base class's monthly read and bulk insert so both take and return the caller's
 * WebtelException by reference, substituting a new one when null is passed.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_CMp08_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_Cmp08 : GSTDALC.GST_CMp08_DALC
    {
        public GST_Cmp08(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Reads one assessee, premise, month and financial year through the base GetGST_CMP08. The
        /// arguments pass through unchanged; only the case of the method name differs.
        /// </summary>
        public DataSet GetGST_Cmp08(double Assesseeid, double PremiseId, int monthId, int fyear, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetGST_CMP08(Assesseeid, PremiseId, monthId, fyear, ref e);
            webexception = e;
            return result;
        }

        public bool InsertGST_Cmp08(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
