using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceTaxR2_DALC.DeleteSaleRegister, the call the facade reaches under this name.</summary>
    public static class AdvanceTaxR2Deleter
    {
        public static bool DeleteAdvanceTaxRegister(GST_AdvanceTaxR2_DALC dalc, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.DeleteSaleRegister(ref webexception);
        }
    }
}
