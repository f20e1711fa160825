/*
 * Offers a static entry to the instance GetEcomSaleData, with the register object and its error
 * object passed in explicitly.
 */
using System.Data;

namespace GSTDALC
{
    public partial class EcomSaleRegisterMaster_DALC
    {
        /// <summary>The e-commerce sale data (GetRemotClassObject.OnlineGstr1Gstr2.cs calls it as EcomSaleRegisterMaster_DALC.GetEcomSaleData(register, ...)).</summary>
        public static DataSet GetEcomSaleData(EcomSaleRegisterMaster_DALC dalc, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetEcomSaleData(ref error);
            // The error object is copied back only while it is still a BrasatiaException.
            // Otherwise the caller keeps its own reference, which is null if it passed null.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
