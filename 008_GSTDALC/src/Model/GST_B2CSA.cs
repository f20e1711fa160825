using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_1B2CSA_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_B2CSA : GSTDALC.GST_1B2CSA_DALC
    {
        public GST_B2CSA(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
