using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_AssesseeLoginData_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_AssesseeLoginData_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_AssesseeLoginData_DALC()
        {
        }

        public bool GST_AssesseeLoginData_DALC_InsertGST_AssesseeLoginData(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_AssesseeLoginData_DALC(app).InsertNew(entities, ref e);
        }

        public DataSet GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_AssesseeLoginData_DALC(app).GetDataGST_AssesseeLoginDataList(ref e);
        }

        public DataSet GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_AssesseeLoginData_DALC(app).GetDataGST_AssesseeLoginDataById(Id, ref e);
        }
    }
}
