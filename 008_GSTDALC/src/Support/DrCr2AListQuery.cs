/*
 * Passes the 2A debit/credit list query to the given purchase-register data access under a shorter
 * name.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetlistDRCR2Apurchasedata, the call the facade reaches under this name.</summary>
    public static class DrCr2AListQuery
    {
        public static DataSet GetlistDRCR2A(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // All arguments and the error object reach the target unchanged.
            return dalc.GetlistDRCR2Apurchasedata(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
