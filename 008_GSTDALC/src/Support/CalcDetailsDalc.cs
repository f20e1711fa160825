using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The cash-payable data access of GetRemotClassObject.ImpgAndGstr2A.cs (GST_CashPayable_DALC): the rows are
    /// written by BaseDALC.InsertNew; the premises list of the assessee is GST_PremiseMaster_DALC.GetAllPremiseList,
    /// which takes no period (Fyear and MonthId are not used).
    /// </summary>
    internal sealed class CalcDetailsDalc : BaseDALC
    {
        public CalcDetailsDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GST_CashPayable_DALC_GetPremiseMaster(long AssesseeId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_PremiseMaster_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).GetAllPremiseList(AssesseeId, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
