/*
 * Adapts GST_TallyImportSettingMas_DALC's delete, read and insert to a ref WebtelException
 * signature. The delete and read run on a BrasatiaException, which is the caller's object when it
 * is one and newly created otherwise. Every wrapper writes the object it used back to
 * webexception.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_TallyImportSettingMas_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GSTImportFromTally : GSTDALC.GST_TallyImportSettingMas_DALC
    {
        public GSTImportFromTally(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public bool DeleteImportdata(long AssesseeId, long Premiseid, int Fyear, int Monthid, System.Collections.ArrayList DelQuery, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // This resolves to the base overload and does not call this method again. A ref
            // argument must match its parameter type exactly, and b is a BrasatiaException.
            bool result = DeleteImportdata(AssesseeId, Premiseid, Fyear, Monthid, DelQuery, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetImportFromTallyData(double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // The base name is spelled GetImprotFromTallyData. Ids arrive here as double, unlike
            // the long ids of the delete.
            DataSet result = GetImprotFromTallyData(AssesseeId, PremiseId, ref b);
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
    }
}
