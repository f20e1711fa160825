using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_B2CSAmmdended_DALC.GetDataAll (the amended B2CS rows of one month), the query the facade reaches under this name.</summary>
    public static class B2csAmendedMonthQuery
    {
        public static DataSet GST_B2CSA_DALC_GetCurrentMonthData(GST_B2CSAmmdended_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataAll(AssesseeId, PremiseId, Fyear, Monthid, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
