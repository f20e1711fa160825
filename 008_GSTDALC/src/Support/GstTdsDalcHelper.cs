/*
 * Reaches GST_Returns_DALC's GSTR-2 summary through a subclass. The method takes the period first
 * and the ids as doubles.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>The GSTR-2 return data of GetRemotClassObject.ReturnsAndGstr2.cs: the month's GSTR-2 summary of GST_Returns_DALC.</summary>
    internal sealed class GstTdsDalcHelper : GST_Returns_DALC
    {
        public GstTdsDalcHelper(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDataGSTR2Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The ids are cast to long, which drops any fraction (12.7 becomes 12). The arguments
            // are reordered so the ids come first.
            return GetGSTR2Summary((long)Assesseeid, (long)PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
