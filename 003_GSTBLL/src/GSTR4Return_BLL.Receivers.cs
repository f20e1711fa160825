/*
 * Forwards the GSTR-4 return read and the GSTR-4 JSON data read to a remote client object.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GSTR4Return_BLL, joined to the server object's members.</summary>
    public partial class GSTR4Return_BLL
    {
        static class Gstr4ReturnReader
        {
            /// <summary>
            /// The caller's BrasatiaException is passed by ref straight through, so the caller must
            /// assign it first.
            /// </summary>
            public static DataSet GetDataGSTR4Return(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GetDataGSTR4Return(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            }
        }
        static class Gstr4JsonReader
        {
            /// <summary>
            /// ProcName is forwarded unchanged with the ids and period. The caller's incoming
            /// exception value is never read; it is overwritten by the converted WebtelException
            /// once the remote call returns.
            /// </summary>
            public static DataSet GSTReport_BLL_Get_GSTR4Json(GetRemotClassObject remoteClient, string ProcName, double AssesseeId, double PremiseId, int Fyear, int Month, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTReport_DALC_GetGSTR4Json(ProcName, AssesseeId, PremiseId, Fyear, Month, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
