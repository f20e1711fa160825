/*
 * Subclasses Print_GSTR4Report_DALC only to expose its procedure report under the name that
 * callers look up.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>The GSTR-4 print call of GetRemotClassObject.StagingAndGstr4.cs (Print_GSTReportR4 there): Print_GSTR4Report_DALC's procedure report.</summary>
    internal sealed class PrintGSTR4 : Print_GSTR4Report_DALC
    {
        /// <summary>
        /// The application object is passed unchanged to the base constructor; nothing else is set
        /// up.
        /// </summary>
        public PrintGSTR4(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDataPrint_GSTReportR4_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Calls the inherited method with every argument, including args_MasterType, in the
            // same order.
            return GetDataPrint_GSTR4Report_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);
        }
    }
}
