/*
 * Forwards the read of one TDS deposit, chosen by Id within an assessee, premise, year and month,
 * to GST_TDSDeposit_DALC.GetDataGST_TDSDepositById with the arguments in the same order.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_TDSDeposit_DALC.GetDataGST_TDSDepositById, the call the facade reaches under this name.</summary>
    public static class TdsDepositByIdQuery
    {
        public static DataSet GST_GetTdsDepositDataById(GST_TDSDeposit_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataGST_TDSDepositById(Fyear, MonthId, Assesseeid, PremiseId, Id, ref webexception);
        }
    }
}
