/*
 * Passes the GSTR-1 return query straight to the remote client. The caller's BrasatiaException
 * travels by ref without conversion, so the caller must assign it before the call.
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
    /// <summary>The server receivers of GSTR1Return_BLL, joined to the server object's members.</summary>
    public partial class GSTR1Return_BLL
    {
        static class Gstr1ReturnQuery
        {
            public static DataSet GetDataGSTR1Return(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR1Return_DALC_GetDataGSTR1Return(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            }
        }
    }
}
