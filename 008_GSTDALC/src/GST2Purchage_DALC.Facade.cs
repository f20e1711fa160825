using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Masters.cs builds GST2PurchageRegisterMaster_DALC under (unbound, each call taking the
    /// application object), with the method names it calls, joined to that class's own methods.
    /// </summary>
    public class GST2Purchage_DALC
    {
        public bool GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST2PurchageRegisterMaster_DALC(app).InsertNew(entities, ref e);
        }
    }
}
