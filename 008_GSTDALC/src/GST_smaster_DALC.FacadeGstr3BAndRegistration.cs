/*
 * Gives GST_smaster_DALC the method names the remoting layer calls. Each one runs the class's own
 * InsertNew or GetData on this same instance rather than on a new one.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_smaster_DALC, joined to its own methods.</summary>
    public partial class GST_smaster_DALC
    {
        public bool GST_smaster_DALC_Insertsmaster(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // Typed WebtelException to match InsertNew's ref parameter. A null becomes a fresh
            // BrasatiaException, and the caller's variable is left unchanged.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet GST_smaster_DALC_GetDatasmaster(string CDKey_val, string RegID_val, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null error object is replaced before GetData runs, and the object is then written
            // back to the caller.
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetData(CDKey_val, RegID_val, ref e);
            webexception = e;
            return result;
        }
    }
}
