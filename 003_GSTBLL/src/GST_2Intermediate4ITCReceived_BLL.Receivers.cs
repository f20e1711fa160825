/*
 * Server receivers for GST_2Intermediate4ITCReceived_BLL: one insert of intermediate data and one
 * read by month and year. Each passes its newly assigned WebtelException out value by ref to the
 * server member.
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
    /// <summary>The server receivers of GST_2Intermediate4ITCReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2Intermediate4ITCReceived_BLL
    {
        static class db
        {
            public static bool DA_InsertGST2IntermediateRegister(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_2IntermediateData_DALC_IntermediateData4ITCReceivedRegister(bData, ref webexception);
            }
            public static DataSet DA_GetData(GetRemotClassObject remoteClient, int MonthId, int Fyear, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                // MonthId comes before Fyear, matching the server member's order. Swapping them
                // would still compile, since both are int.
                return remoteClient.DALC_GetIntermediateData4ITCReceived(MonthId, Fyear, ref webexception);
            }
        }
    }
}
