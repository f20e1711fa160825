using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_B2CS_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_B2CS_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_B2CS_DALC()
        {
        }

        public bool GST_B2CS_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_B2CS_DALC(app).InsertNew(stc, ref e);
        }

        public DataSet GST_B2CS_DALC_GetCurrentMonthData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_B2CS_DALC(app).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref e);
        }
    }
}
