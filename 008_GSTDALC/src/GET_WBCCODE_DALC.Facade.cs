using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Masters.cs builds GST_BusinessPlace_DALC under (unbound, each call taking the
    /// application object), with the method names it calls, joined to that class's own methods.
    /// </summary>
    public class GET_WBCCODE_DALC
    {
        public DataSet GST_PremiseMaster_DALC_GetAllUnitCode(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_BusinessPlace_DALC(app).GetAllUnitCode(ref e);
            webexception = e;
            return result;
        }
    }
}
