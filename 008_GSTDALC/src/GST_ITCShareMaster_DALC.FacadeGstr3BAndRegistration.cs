/*
 * Maps two calls onto GST_ITCShareMaster_DALC's own GetITCPartyList and InsertNew on the same
 * instance. Before each call, a null error object is replaced by a new BrasatiaException.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_ITCShareMaster_DALC, joined to its own methods.</summary>
    public partial class GST_ITCShareMaster_DALC
    {
        public DataSet GST_ITCShareMaster_DALC_GetITCPartyList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Any object made by ?? lives only in the local e. Nothing is written back, so the
            // caller's webexception stays null.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetITCPartyList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
        }

        public bool GST_ITCShareMaster_DALC_InsertITCShareMaster(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The same rule applies here: a replacement error object never reaches the caller.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }
    }
}
