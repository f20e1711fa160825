/*
 * Subclasses GST_Returns_DALC to expose its GSTR-1 summary under the GetDataGSTR1Return name and
 * the argument order the facade uses.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>The GSTR-1 return data of GetRemotClassObject.ReturnsAndGstr2.cs: the month's GSTR-1 summary of GST_Returns_DALC.</summary>
    internal sealed class TdsCreditDalcStub : GST_Returns_DALC
    {
        public TdsCreditDalcStub(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDataGSTR1Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The double ids are cast to long, which truncates toward zero, so 12.9 becomes 12.
            // Year and month move after the ids in the call.
            return GetGSTR1Summary((long)Assesseeid, (long)PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
