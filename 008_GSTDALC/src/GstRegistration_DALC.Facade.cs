/*
 * Wraps GST_GstRegistration_DALC's insert and registration-list queries in methods with
 * GstRegistration_DALC-prefixed names, and substitutes a new BrasatiaException when the caller
 * passes null before delegating.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds GST_GstRegistration_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class GstRegistration_DALC : GST_GstRegistration_DALC
    {
        public GstRegistration_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool GstRegistration_DALC_InsertGST_GstRegistration(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // Held as a WebtelException because a ref argument must match InsertNew's parameter
            // type exactly.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet GstRegistration_DALC_GetDataRegistrationlist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_GstRegistrationList(Assesseeid, PremiseId, ref e);
            // Copies back so the caller sees whatever exception object the list query left in e,
            // including the one created for a null argument.
            webexception = e;
            return result;
        }
    }
}
