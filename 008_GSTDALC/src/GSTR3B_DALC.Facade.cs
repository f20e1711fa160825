using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds GST_3B_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class GSTR3B_DALC : GST_3B_DALC
    {
        public GSTR3B_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool deletegst_3bdetailsofinterstatesupPB(int Fyear, int Month, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, string ProcName)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = deletedata(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref e, ProcName);
            webexception = e;
            return result;
        }
    }
}
