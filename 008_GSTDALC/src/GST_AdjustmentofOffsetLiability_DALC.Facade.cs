using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_AdjustmentofOffsetLiability_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_AdjustmentofOffsetLiability_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_AdjustmentofOffsetLiability_DALC()
        {
        }

        public bool GST_AdjustmentofOffsetLiability_DALC_InsertGST_AdjustmentofOffsetLiability(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_AdjustmentofOffsetLiability_DALC(app).InsertNew(stc, ref e);
        }

        public DataSet GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityList(GSTApplicatationClass app, double AssesseeID, double PremiseId, int FYear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_AdjustmentofOffsetLiability_DALC(app).GetDataGST_AdjustmentofOffsetLiabilityList(AssesseeID, PremiseId, FYear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityById(GSTApplicatationClass app, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_AdjustmentofOffsetLiability_DALC(app).GetDataGST_AdjustmentofOffsetLiabilityById(Id, ref e);
            webexception = e;
            return result;
        }
    }
}
