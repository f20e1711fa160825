/*
 * Forwards the party-wise report work of GST_PartyWiseReport_BLL to the remote object. It sends a
 * serialized report for insertion and reads data for an assessee, premise and financial year.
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
    /// <summary>The server receivers of GST_PartyWiseReport_BLL, joined to the server object's members.</summary>
    public partial class GST_PartyWiseReport_BLL
    {
        static class GST_PartyWiseReport_DALC
        {
            public static bool InsertPartyWiseReport(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_PartyWiseReport_DALC(bData, ref webexception);
            }
            /// <summary>
            /// Only the financial year is passed, with no month, and the caller's exception object
            /// goes to the server by reference.
            /// </summary>
            public static DataSet get_Current_Month_Data(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_PartyWiseReport_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref webexception);
            }
        }
    }
}
