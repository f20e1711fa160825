/*
 * Forwards the GSTR-2 return read, database selection and close to a remote client object through
 * a nested helper with no state.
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
    /// <summary>The server receivers of GSTR2Return_BLL, joined to the server object's members.</summary>
    public partial class GSTR2Return_BLL
    {
        readonly ObjDalcCalls objDalc = new ObjDalcCalls();

        sealed class ObjDalcCalls
        {
            public bool OpenWithClientDBName(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.SelectDatabase(dbName);
            }
            public void GSTR1A_Close(GetRemotClassObject remoteClient)
            {
                remoteClient.CloseConnection();
            }
            /// <summary>
            /// The remote member takes a BrasatiaException by ref, so no conversion is needed. The
            /// out parameter is first set to a new instance because C# will not pass an unassigned
            /// out parameter by ref.
            /// </summary>
            public DataSet GetGSTR2ReturnData(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetDataGSTR2Return(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            }
        }
    }
}
