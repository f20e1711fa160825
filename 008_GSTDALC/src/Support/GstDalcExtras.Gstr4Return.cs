using System.Data;
using GSTDALC;

namespace Support
{
    internal sealed partial class GstDalcExtras
    {
        /// <summary>The GSTR-4 return data of GetRemotClassObject.StagingAndGstr4.cs: the month's GSTR-4 summary of GST_Returns_DALC (same company database).</summary>
        public DataSet GetDataGSTR4Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).GetGSTR4Summary((long)Assesseeid, (long)PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
