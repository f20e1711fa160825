using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The premises lists of the GSTR-2A single-click download (GetRemotClassObject.ImpgAndGstr2A.cs), joined to
    /// GST_PremiseMaster_DALC's lists of premises with their assessee: all premises, or those assigned to
    /// the user. Those lists take no return form or period; formType, Fyear and MonthId are not used.
    /// </summary>
    internal sealed partial class GstInternalDalc
    {
        public DataSet GST_Get2ASingleClick_DALC_GetAssignedPremiseMaster(long userID, ref BrasatiaException.BrasatiaException webexception, string formType, int Fyear, int MonthId)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = PremiseMaster().GetAssignedPremiseListWithAssesseeDetails(userID, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public DataSet GST_Get2ASingleClick_DALC_GetPremiseMaster(ref BrasatiaException.BrasatiaException webexception, string formType, int Fyear, int Monthid)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = PremiseMaster().GetAllPremiseListWithAssesseeDetails(ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        private GST_PremiseMaster_DALC PremiseMaster()
        {
            return new GST_PremiseMaster_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname });
        }
    }
}
