/*
 * Gives Print_GSTR6Report_BLL a private calls object whose one method forwards a report read to
 * Print_GSTR6Report_DALC_GetDataPrint_ByUSPName. The out BrasatiaException is first set to a new
 * instance, because C# requires an out parameter to be assigned before it can be passed by
 * reference.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The report receiver of Print_GSTR6Report_BLL, joined to the server object's Print_GSTR6Report_DALC_* member.</summary>
    public partial class Print_GSTR6Report_BLL
    {
        readonly PrintGSTR6ReportCalls _DALC_Print_GSTR6Report = new PrintGSTR6ReportCalls();

        sealed class PrintGSTR6ReportCalls
        {
            public DataSet GetDataSet_ByUSPName(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTR6Report_DALC_GetDataPrint_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, ref webexception);
            }
        }
    }
}
