/*
 * Forwards the TDS deposit list read for one year, month, assessee and premise to
 * GST_TDSDeposit_DALC.GetDataGST_TDSDepositList, passing the caller's exception slot by ref
 * unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_TDSDeposit_DALC.GetDataGST_TDSDepositList, the call the facade reaches under this name.</summary>
    public static class TdsDepositListQuery
    {
        public static DataSet GST_GetTdsDepositList(GST_TDSDeposit_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataGST_TDSDepositList(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
    }
}
