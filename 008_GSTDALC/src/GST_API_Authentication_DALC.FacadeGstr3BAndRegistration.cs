/*
 * Adapts the two GST_API_Authentication_DALC calls that take a BrasatiaException by ref to
 * InsertNew and GetData, which take a WebtelException.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_API_Authentication_DALC, joined to its own methods.</summary>
    public partial class GST_API_Authentication_DALC
    {
        public bool GST_API_Authentication_DALC_API_AuthenticationRegister(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null BrasatiaException is replaced by a new one for the inner call, so InsertNew
            // always gets an error object to write into.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet DALC_GetData_API_Authentication(long AssesseeID, long PremiseID, string GSTIN, string UserID, ref BrasatiaException.BrasatiaException webexception)
        {
            // Uses the same null substitution as the register call before handing the ids, GSTIN
            // and user id to GetData.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetData(AssesseeID, PremiseID, GSTIN, UserID, ref e);
        }
    }
}
