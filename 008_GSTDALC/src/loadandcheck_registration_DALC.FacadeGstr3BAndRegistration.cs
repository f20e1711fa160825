/*
 * Lets callers holding a BrasatiaException reach the registration reads whose own forms take a
 * WebtelException by reference, by widening the carrier into a base-type local and forwarding.
 */
using System.Data;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.Gstr3BAndRegistration.cs makes with a BrasatiaException, joined to the WebtelException forms.</summary>
    public partial class loadandcheck_registration_DALC
    {
        public DataSet DALC_loadandcheck_registration_GetDataSet(string ProcName, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Passing ref webexception would bind back to this method, as a ref argument must
            // match exactly. A null carrier becomes a new one that the caller never gets back.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return DALC_loadandcheck_registration_GetDataSet(ProcName, AssesseeId, PremiseId, ref e);
        }

        public DataSet DALC_loadandcheck_registration_GetData(long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return DALC_loadandcheck_registration_GetData(AssesseeId, PremiseId, ref e);
        }
    }
}
