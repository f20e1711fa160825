/*
 * Adds a GetDataSet_ByUSPName extension on GetRemotClassObject. It passes year, month, procedure
 * name, state code and the caller's BrasatiaException by reference directly to the server's
 * Print_GSTR2AReport member.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's members under the names Print_GSTR2AReport_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static DataSet GetDataSet_ByUSPName(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.Print_GSTR2AReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, ref webexception);
        }
    }
}
