/*
 * Adapts the ITC-adjustment read and register calls that take a BrasatiaException by ref to this
 * class's GetData and InsertNew.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_AdjustmentOfITC_DALC, joined to its own methods.</summary>
    public partial class GST_AdjustmentOfITC_DALC
    {
        public DataSet DALC_GetAdjustmentOfITCData(long AssesseeId, long PremiseID, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // A new BrasatiaException stands in when the caller passed null.
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetData(AssesseeId, PremiseID, Fyear, MonthId, ref e);
            // The error object the call used is written back, so a caller that passed null
            // receives the one created here.
            webexception = e;
            return result;
        }

        public bool GST_AdjustmentOfITC_DALC_AdjustmentOfITCRegister(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The error is typed as WebtelException here, because InsertNew takes that type by
            // ref.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }
    }
}
