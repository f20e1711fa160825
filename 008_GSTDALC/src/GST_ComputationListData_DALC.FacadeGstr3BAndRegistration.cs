/*
 * Maps two method names the caller uses onto this instance's own InsertNew and GetData, with the
 * instance and its application object as already built. A null error object is replaced by a new
 * BrasatiaException for that call only.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_ComputationListData_DALC, joined to its own methods.</summary>
    public partial class GST_ComputationListData_DALC
    {
        public bool GST_ComputationListData_DALC_ComputationListDataRegister(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        /// <summary>
        /// All five filters pass to GetData in the same order.
        /// </summary>
        public DataSet DALC_GetComputationListData(long AssesseeId, long PremiseId, int Fyear, int MonthId, DealerType _DealerType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetData(AssesseeId, PremiseId, Fyear, MonthId, _DealerType, ref e);
        }
    }
}
