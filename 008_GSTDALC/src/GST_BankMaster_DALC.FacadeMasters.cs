using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_BankMaster_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_BankMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_BankMaster_DALC()
        {
        }

        public bool GST_BankMaster_DALC_BankMasterRegister(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_BankMaster_DALC(app).InsertNew(entities, ref e);
        }

        public DataSet GST_BankMaster_DALC_GetDataBankMaster(GSTApplicatationClass app, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_BankMaster_DALC(app).GetData(AssesseeId, PremiseId, ref e);
        }

        public bool GST_BankMaster_DALC_UpdateDelFlag(GSTApplicatationClass app, long BankId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_BankMaster_DALC(app).UpdateDelFlag(BankId, DelFlag, ref e);
        }
    }
}
