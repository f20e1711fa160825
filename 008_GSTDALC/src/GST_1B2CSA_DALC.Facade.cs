using System.Data;

namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.ReportsAndAnnualAudit.cs reads the B2CS amendments of a month under (GetCurrentMonthData).</summary>
    public partial class GST_1B2CSA_DALC
    {
        public DataSet getDataSearchAssesseepremiseYear(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
