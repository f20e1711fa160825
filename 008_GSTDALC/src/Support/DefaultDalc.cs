/*
 * Subclasses the print-report data access and exposes its procedure-name read under a shorter
 * name, on the company database of the given application object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>The GSTR-6 print read of GetRemotClassObject.EwayBillAndAnnexure.cs: the named procedure run through Print_GSTReport_DALC.GetDataPrint_GSTReport_GetDataSet_ByUSPName.</summary>
    internal sealed class DefaultDalc : Print_GSTReport_DALC
    {
        public DefaultDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDataPrint_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // ProcName selects the procedure the base runs; all filters pass through in the same
            // order.
            return GetDataPrint_GSTReport_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, ref webexception);
        }
    }
}
